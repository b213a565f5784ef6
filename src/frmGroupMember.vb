' Runs a modal dialog that adds members to a mail group in one postoffice. GetAddress creates the
' form, seeds it with the postoffice and group, waits for it to close, then returns the typed
' address and a refresh flag. The cmdAdvanced caption holds the mode: when it reads "Advanced..."
' the user types one SMTP address that is handed back to the caller. Otherwise the postoffice's
' mailboxes are listed, the user moves them into lstAddresses, and OK creates those group members
' directly.
Option Strict Off
Option Explicit On


Imports System.Collections.Generic


Friend Class frmGroupMember
    Inherits System.Windows.Forms.Form
    'local variable to hold the address
    Dim msAddress As String
    Dim msGroup As String
    Dim msPostoffice As String
    Dim msHost As String = String.Empty
    ''' <summary>
    ''' Set True only after OK has created group members, telling the caller to reload the group.
    ''' </summary>
    Dim mbRefresh As Boolean


''' <summary>
''' Selected names are copied to a list first, because removing items from lstMailboxes while
''' enumerating its SelectedItems would change that collection mid-loop.
''' </summary>
Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
    Dim lstName As Object
    Dim slMail As New List(Of String)

    For Each lstName In Me.lstMailboxes.SelectedItems
        slMail.Add(lstName.ToString)
    Next


    For Each sMail As String In slMail
        Me.lstAddresses.Items.Add(sMail)
        Me.lstMailboxes.Items.Remove(sMail)
    Next

End Sub

Private Sub cmdAdvanced_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdvanced.Click
	
	Dim oMailbox As Mailbox
	Select Case Me.cmdAdvanced.Text
		
		Case "Advanced..."
            ' The taller height shows the two mailbox lists; 122 shrinks the form back to the
            ' single address box.
            Me.Height = 404
			Me.txtAddress.Enabled = False
			Me.lstMailboxes.Items.Clear()
			oMailbox = New Mailbox
            ' The same field values are set before FindFirstMailbox and again before each
            ' FindNextMailbox, so every lookup starts from an identical filter.
            With oMailbox
                .Host = msHost
                .SetHost()
                .Postoffice = msPostoffice
                .MailboxName = ""
                .Limit = -1
                .RedirectAddress = ""
                .RedirectStatus = -1
                .Size = -4
                .Status = -1
            End With
            ' A return of 1 means a mailbox was found; its name is added, then the loop repeats
            ' while FindNextMailbox also returns 1.
            If oMailbox.FindFirstMailbox = 1 Then
                Do
                    Me.lstMailboxes.Items.Add(oMailbox.MailboxName)
                    With oMailbox
                        .Postoffice = msPostoffice
                        .MailboxName = ""
                        .Limit = -1
                        .RedirectAddress = ""
                        .RedirectStatus = -1
                        .Size = -4
                        .Status = -1
                    End With
                Loop While oMailbox.FindNextMailbox = 1
            End If
			Me.cmdAdvanced.Text = "Simple..."
		Case "Simple..."
            Me.Height = 122
			Me.txtAddress.Enabled = True
			Me.cmdAdvanced.Text = "Advanced..."
	End Select
	
End Sub


Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
	' Clearing the address makes GetAddress return an empty string on cancel.
	msAddress = ""
	mbRefresh = False
	Me.Close()
End Sub

Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

    ' The caption names the mode the button would switch to, so "Advanced..." means typed-address
    ' mode is showing.
    Select Case Me.cmdAdvanced.Text
        Case "Advanced..."
            If String.IsNullOrEmpty(Me.txtAddress.Text) Then
                MessageBox.Show("You need to enter an address.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtAddress.Focus()
                Exit Sub
            End If
            If (Not ValidEmail(txtAddress.Text)) Then
                MessageBox.Show("Not a valid email address.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtAddress.Focus()
                Exit Sub
            End If
            msAddress = "[SMTP:" & Me.txtAddress.Text & "]"
        Case "Simple..."
            If Me.lstAddresses.Items.Count = 0 Then
                MessageBox.Show("No addresses selected.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Every mailbox is checked before any is created, so a duplicate leaves none created.
            For Each sName As String In Me.lstAddresses.Items
                ' Members are written as "[SF:postoffice/mailbox]", e.g. postoffice "PO1" and
                ' mailbox "sales" give "[SF:PO1/sales]".
                If (GroupHasAddress("[SF:" & msPostoffice & "/" & sName & "]", msGroup, msPostoffice)) Then
                    MessageBox.Show("Address is already in group.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Next
            For Each sName As String In Me.lstAddresses.Items
                CreateGroupMember("[SF:" & msPostoffice & "/" & sName & "]", msGroup, msPostoffice)
            Next
            mbRefresh = True
            ' msAddress stays empty on this path, so the caller receives an empty string together
            ' with bRefresh True.
            msGroup = ""

    End Select

    Me.Close()

End Sub

''' <summary>
''' Only bRefresh is written back through its ByRef parameter; sPostoffice and sGroup are only read.
''' </summary>
Public Shared Function GetAddress(ByRef sPostoffice As String, ByRef sGroup As String, ByRef bRefresh As Boolean) As String

    Dim [oF] As New frmGroupMember
    [oF].msPostoffice = sPostoffice
    [oF].Height = 122
    [oF].msGroup = sGroup
    [oF].msAddress = ""
    [oF].msHost = ""
    [oF].ShowDialog()

    bRefresh = [oF].mbRefresh
    GetAddress = [oF].msAddress
    ' The form is disposed only after its fields are read, since ShowDialog leaves it undisposed.
    [oF].Dispose()

End Function

    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
        Dim lstName As String
        Dim slMail As New List(Of String)

        ' Same copy-then-move pattern as cmdAdd_Click, in the opposite direction.
        For Each lstName In lstAddresses.SelectedItems
            slMail.Add(lstName)
        Next

        For Each lstName In slMail
            Me.lstMailboxes.Items.Add(lstName)
            lstAddresses.Items.Remove(lstName)
        Next

    End Sub
End Class
