Option Strict Off
Option Explicit On

''' <summary>
''' Picks where SMTP authentication checks a client's username and password (ppgAuthentication's
''' Authentication Method button). The method numbers are the ones modConfig's
''' Get/SetSMTPAuthenticationMethod use: 1 CylaTia, 2 Windows, 3 Windows domain through the
''' account entered here (stored as the SMTP connector username and password).
''' </summary>
Friend Class frmAuthenticationMethod
    Inherits System.Windows.Forms.Form

    Private mnMethod As Integer

    ''' <summary>
    ''' Shows the dialog with nCurrent selected. Returns the chosen method (1 to 3) on OK, with
    ''' sUsername and sPassword set to the account boxes; returns 0 on Cancel and leaves both
    ''' arguments as they were.
    ''' </summary>
    Public Shared Function GetAuthentication(ByVal nCurrent As Integer, ByRef sUsername As String, ByRef sPassword As String) As Integer
        Using X As New frmAuthenticationMethod
            X.mnMethod = 0
            Select Case nCurrent
                Case 2 : X.optWindows.Checked = True
                Case 3 : X.optAccount.Checked = True
                Case Else : X.optCylaTia.Checked = True
            End Select
            X.txtUsername.Text = sUsername
            X.txtPassword.Text = sPassword
            X.SetAccountControls()

            X.ShowDialog()

            If X.mnMethod > 0 Then
                ' The account is handed back whatever the method, so switching away from 3 and back
                ' again does not lose it.
                sUsername = X.txtUsername.Text
                sPassword = X.txtPassword.Text
            End If
            Return X.mnMethod
        End Using
    End Function

    Private Sub SetAccountControls()
        txtUsername.Enabled = optAccount.Checked
        txtPassword.Enabled = optAccount.Checked
        lblUsername.Enabled = optAccount.Checked
        lblPassword.Enabled = optAccount.Checked
    End Sub

    Private Sub optMethod_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optCylaTia.CheckedChanged, optWindows.CheckedChanged, optAccount.CheckedChanged
        SetAccountControls()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If optAccount.Checked And String.IsNullOrEmpty(txtUsername.Text.Trim()) Then
            MessageBox.Show("You must enter the username of the account to log on with.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtUsername.Focus()
            Exit Sub
        End If

        If optWindows.Checked Then
            mnMethod = 2
        ElseIf optAccount.Checked Then
            mnMethod = 3
        Else
            mnMethod = 1
        End If
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mnMethod = 0
        Me.Close()
    End Sub
End Class
