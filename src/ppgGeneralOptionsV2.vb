' A property page that shows the data, mail root and queue directories for the host in gHost and
' writes them back on apply. Initialise loads the boxes and clears the dirty and restart flags.
' Browse buttons and text edits set both flags. ApplyChanges derives the config, bad mail,
' quarantine and queue paths from the data directory, then warns once if a service restart is
' needed.
Imports CylaTia.Administration

Friend Class ppgGeneralOptionsV2
	Inherits GenericPropertyPageControl
	
	''' <summary>
	''' Set by any edit or browse. Cleared by Initialise, and again after the restart warning is
	''' shown.
	''' </summary>
	Dim mbServiceRestartNeeded As Boolean
	
	Private Sub cmdBrowseData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseData.Click
		Dim fd As New FolderBrowserDialog
		fd.SelectedPath = txtDataDir.Text
		
		If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
			txtDataDir.Text = fd.SelectedPath
			mbServiceRestartNeeded = True
			Dirty = True
		End If
		
	End Sub
	
	
	Private Sub cmdBrowseMailRoot_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseMailRoot.Click
		Dim fd As New FolderBrowserDialog()
		fd.SelectedPath = txtMailRoot.Text
		
		If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
			txtMailRoot.Text = fd.SelectedPath
			mbServiceRestartNeeded = True
			Dirty = True
		End If
	End Sub
	
	Private Sub cmdBrowseQueue_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseQueue.Click
		Dim fd As New FolderBrowserDialog()
		fd.SelectedPath = txtQueue.Text
		
		If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
			txtQueue.Text = fd.SelectedPath
			mbServiceRestartNeeded = True
			Dirty = True
		End If
	End Sub
	
	Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
		mbServiceRestartNeeded = False
		
		' FolderBrowserDialog browses the local file system, so the buttons are hidden when gHost
		' is remote.
		If IsRemote(gHost) Then
			cmdBrowseData.Visible = False
			cmdBrowseMailRoot.Visible = False
			cmdBrowseQueue.Visible = False
		End If
		
		Dim sDirectory As String
		Dim sQueueDirectory As String
		
		txtDataDir.Text = GetCylaTiaDirectory(gHost)
		txtMailRoot.Text = GetMailRoot(gHost)
		
		sQueueDirectory = GetQueueDirectory(gHost)
		sDirectory = GetDataDirectory(gHost) & "\queues"
		
		' The queue frame shows only when the queue path differs, case-insensitively, from the
		' data directory plus "\queues". For example, data D:\Data with queue D:\Data\Queues keeps
		' the frame hidden.
		If sDirectory.ToUpper <> sQueueDirectory.ToUpper Then
			frQueues.Visible = True
			txtQueue.Text = sQueueDirectory
		Else
			frQueues.Visible = False
		End If
		
		txtDataDir.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.ExistingDirectory, ErrorProvider)
		txtMailRoot.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.ExistingDirectory, ErrorProvider)
		
		' Setting Text above fires the TextChanged handlers, which set both flags, so they are
		' reset after loading.
		mbServiceRestartNeeded = False
		Dirty = False
	End Sub
	
	Protected Overrides Function CanApplyChanges() As Boolean
		CanApplyChanges = True
		If IsRemote(gHost) = False Then
			' And does not short-circuit, so both boxes are always validated.
			CanApplyChanges = (txtDataDir.Validate(Nothing) And txtMailRoot.Validate(Nothing))
		End If
	End Function
	
	Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
		Try
			Dim sDataDirectory As String = txtDataDir.Text
			' One trailing backslash is removed, so D:\Data\ yields D:\Data\Config rather than a
			' doubled separator.
			If txtDataDir.Text.EndsWith("\") Then
				sDataDirectory = sDataDirectory.Substring(0, sDataDirectory.Length - 1)
			End If
			
			SetMailConfigDirectory(sDataDirectory & "\Config", gHost)
			SetPOPConfigDirectory(sDataDirectory & "\Config", gHost)
			SetBadMailDirectory(sDataDirectory & "\Bad Mail", gHost)
			SetCylaTiaDirectory(sDataDirectory, gHost)
			SetQuarantineDirectory(sDataDirectory & "\Quarantine", gHost)
			
			Dim sQueueDirectory As String = ""
			
			' A hidden frame means the queue sat under the data directory, so it follows the new
			' data directory.
			If frQueues.Visible Then
				sQueueDirectory = txtQueue.Text
			Else
				sQueueDirectory = sDataDirectory & "\Queues"
			End If
			
			SetQueueDirectory(sQueueDirectory, gHost)
			
			SetMailRoot(txtMailRoot.Text, gHost)
			SetPOPMailRoot(txtMailRoot.Text, gHost)
			
			If mbServiceRestartNeeded Then
				mbServiceRestartNeeded = False
				ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of all the CylaTia services " & "before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End If
		Catch e As Exception
			BrateTecSnapIn.ReportSnapInException(e, Nothing)
			' Success is only ever cleared here; on success it keeps the caller's value.
			Success = False
		End Try
	End Sub
	
	Private Sub txtDataDir_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataDir.TextChanged
		mbServiceRestartNeeded = True
		Dirty = True
	End Sub
	
	Private Sub txtMailRoot_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMailRoot.TextChanged
		mbServiceRestartNeeded = True
		Dirty = True
	End Sub
	
	Private Sub txtQueue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQueue.TextChanged
		mbServiceRestartNeeded = True
		Dirty = True
	End Sub
	
End Class
