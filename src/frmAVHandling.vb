Option Strict Off
Option Explicit On

''' <summary>
''' Options of one antivirus filter (ppgAV's Options button): the scanner program and its
''' parameters, the scratch directory, the notification text and how the scanner's exit codes are
''' read. GetOptions edits the values it is handed; ppgAV stores them on Apply.
''' </summary>
Friend Class frmAVHandling
    Inherits System.Windows.Forms.Form

    Private msKey As String
    Private msHost As String
    Private mbOK As Boolean

    ''' <summary>
    ''' Shows the options of the filter sKey. Returns True on OK, with every ByRef argument set to
    ''' what the dialog holds; on Cancel returns False and leaves the arguments as they were.
    ''' bReturnCode is 1 when exit codes are used, nReturnCodeType 1 when the listed codes mean a
    ''' virus was found and 0 when they mean the message is clean.
    ''' </summary>
    Public Shared Function GetOptions(ByVal sKey As String, ByRef sPath As String, ByRef sScratchPath As String, ByRef sRejectMessage As String, ByRef sCommandOptions As String, ByVal sHost As String, ByRef bReturnCode As Integer, ByRef sReturnCode As String, ByRef nReturnCodeType As Integer) As Boolean
        Using X As New frmAVHandling
            X.msKey = sKey
            X.msHost = sHost
            X.mbOK = False

            X.txtAgent.Text = sPath
            X.txtParameters.Text = sCommandOptions
            X.txtScratch.Text = sScratchPath
            X.txtNotification.Text = sRejectMessage
            X.chkReturnCode.Checked = (bReturnCode = 1)
            X.txtReturnCode.Text = sReturnCode
            X.optVirusCodes.Checked = (nReturnCodeType = 1)
            X.optCleanCodes.Checked = Not X.optVirusCodes.Checked
            X.SetReturnCodeControls()

            ' Browsing shows this machine's folders, which are not the server's on a remote console.
            X.cmdBrowseAgent.Enabled = Not IsRemote(sHost)
            X.cmdBrowseScratch.Enabled = Not IsRemote(sHost)
            ' Defaults are offered only when the filter has a Default subkey with a program in it.
            X.cmdDefaults.Enabled = Not String.IsNullOrEmpty(GetDefaultAgent(sKey))

            X.ShowDialog()

            If X.mbOK Then
                sPath = X.txtAgent.Text
                sCommandOptions = X.txtParameters.Text
                sScratchPath = X.txtScratch.Text
                sRejectMessage = X.txtNotification.Text
                bReturnCode = IIf(X.chkReturnCode.Checked, 1, 0)
                sReturnCode = X.txtReturnCode.Text.Trim()
                nReturnCodeType = IIf(X.optVirusCodes.Checked, 1, 0)
            End If
            Return X.mbOK
        End Using
    End Function

    Private Sub SetReturnCodeControls()
        txtReturnCode.Enabled = chkReturnCode.Checked
        lblReturnCode.Enabled = chkReturnCode.Checked
        optVirusCodes.Enabled = chkReturnCode.Checked
        optCleanCodes.Enabled = chkReturnCode.Checked
    End Sub

    Private Sub chkReturnCode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkReturnCode.CheckStateChanged
        SetReturnCodeControls()
    End Sub

    Private Sub cmdBrowseAgent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseAgent.Click
        Using dlg As New System.Windows.Forms.OpenFileDialog
            dlg.Title = "Select Antivirus Command Line Scanner"
            dlg.Filter = "Programs (*.exe;*.com;*.bat;*.cmd)|*.exe;*.com;*.bat;*.cmd|All files (*.*)|*.*"
            dlg.FileName = txtAgent.Text
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                txtAgent.Text = dlg.FileName
            End If
        End Using
    End Sub

    Private Sub cmdBrowseScratch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseScratch.Click
        Using dlg As New System.Windows.Forms.FolderBrowserDialog
            dlg.SelectedPath = txtScratch.Text
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                txtScratch.Text = dlg.SelectedPath
            End If
        End Using
    End Sub

    Private Sub cmdDefaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefaults.Click
        ' Restores the scanner settings shipped in the filter's Default subkey. The scratch
        ' directory and the notification text have no default and are left as they are.
        txtAgent.Text = GetDefaultAgent(msKey)
        txtParameters.Text = GetDefaultCommandLine(msKey)
        chkReturnCode.Checked = (GetDefaultReturnCodeEnabled(msKey, msHost) = 1)
        txtReturnCode.Text = GetDefaultReturnCode(msKey)
        SetReturnCodeControls()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If String.IsNullOrEmpty(txtAgent.Text.Trim()) Then
            MessageBox.Show("You must enter the path of the antivirus command line scanner.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtAgent.Focus()
            Exit Sub
        End If
        ' The test and the filter compare exit codes as text separated by single spaces, or take
        ' the word "any" for every non-zero code.
        If chkReturnCode.Checked And String.IsNullOrEmpty(txtReturnCode.Text.Trim()) Then
            MessageBox.Show("You must enter the exit codes, separated by spaces, or ""any"".", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtReturnCode.Focus()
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
