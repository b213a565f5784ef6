' Property page that edits a host's POP retrieval settings: poll interval, thread count, history
' length, the add-header flag, activity and debug logs, and W3C logging. Initialise loads each
' value through a getter into the controls. Change handlers mark the page Dirty and enable or
' disable dependent controls. CanApplyChanges checks that the three number boxes parse, and
' ApplyChanges writes everything back through setters. mbServiceRestartNeeded is set by the poll
' interval and add-header handlers, cleared after loading, and read by ApplyChanges to show a
' restart warning.
Imports System.Windows.Forms

Friend Class ppgPOPGetOptions
    Inherits GenericPropertyPageControl

	''' <summary>
	''' Set only by the poll interval and add-header handlers, so other edits never trigger the
	''' restart warning.
	''' </summary>
	Dim mbServiceRestartNeeded As Boolean
	''' <summary>
	''' Host key read from Data("host"); it is passed to every getter, every setter and the logging
	''' dialog.
	''' </summary>
	Dim msHost As String

    Private Sub chkActivityLog_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkActivityLog.CheckStateChanged
        Dirty = True

        ' The log path box and its browse button are usable only while the matching log checkbox
        ' is ticked.
        txtActivityLogPath.Enabled = chkActivityLog.Checked
        cmdBrowseActivity.Enabled = chkActivityLog.Checked
    End Sub

    Private Sub chkAddHeader_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAddHeader.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub chkDebugLog_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDebugLog.CheckStateChanged
        Dirty = True

        txtDebugLogPath.Enabled = chkDebugLog.Checked
        cmdBrowseDebug.Enabled = chkDebugLog.Checked
    End Sub

    Private Sub chkEnableLogging_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableLogging.CheckStateChanged
        Dirty = True

        cboLoggingType.Enabled = chkEnableLogging.Checked
        cmdLogging.Enabled = chkEnableLogging.Checked
    End Sub

    Private Sub cmdBrowseActivity_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseActivity.Click
        Dim oDialog As FolderBrowserDialog = New FolderBrowserDialog

        ' The dialog opens at the current path. The box changes only on OK, and that change raises
        ' TextChanged, which marks the page Dirty.
        oDialog.SelectedPath = txtActivityLogPath.Text

        If oDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtActivityLogPath.Text = oDialog.SelectedPath
        End If
    End Sub

    Private Sub cmdBrowseDebug_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseDebug.Click
        Dim oDialog As FolderBrowserDialog = New FolderBrowserDialog

        oDialog.SelectedPath = txtDebugLogPath.Text

        If oDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtDebugLogPath.Text = oDialog.SelectedPath
        End If
    End Sub

    Private Sub cmdLogging_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLogging.Click
        ' Passes this connector's fixed identifiers and the current host to the shared logging
        ' dialog.
        frmLogging.SetLogging("POPC", "connectors\pop", msHost)
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        mbServiceRestartNeeded = False

        ' The Dictionary indexer throws KeyNotFoundException if the caller omits "host".
        msHost = Data("host")

        cboLoggingType.Items.Add("W3C Extended Log File Format")
        ' This is the only item, so index 0 is the only possible selection.
        cboLoggingType.SelectedIndex = 0

        ' FolderBrowserDialog lists folders of the machine running this page, so for a remote host
        ' the browse buttons are hidden and paths must be typed.
        If IsRemote(msHost) Then
            cmdBrowseActivity.Visible = False
            cmdBrowseDebug.Visible = False
        End If

        txtPollInterval.Text = GetPOPRetrievalPollInterval(msHost)
        txtThreads.Text = GetPOPRetrievalThreads(msHost)
        txtHistory.Text = GetPOPRetrievalHistoryLength(msHost)

        ' Only a stored value of exactly 1 ticks the box; any other value leaves it unticked.
        chkAddHeader.Checked = GetPOPRetrievalAddHeader(msHost) = 1
        mbServiceRestartNeeded = False

        chkActivityLog.Checked = GetPOPCActivityLogEnabled(msHost) = 1
        ' Set explicitly because CheckStateChanged fires only on a change. If the stored value is
        ' off and the box is already unticked, the handler never runs.
        txtActivityLogPath.Enabled = chkActivityLog.Checked
        cmdBrowseActivity.Enabled = chkActivityLog.Checked
        chkDebugLog.Checked = GetPOPCDebugEnabled(msHost) = 1
        txtDebugLogPath.Enabled = chkDebugLog.Checked
        cmdBrowseDebug.Enabled = chkDebugLog.Checked

        txtActivityLogPath.Text = GetPOPCActivityLogPath(msHost)
        txtDebugLogPath.Text = GetPOPCDebugLogPath(msHost)
        chkEnableLogging.Checked = GetPOPRetrievalW3CLogging(msHost) = 1

        cboLoggingType.Enabled = chkEnableLogging.Checked
        cmdLogging.Enabled = chkEnableLogging.Checked
    End Sub


    Protected Overrides Function CanApplyChanges() As Boolean
        Dim iNumber As Integer
        ' Uses And rather than AndAlso, so all three parses run; the parsed value is discarded.
        ' Returns False for empty text or numbers past Integer range, for example "99999999999".
        ' The KeyPress filters do not cover every way text can arrive, such as a context-menu
        ' paste.
        Return Integer.TryParse(txtPollInterval.Text, iNumber) And Integer.TryParse(txtThreads.Text, iNumber) And Integer.TryParse(txtHistory.Text, iNumber)
    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try

            ' Settings are written one at a time. If a later setter throws, the earlier ones are
            ' already saved.
            SetPOPRetrievalPollInterval(CInt(txtPollInterval.Text), msHost)
            SetPOPRetrievalThreads(CInt(txtThreads.Text), msHost)
            SetPOPRetrievalHistoryLength(CInt(txtHistory.Text), msHost)
            ' IIf turns the checkbox into 1 or 0, matching the "= 1" test in Initialise.
            SetPOPRetrievalAddHeader(IIf(chkAddHeader.Checked, 1, 0), msHost)

            SetPOPRetrievalW3CLogging(IIf(chkEnableLogging.Checked, 1, 0), msHost)
            SetPOPCDebugEnabled(IIf(chkDebugLog.Checked, 1, 0), msHost)
            SetPOPCActivityLogEnabled(IIf(chkActivityLog.Checked, 1, 0), msHost)
            SetPOPCActivityLogDirectory(txtActivityLogPath.Text, msHost)
            SetPOPCDebugLogFileDirectory(txtDebugLogPath.Text, msHost)

            ' The warning only informs; the values were already written above.
            If mbServiceRestartNeeded = True Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the POP connector service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch Ex As Exception
            BrateTecSnapIn.ReportSnapInException(Ex, Nothing)
            ' Success is changed only on failure; otherwise the caller's value stays as it was.
            Success = False
        End Try
    End Sub

    Private Sub txtActivityLogPath_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtActivityLogPath.TextChanged
        Dirty = True
    End Sub

    Private Sub txtDebugLogPath_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDebugLogPath.TextChanged
        Dirty = True
    End Sub

	Private Sub txtHistory_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHistory.TextChanged
		Dirty = True
	End Sub
	
	Private Sub txtHistory_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHistory.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Keys.D0 to Keys.D9 have codes 48 to 57, the same as the characters '0' to '9'. Enter
        ' (13) and Back (8) are also let through. For example, 'a' (97) is above 57 and is neither
        ' 13 nor 8, so it is zeroed, while '5' (53) passes.
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And _
           KeyAscii <> System.Windows.Forms.Keys.Enter And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			' Handled stops the zeroed character from being inserted.
			eventArgs.Handled = True
		End If
	End Sub
	
    Private Sub txtPollInterval_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPollInterval.TextChanged
        Dirty = True
        ' A poll interval edit needs a service restart. Thread and history edits do not set this
        ' flag.
        mbServiceRestartNeeded = True
    End Sub

	Private Sub txtPollInterval_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPollInterval.KeyPress
		' Same digit, Enter and Backspace filter as txtHistory_KeyPress.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And _
           KeyAscii <> System.Windows.Forms.Keys.Enter And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtThreads_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtThreads.TextChanged
		Dirty = True
	End Sub
	
	Private Sub txtThreads_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtThreads.KeyPress
		' Same digit, Enter and Backspace filter as txtHistory_KeyPress.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And _
           KeyAscii <> System.Windows.Forms.Keys.Enter And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

End Class
