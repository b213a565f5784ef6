' Shows and edits the mail transfer agent's service settings for one host, local or remote, as a
' console property page. Initialise reads each setting through a getter keyed by msHost and fills
' the controls, enabling the controls that depend on each checkbox. The edit handlers mark the
' page through Dirty and most also set mbServiceRestartNeeded. CanApplyChanges trims and validates
' the input, and then ApplyChanges writes each value back through the matching setter. Initialise
' must run first, because it sets msHost, which every read and write uses.
Imports CylaTia.Administration
Imports CylaTia.Core

Friend Class ppgMTAOptions
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl
    ''' <summary>
    ''' Set by most edit handlers, cleared at the end of Initialise, and read by ApplyChanges to
    ''' decide whether to warn that the service must restart.
    ''' </summary>
    Private mbServiceRestartNeeded As Boolean
    Private msHost As String ' Used to identify the remote machine

    Private Sub chkDebug_Click()
        Dirty = True
    End Sub

    Private Sub chkActivityLog_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkActivityLog.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
        ' The path box and its browse button are usable only while activity logging is checked,
        ' the same rule Initialise applies on load.
        txtActivityLogPath.Enabled = chkActivityLog.Checked
        cmdBrowseActivity.Enabled = chkActivityLog.Checked
    End Sub
    Private Sub chkDebugLog_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDebugLog.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
        txtDebugLogPath.Enabled = chkDebugLog.Checked
        cmdBrowseDebug.Enabled = chkDebugLog.Checked
    End Sub
    Private Sub chkPickup_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPickup.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
        txtProgram.Enabled = chkPickup.Checked
        cmdBrowse.Enabled = chkPickup.Checked
        ' The order option only means something while pickup is on, because ApplyChanges folds
        ' both boxes into one pickup mode value.
        chkPickupOrder.Enabled = chkPickup.Checked
    End Sub

    Private Sub chkPickupOrder_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPickupOrder.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        ' The dialog opens at the current path, and the text changes only when the user confirms
        ' with OK.
        Dim oDlg As New OpenFileDialog
        oDlg.FileName = txtProgram.Text
        If oDlg.ShowDialog() = DialogResult.OK Then
            txtProgram.Text = oDlg.FileName
            Dirty = True
            mbServiceRestartNeeded = True
        End If
    End Sub

    Private Sub cmdBrowseActivity_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseActivity.Click
        Dim oDlg As New FolderBrowserDialog
        oDlg.SelectedPath = txtActivityLogPath.Text
        If oDlg.ShowDialog() = DialogResult.OK Then
            txtActivityLogPath.Text = oDlg.SelectedPath
            Dirty = True
            mbServiceRestartNeeded = True
        End If
    End Sub
    Private Sub cmdBrowseDebug_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseDebug.Click
        Dim oDlg As New FolderBrowserDialog
        oDlg.SelectedPath = txtDebugLogPath.Text
        If oDlg.ShowDialog() = DialogResult.OK Then
            txtDebugLogPath.Text = oDlg.SelectedPath
            Dirty = True
            mbServiceRestartNeeded = True
        End If
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' The page needs a "host" entry, and a Dictionary indexer throws KeyNotFoundException when
        ' that key is missing.
        msHost = Data("host")
        Dim iEnabled As Integer
        'Initialise data restrictions on our controls
        txtThreads.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, MyBase.ErrorProvider)
        ' Thread count must be a positive integer of at most 64, and inbound time must be a
        ' positive integer.
        txtThreads.MaximumValue = 64
        txtInboundTime.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, MyBase.ErrorProvider)
        txtProgram.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.NonEmpty, MyBase.ErrorProvider)
        ' The browse dialogs show the local machine's file system, so they are hidden when the
        ' page edits a remote host.
        If IsRemote(msHost) Then
            cmdBrowse.Visible = False
            cmdBrowseActivity.Visible = False
            cmdBrowseDebug.Visible = False
        End If
        txtInboundTime.Text = GetMTAInboundMaxDeliverTime(msHost)

        ' Setup pickup options
        iEnabled = GetMTAPickupEventEnabled(msHost)
        ' The stored pickup value packs two flags: 0 is off, 1 is on, and 2 is on with the order
        ' option. For example, 2 checks both boxes and 1 checks only chkPickup.
        chkPickup.Checked = iEnabled > 0
        txtProgram.Enabled = chkPickup.Checked
        cmdBrowse.Enabled = chkPickup.Checked
        chkPickupOrder.Enabled = chkPickup.Checked
        chkPickupOrder.Checked = (iEnabled = 2)
        txtProgram.Text = GetMTAPickupEvent(msHost)

        ' Setup logging options
        chkActivityLog.Checked = GetMTAActivityLogEnabled(msHost) = 1
        txtActivityLogPath.Enabled = chkActivityLog.Checked
        cmdBrowseActivity.Enabled = chkActivityLog.Checked
        chkDebugLog.Checked = GetMTADebugEnabled(msHost) = 1
        txtDebugLogPath.Enabled = chkDebugLog.Checked
        cmdBrowseDebug.Enabled = chkDebugLog.Checked
        txtThreads.Text = CStr(GetMaxThreads(msHost))
        txtActivityLogPath.Text = GetMTAActivityLogPath(msHost)
        txtDebugLogPath.Text = GetMTADebugLogPath(msHost)

        ' The bulk queue option and the advanced frame appear only when the product version is
        ' above 5.
        chkQueueBulk.Visible = GetMMCProductVersion("") > 5
        frameAdvanced.Visible = GetMMCProductVersion("") > 5
        If (GetMMCProductVersion("") > 5) Then
            ' When the registry value is missing, the default 0 applies and the box shows
            ' unchecked. Any value other than zero checks it.
            Dim lngQueueCampaigns As Integer = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia", "Queue Campaigns", 0L, msHost)
            chkQueueBulk.Checked = lngQueueCampaigns <> 0
        End If
        ' Setting control values above raises the change handlers, and those set the flag.
        ' Clearing it here means only the user's own edits lead to the restart warning.
        mbServiceRestartNeeded = False
    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean
        Dim bValid As Boolean
        ' Trimming happens before validation so that the CInt calls in ApplyChanges get clean
        ' digits. If trimming changes the text, TextChanged also sets the restart flag.
        txtThreads.Text = txtThreads.Text.Trim
        txtInboundTime.Text = txtInboundTime.Text.Trim

        bValid = True
        'Ensure all of our controls all valid
        bValid = txtThreads.Validate(Nothing) And txtInboundTime.Validate(Nothing) And bValid
        ' The program path is required only while pickup is enabled, so an empty path is accepted
        ' when pickup is off.
        If (chkPickup.Checked = True) Then bValid = txtProgram.Validate(Nothing) And bValid

        CanApplyChanges = bValid
    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try

            'All valid, apply slightly different server settings
            SetMTAInboundMaxDeliverTime(CInt(txtInboundTime.Text), msHost)

            ' This encodes the mode that Initialise decodes: checked with order gives 2, checked
            ' alone gives 1, and unchecked gives 0.
            Dim iPickupMode As Integer = 0
            If (chkPickup.Checked) Then
                iPickupMode = IIf(chkPickupOrder.Checked, 2, 1)
                txtProgram.Enabled = chkPickup.Checked
                chkPickupOrder.Enabled = chkPickup.Checked
            End If
            SetMTAPickupEventEnabled(iPickupMode, msHost)

            ' The program path is saved even when pickup is off, so the path is kept for the next
            ' time pickup is enabled.
            SetMTAPickupEvent(txtProgram.Text, msHost)
            SetMTAActivityLogEnabled(IIf(chkActivityLog.Checked = True, 1, 0), msHost)
            SetMTADebugEnabled(IIf(chkDebugLog.Checked = True, 1, 0), msHost)
            SetMTAActivityLogPath(txtActivityLogPath.Text, msHost)
            SetMTADebugLogPath(txtDebugLogPath.Text, msHost)
            SetMaxThreads(CInt(txtThreads.Text), msHost)

            If (GetMMCProductVersion("") > 5) Then
                ' The option is written as 1 or 0, and Initialise reads any value other than zero
                ' back as checked.
                modRegistry.SetRegistryLong("SOFTWARE\cylatia\cylatia", "Queue Campaigns", IIf(chkQueueBulk.Checked, 1, 0), msHost)
            End If

            ' This is only a warning. The settings have already been written whether or not the
            ' user restarts the service.
            If mbServiceRestartNeeded Then ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the MTA service before they become active.", "Service restart needed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            ' Any setter that throws ends the sequence here. The code does not roll back values
            ' written before the failure.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    ''' <summary>
    ''' Each keystroke in a path box counts as an edit that needs a restart, not just a change made
    ''' through the browse dialog.
    ''' </summary>
    Private Sub txtActivityLogPath_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtActivityLogPath.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub
    Private Sub txtDebugLogPath_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDebugLogPath.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub
    Private Sub txtInboundTime_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInboundTime.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub
    Private Sub txtInboundTime_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtInboundTime.KeyPress
        ' Allows digits, Return (13) and Backspace (8). Any other key becomes character 0 and is
        ' marked handled, so it never reaches the box. For example, "a" is 97, which is above 57
        ' ("9"), so the key is dropped.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If ((KeyAscii < Asc("0")) Or (KeyAscii > Asc("9"))) And KeyAscii <> System.Windows.Forms.Keys.Return And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtOutboundTime_Change()
        Dirty = True
    End Sub
    Private Sub txtOutboundTime_KeyPress(ByRef KeyAscii As Short)
        If ((KeyAscii < Asc("0")) Or (KeyAscii > Asc("9"))) And KeyAscii <> System.Windows.Forms.Keys.Return And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
            Exit Sub
        End If

    End Sub
    Private Sub txtProgram_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProgram.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub txtThreads_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtThreads.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub txtThreads_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtThreads.KeyPress
        ' Applies the same digit filter as txtInboundTime, so only whole-number text can be typed
        ' as the thread count.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If ((KeyAscii < Asc("0")) Or (KeyAscii > Asc("9"))) And KeyAscii <> System.Windows.Forms.Keys.Return And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This box only marks the page dirty. It does not set the restart flag, so changing it alone
    ''' brings no restart warning.
    ''' </summary>
    Private Sub chkQueueBulk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkQueueBulk.CheckedChanged
        Dirty = True
    End Sub
End Class
