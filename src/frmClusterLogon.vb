Option Strict Off
Option Explicit On

''' <summary>
''' Asks for the Windows account that all services should run under (ppgCluster's Set Service User
''' button, which then calls ChangeUsernameofServices).
''' </summary>
Friend Class frmClusterLogon
    Inherits System.Windows.Forms.Form

    Private mbOK As Boolean

    ''' <summary>
    ''' Shows the dialog with sUsername filled in. Returns True on OK with sUsername and sPassword
    ''' set to what was entered (the name may be "domain\user", ".\user" or a bare name); returns
    ''' False on Cancel and leaves both arguments as they were.
    ''' </summary>
    Public Shared Function GetUsernamePassword(ByRef sUsername As String, ByRef sPassword As String) As Boolean
        Using X As New frmClusterLogon
            X.mbOK = False
            X.txtUsername.Text = sUsername
            X.ShowDialog()
            If X.mbOK Then
                sUsername = X.txtUsername.Text.Trim()
                sPassword = X.txtPassword.Text
            End If
            Return X.mbOK
        End Using
    End Function

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If String.IsNullOrEmpty(txtUsername.Text.Trim()) Then
            MessageBox.Show("You must enter a username.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtUsername.Focus()
            Exit Sub
        End If
        ' The password goes straight to the service manager, so a typing error would stop every
        ' service from starting.
        If txtPassword.Text <> txtConfirm.Text Then
            MessageBox.Show("The passwords do not match.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtConfirm.Text = ""
            txtPassword.Focus()
            txtPassword.SelectAll()
            Exit Sub
        End If
        mbOK = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mbOK = False
        Me.Close()
    End Sub
End Class
