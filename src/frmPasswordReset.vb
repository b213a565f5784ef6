''' <summary>
''' Shows a generated password for one mailbox in a modal dialog and returns what the user accepts.
''' SelectRandomPassword fills txtPassword from RandomPassword, waits on ShowDialog, then reads
''' msPassword. OK returns the text box contents, including any edits, and Cancel returns an empty
''' string. Copy puts the text on the clipboard without closing.
''' </summary>
Friend Class frmPasswordReset
    Inherits System.Windows.Forms.Form
    Dim msPassword As String

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        msPassword = ""
        Close()
    End Sub
    Private Sub cmdCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopy.Click
        My.Computer.Clipboard.SetText(txtPassword.Text)
    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        msPassword = txtPassword.Text
        Close()
    End Sub
    Public Shared Function SelectRandomPassword(ByVal sHost As String, ByVal sPostoffice As String, ByVal sMailbox As String) As String
        Dim frmInstance As frmPasswordReset

        frmInstance = New frmPasswordReset
        frmInstance.txtPassword.Text = RandomPassword(sHost, sPostoffice, sMailbox)
        frmInstance.ShowDialog()
        SelectRandomPassword = frmInstance.msPassword
        frmInstance.Dispose()
    End Function
End Class
