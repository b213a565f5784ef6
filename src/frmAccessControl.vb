' Edits the address-based access list for one host and one kind of access: "POP" for POP access,
' or any other type such as "RELAY" for SMTP access. SetAccess builds the form, stores the type
' and host in msType and msHost, loads the default grant/deny setting and the address list, then
' shows the form modally. Every handler reads those two fields. Adding, pasting and deleting each
' build a fresh POPAccess or SMTPAccess, point it at the host with SetHost, fill in the record and
' call AddAccess or RemoveAccess, where a return of 0 is reported as a failure. The default option
' buttons save the setting through Administration at once and reload the list, because the list
' that is fetched depends on that setting.
Imports System.ComponentModel
Imports CylaTia.Administration

Friend Class frmAccessControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Access type set by SetAccess before the form is shown. "POP" selects POPAccess and any other
    ''' value selects SMTPAccess.
    ''' </summary>
    Dim msType As String
    Dim msHost As String

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim sType As String
        ' Maps the form's type to the service name used for the IPv6 support lookup: "POP" becomes
        ' "POPS", and everything else, "RELAY" included, becomes "SMTP".
        sType = IIf(msType = "POP", "POPS", "SMTP")

        Dim sIP As String
        ' An empty or Nothing result means no address was entered, so nothing is stored or
        ' reloaded.
        sIP = frmAddIP.GetIP(True, "", "", False, GetIPv6SupportEnabled(sType), False, False)
        If String.IsNullOrEmpty(sIP) = False Then

            If msType = "POP" Then
                Dim oPOP As New POPAccess
                With oPOP
                    .Host = msHost
                    ' SetHost is called right after Host is assigned and before the rest of the
                    ' record is filled in; every add and remove path in this form keeps that
                    ' order.
                    .SetHost()

                    .Account = "SYSTEM"
                    .AddressMask = sIP
                    ' The new entry takes the current default setting as its mode, read fresh from
                    ' Administration, so it is stored under whichever default is in force at that
                    ' moment.
                    .Mode = Administration.GetDefaultAccessAuthorization(msType, msHost)
                    .Right = Administration.GetRight(msType)
                    .Status = 1
                    ' A return of 0 means the add failed. The list is reloaded from GetAccessList
                    ' afterwards either way.
                    If oPOP.AddAccess() = 0 Then
                        MessageBox.Show("Failed to add POP access address.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End With
            Else
                Dim oSMTP As New SMTPAccess
                With oSMTP
                    .Host = msHost
                    .SetHost()

                    .Account = "SYSTEM"
                    .AddressMask = sIP
                    .Mode = Administration.GetDefaultAccessAuthorization(msType, msHost)
                    .Right = Administration.GetRight(msType)
                    .Status = 1
                    If oSMTP.AddAccess() = 0 Then
                        MessageBox.Show("Failed to add SMTP access address.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End With
            End If

            LoadAccess()
        End If
    End Sub


    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub


    Private Sub frmAccessControl_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Only the relay type with the grant default gets this warning. Answering No cancels the
        ' close and keeps the dialog open; the setting itself was already saved when the option
        ' was checked.
        If msType = "RELAY" And optGrant.Checked Then
            If (MessageBox.Show("You have chosen to open your mail server for relay by granting all computers access to your " & vbCrLf & _
                                "mail server (apart from ones you have specificied). This will cause your server to be abused by spammers " & vbCrLf & _
                                "if it is connected to the Internet. Are you sure you wish to do this?", "Warning!", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.No) Then
                e.Cancel = True
                Exit Sub
            End If
        End If

    End Sub
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        ' With no selection nothing happens. A single item is removed without asking; two or more
        ' items need confirmation first.
        If lstAddress.SelectedItems.Count > 0 Then


            'determine how many items have to be deleted 

            If lstAddress.SelectedItems.Count > 1 Then

                'Found multiple items so ask user if they want to delete them. If user selects No, then
                'do nothing
                If MsgBox("Are you sure you wish to remove these " + CStr(lstAddress.SelectedItems.Count) + " items?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            If msType = "POP" Then

                Dim oPOP As New POPAccess
                With oPOP
                    .Host = msHost
                    .SetHost()
                    ' Removal uses an empty account and status -1, where adds use "SYSTEM" and 1.
                    ' The mask, mode and right are set again for each selected address before
                    ' RemoveAccess.
                    .Account = ""
                    Dim oItem
                    For Each oItem In lstAddress.SelectedItems
                        .AddressMask = oItem.Tostring()
                        .Mode = Administration.GetDefaultAccessAuthorization(msType, msHost)
                        .Right = Administration.GetRight(msType)
                        .Status = -1
                        ' A failed removal is reported for that address, and the loop carries on
                        ' with the rest.
                        If oPOP.RemoveAccess() = 0 Then
                            MessageBox.Show("Failed to remove POP access address.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Next
                    Dim lstItems As ListBox.SelectedObjectCollection

                    'Remove all selected items from listbox.
                    lstItems = lstAddress.SelectedItems
                    ' Items are removed one at a time through index 0 because each removal shrinks
                    ' SelectedItems; this avoids enumerating a collection that changes under the
                    ' loop. The list box is updated directly instead of being reloaded.
                    While lstAddress.SelectedItems.Count > 0
                        lstAddress.Items.Remove(lstAddress.SelectedItems(0))
                    End While
                End With
            Else
                Dim oSMTP As New SMTPAccess
                With oSMTP
                    .Host = msHost
                    .SetHost()
                    .Account = ""
                    Dim oItem
                    For Each oItem In lstAddress.SelectedItems
                        .AddressMask = oItem.ToString()
                        .Mode = Administration.GetDefaultAccessAuthorization(msType, msHost)
                        .Right = Administration.GetRight(msType)
                        .Status = -1
                        If oSMTP.RemoveAccess() = 0 Then
                            MessageBox.Show("Failed to remove SMTP access address.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Next
                    'Remove all selected items from listbox.
                    While lstAddress.SelectedItems.Count > 0
                        lstAddress.Items.Remove(lstAddress.SelectedItems(0))
                    End While
                End With
            End If
        End If
    End Sub

    Private Sub LoadAccessInformation()
        ' The default shows as granted only when the stored value is exactly 1; any other value
        ' shows as deny. Changing Checked here can raise the CheckedChanged handlers, which write
        ' the setting back and reload the list.
        optGrant.Checked = (Administration.GetDefaultAccessAuthorization(msType, msHost) = 1)
        optDeny.Checked = Not (optGrant.Checked)

        ' The list is loaded explicitly as well, because the handlers run only when a Checked
        ' value actually changes.
        LoadAccess()
    End Sub

    Private Sub LoadAccess()
        lstAddress.Items.Clear()

        ' The list query needs the default setting, so that setting is read first. When the
        ' setting changes, the list must be fetched again, which is why the option handlers call
        ' this method.
        Dim lDefaultAuth As Integer = Administration.GetDefaultAccessAuthorization(msType, msHost)

        Dim aAccess As List(Of String)
        If msType = "POP" Then
            aAccess = POPAccess.GetAccessList(msType, lDefaultAuth, msHost)
        Else
            aAccess = SMTPAccess.GetAccessList(msType, lDefaultAuth, msHost)
        End If

        ' A Nothing result leaves the list empty after the Clear above.
        If Not aAccess Is Nothing Then
            Dim sAccess As String
            For Each sAccess In aAccess
                lstAddress.Items.Add(sAccess)
            Next sAccess
            
        End If

    End Sub

    Public Shared Sub SetAccess(ByRef sType As String, ByVal sHost As String)

        Dim frmAccessControl As New frmAccessControl
        frmAccessControl.msType = sType
        frmAccessControl.msHost = sHost

        ' Only the relay type gets reworded labels for the default options.
        If sType = "RELAY" Then
            frmAccessControl.lblDefault.Text = "By default:"
            frmAccessControl.optGrant.Text = "All connections can send email without authentication"
            frmAccessControl.optDeny.Text = "All connections must authenticate to send outbound email"
        End If

        ' Must run after msType and msHost are set, because every query uses them. The form is
        ' disposed here once the modal ShowDialog returns.
        frmAccessControl.LoadAccessInformation()

        frmAccessControl.ShowDialog()
        frmAccessControl.Dispose()
    End Sub

    Public Shared Sub SetIPs(ByVal sHost As String)
        ' Shortcut that opens the dialog for the relay type.
        SetAccess("RELAY", sHost)
    End Sub

    Private Sub optDeny_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDeny.CheckedChanged
        ' Saves deny as 0 for this type and host immediately, with nothing undone on Cancel, then
        ' fetches the list again for the new default.
        Administration.SetDefaultAccessAuthorization(0, msType, msHost)
        LoadAccess()
    End Sub

    Private Sub optGrant_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optGrant.CheckedChanged
        ' Saves grant as 1, mirroring the deny handler, and reloads the list.
        Administration.SetDefaultAccessAuthorization(1, msType, msHost)
        LoadAccess()
    End Sub


    Private Sub lstAddresses_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstAddress.KeyUp

        ' Paste 
        If e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.V Then

            Dim sAddresses As String = Clipboard.GetText()
            Dim sType As String

            sType = IIf(msType = "POP", "POPS", "SMTP")

            'Replace line breaks, commas and tabs with spaces
            sAddresses = sAddresses.Replace(vbCrLf, " ")
            sAddresses = sAddresses.Replace(",", " ")
            sAddresses = sAddresses.Replace(vbTab, " ")

            Dim sAddress As String
            Dim aAddresses() As String = sAddresses.Split(" ")
            For Each sAddress In aAddresses
                If Domain.ValidIP(sAddress, False, False, GetIPv6SupportEnabled(sType)) Then
                    ' Only tokens that pass ValidIP are shown and stored. Each one is added to the
                    ' list before its AddAccess call, and the final LoadAccess rebuilds the list
                    ' from GetAccessList anyway.
                    lstAddress.Items.Add(sAddress)

                    If msType = "POP" Then
                        Dim oPOP As New POPAccess
                        With oPOP
                            .Host = msHost
                            .SetHost()

                            .Account = "SYSTEM"
                            .AddressMask = sAddress
                            .Mode = Administration.GetDefaultAccessAuthorization(msType, msHost)
                            .Right = Administration.GetRight(msType)
                            .Status = 1
                            ' Each failed address gets its own message box, so a large paste can
                            ' produce several; the remaining addresses are still processed.
                            If oPOP.AddAccess() = 0 Then
                                MessageBox.Show("Failed to add POP access address " & sAddress & ".", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End With
                    Else
                        Dim oSMTP As New SMTPAccess
                        With oSMTP
                            .Host = msHost
                            .SetHost()

                            .Account = "SYSTEM"
                            .AddressMask = sAddress
                            .Mode = Administration.GetDefaultAccessAuthorization(msType, msHost)
                            .Right = Administration.GetRight(msType)
                            .Status = 1
                            If oSMTP.AddAccess() = 0 Then
                                MessageBox.Show("Failed to add SMTP access address " & sAddress & ".", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End With
                    End If

                End If

            Next

            LoadAccess()

        End If

    End Sub

    Private Sub frmAccessControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
