' Edits one comma-separated list for a host in one of three modes. Ham and Honeypot hold email
' addresses, and EHLO holds plain strings to block. EditAddresses creates the form, loads the
' stored list from modConfig into the list box and shows it modally. Add and Remove change only
' the list box. OK rebuilds the text, wrapping each address as [SMTP:address] except in EHLO mode,
' and writes it back through the matching modConfig setter. Mode also picks the prompts, the
' validation and the length check against 2047 characters.
Imports CylaTia.Administration
Friend Class frmHam
    Inherits System.Windows.Forms.Form

    Dim msHost As String
    Dim msAddresses As String
    Dim msList As String
    ''' <summary>
    ''' Holds Ham, Honeypot or EHLO. EditAddresses overwrites this default before the form is shown.
    ''' </summary>
    Dim Mode As String = "Ham"

    ''' <summary>
    ''' Closes without writing anything, so edits made in the list box are discarded.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim Result As String = String.Empty
        Dim Item As Object


        'Build string
        For Each Item In lstAddresses.Items
            ' A comma goes before every item except the first, so three items give a,b,c with no
            ' trailing separator.
            If Not String.IsNullOrEmpty(Result) Then
                Result &= ","
            End If
            If Mode <> "EHLO" Then
                Result &= "[SMTP:" & Item.ToString & "]"
            Else
                Result &= Item.ToString
            End If
        Next

        msAddresses = Result

        ' A Mode other than these three cases builds the string but saves nothing.
        Select Case Mode
            Case "Ham"
                modConfig.SetHamAddresses(Result, msHost)
            Case "Honeypot"
                modConfig.SetKnownSpammers(Result, msHost)
            Case "EHLO"
                modConfig.SetEHLOBlocks(Result, msHost)
        End Select

        Me.Close()
    End Sub

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        ' EHLO entries skip email validation and the allowance for the wrapper.
        If Mode = "EHLO" Then
            AddString()
        Else
            AddEmailAddress()
        End If
    End Sub

    Private Sub AddString()
        Dim Address As String = String.Empty
        If InputBox.GetInput("Add string", "Please enter the string to block:", Address) Then
            If Not String.IsNullOrEmpty(Address) Then

                ' EHLO strings are saved without a wrapper, so only the string length is added to
                ' the current list.
                If Address.Length + CurrentListLength() >= 2047 Then
                    MessageBox.Show("You have reach the maximum number of strings you can enter.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    lstAddresses.Items.Add(Address)
                End If
            End If
        End If

    End Sub
    Private Sub AddEmailAddress()
        Dim Address As String = String.Empty
        If InputBox.GetInput("Add email address", "Please enter the email address:", Address) Then
            If Not String.IsNullOrEmpty(Address) Then

                ' Addresses starting with *@ are whole-domain entries and are accepted without
                ' calling ValidEmail. Every other address must pass ValidEmail.
                If Address.StartsWith("*@") Then

                ElseIf Not ValidEmail(Address) Then
                    MessageBox.Show("You must enter a valid email address.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Exit Sub
                End If

                Dim Link As String = "[SMTP:],"

                ' "[SMTP:]," is the 8 characters of wrapper and separator each address adds when
                ' saved. A 20-character address is refused once the list as it currently stands
                ' reaches 2019 characters (20 + 8 + 2019 = 2047).
                If Address.Length + Link.Length + CurrentListLength() >= 2047 Then
                    MessageBox.Show("You have reach the maximum number of addresses you can enter.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    lstAddresses.Items.Add(Address)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the length the list would have if saved now, mirroring the string cmdOK builds: each
    ''' item's length, one comma between items, and 7 for the [SMTP:] wrapper outside EHLO mode. For
    ''' two Ham items of 5 characters this gives (5+7) + 1 + (5+7) = 25.
    ''' </summary>
    Private Function CurrentListLength() As Integer
        Dim Total As Integer = 0
        Dim Count As Integer = 0
        For Each Item As Object In lstAddresses.Items
            If Count > 0 Then Total += 1
            Total += Item.ToString.Length
            If Mode <> "EHLO" Then Total += 7
            Count += 1
        Next
        Return Total
    End Function

    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
        Dim sMessage As String = "Are you sure you wish to remove the selected address?"
        Dim sTitle As String = "Remove address"
        If Mode = "EHLO" Then
            sMessage = "Are you sure you wish to remove the selected string"
            sTitle = "Remove string"
        End If

        ' With nothing selected the handler leaves before asking, since RemoveAt needs a valid
        ' index.
        If lstAddresses.SelectedIndex < 0 Then Exit Sub

        If MessageBox.Show(sMessage, sTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            lstAddresses.Items.RemoveAt(lstAddresses.SelectedIndex)
        End If

    End Sub

    ''' <summary>
    ''' Works on a new instance, so every setting goes through frm. The Mode parameter shadows the
    ''' field of the same name, which is why the field is set as frm.Mode. Mode should be Ham,
    ''' Honeypot or EHLO; any other value leaves msList unset before the split below.
    ''' </summary>
    Public Shared Function EditAddresses(ByRef sHost As String, ByVal Mode As String) As Boolean
        Dim frm As New frmHam
        Dim Address As String

        frm.msHost = sHost
        frm.msAddresses = ""
        frm.Mode = Mode

        Select Case Mode

            Case "Ham"
                frm.msList = modConfig.GetHamAddresses(sHost)

                frm.Label1.Text = "Enter the ham addresses below. These need to be the SMTP address of valid users on this server which use SMTP authentication to send email. The use all users of a domain, format the address as *@domain.com."
                frm.Text = String.Format("{0} Addresses", Mode)

            Case "Honeypot"
                frm.msList = modConfig.GetKnownSpammers(sHost)
                frm.Label1.Text = "If you configure an email address locally to collect spam, you can use this below to be sampled."
                frm.Text = String.Format("{0} Addresses", Mode)

            Case "EHLO"
                frm.msList = modConfig.GetEHLOBlocks(sHost)
                frm.Label1.Text = "Enter the strings you want to block at the EHLO command. When a remote server connects and sends the EHLO command with a string you are blocking the connection will be dropped."
                frm.Text = String.Format("{0} strings to block", Mode)
                frm.lblInfo.Text = "Strings to block (use * as a wildcard):"

        End Select

        ' RemoveEmptyEntries drops blanks left by doubled or trailing commas, so an empty stored
        ' list opens as an empty list box.
        Dim aAddresses() As String = frm.msList.Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries)

        For Each Address In aAddresses
            ' Each stored entry passes through modConfig.GetSMTPAddress before it is listed.
            ' cmdOK_Click adds the [SMTP:] wrapper again on save outside EHLO mode.
            frm.lstAddresses.Items.Add(CylaTia.Administration.modConfig.GetSMTPAddress(Address))
        Next

        ' ShowDialog blocks until OK or Cancel closes the form. Saving happens inside cmdOK_Click,
        ' so the form is disposed only after any save.
        frm.ShowDialog()
        frm.Dispose()

    End Function
End Class
