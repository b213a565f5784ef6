''' <summary>
''' Dialog that shows and edits one host's mailbox clean-up settings. On load it reads the stored
''' interval and enable flag and fills two rows, Bad Mail and Quarantine, from global options. A
''' double-click or the Properties button hands a row's Tag to frmFolderClean, then rebuilds the
''' list. OK writes the enable flag and the interval and warns when a restart is needed.
''' mbDontChange is raised while code fills the controls, so only user edits set mbChange.
''' </summary>
Friend Class frmServerMailboxCleanUp
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Host passed to every config call and to frmFolderClean; set by FormLoad before the form is
	''' shown.
	''' </summary>
	Dim msHost As String
	''' <summary>
	''' mbChange records user edits for the restart warning; mbDontChange is true only while the
	''' load code fills the controls.
	''' </summary>
	Dim mbChange, mbDontChange As Boolean
	
	Private Sub chkEnableMailboxCleanUp_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableMailboxCleanUp.CheckStateChanged
		If Not mbDontChange Then
			mbChange = True
		End If
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' The enable state is written first, so it is stored even when an interval check below exits
	''' early.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		SetProps()
		
		Dim iInterval As Integer
		If chkEnableMailboxCleanUp.Checked = True Then
			If Not Integer.TryParse(txtInterval.Text, iInterval) Then
				MessageBox.Show("You must enter a valid number for the purging interval.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				txtInterval.Focus()
				Exit Sub
			End If
			' Reached only after TryParse succeeded, so CInt cannot fail here; negative input
			' cannot be typed because of the KeyPress filter.
			If CInt(txtInterval.Text) = 0 Then
				MessageBox.Show("You must enter a value greater than 0 for the purging interval.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				txtInterval.Focus()
				Exit Sub
			End If
			
			' Values from 1 to 59 only raise a warning; they are still saved.
			If CInt(txtInterval.Text) < 60 Then
				MessageBox.Show("Polling for purging this often may adversely affect server performance.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End If
		End If
		
        ' The checks above run only when the agent is enabled, but a numeric interval is saved in
        ' either case.
        If Integer.TryParse(txtInterval.Text, iInterval) Then
            modConfig.SetMailboxCleanInterval(iInterval, msHost)
        End If
		
		' True only if the check box or interval text changed after loading finished.
		If mbChange Then
			MessageBox.Show("These changes require a restart of the CylaTia Management service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		End If
		
		Me.Close()
		
	End Sub
	
	Private Sub cmdProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProperties.Click
		If lvActions.SelectedItems.Count > 0 Then
			' The reload below resets these two controls from stored config, so the user's unsaved
			' edits are kept and put back afterwards.
			Dim sInterval As String = txtInterval.Text
			Dim csEnable As CheckState = chkEnableMailboxCleanUp.CheckState
			frmFolderClean.Open("", "", CStr(lvActions.SelectedItems.Item(0).Tag), msHost)
			' Rebuilds the rows so they show any options changed in the folder dialog.
			Call frmServerMailboxCleanUp_Load(Me, New System.EventArgs())
			txtInterval.Text = sInterval
			chkEnableMailboxCleanUp.CheckState = csEnable
		End If
	End Sub
	
	Public Sub GetProps()
		Dim iStatus As Integer
		
		iStatus = modConfig.GetMailboxClean(msHost)
		' The stored integer maps straight onto CheckState: 0 is Unchecked, 1 is Checked, 2 is
		' Indeterminate.
		chkEnableMailboxCleanUp.CheckState = CType(iStatus, CheckState)
	End Sub
	
	Public Sub SetProps()
		Dim iStatus As Integer
		
		' CheckState widens to its integer value, the same form GetProps reads back.
		iStatus = chkEnableMailboxCleanUp.CheckState
		modConfig.SetMailboxClean(iStatus, msHost)
	End Sub
	
	''' <summary>
	''' Each call creates a new modal form for the given host and disposes it once it closes.
	''' </summary>
	Public Shared Sub FormLoad(ByRef sHost As String)
		Dim X As frmServerMailboxCleanUp
		X = New frmServerMailboxCleanUp
		X.msHost = sHost
		X.mbChange = False
		X.ShowDialog()
		X.Dispose()
	End Sub
	
	Private Sub frmServerMailboxCleanUp_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim objOption As SystemOption
		Dim bIsRemote As Boolean
		Dim lsCleanup As System.Windows.Forms.ListViewItem
		
		objOption = New SystemOption
		
		' Keeps the TextChanged and CheckStateChanged handlers from marking these programmatic
		' updates as user changes.
		mbDontChange = True
		txtInterval.Text = CStr(modConfig.GetMailboxCleanInterval(msHost))
		
		' For a local host the option object gets an empty host, not the name.
		bIsRemote = modMain.IsRemote(msHost)
		If bIsRemote = True Then
			objOption.Host = msHost
		Else
			objOption.Host = ""
		End If
		' The host must be set before any GetOption call below.
		objOption.SetHost()
		objOption.Query = "GLOBAL"
		objOption.Scope = 0
		
		' Clearing first lets this routine rerun after the folder dialog without duplicating rows.
		lvActions.Items.Clear()
		
		lsCleanup = lvActions.Items.Add("Bad Mail Folder")
		objOption.ValueName = "Agent-Purge-BadMail-Enabled"
		objOption.GetOption()
		
		' Only the exact text "1" counts as enabled; any other value shows "Disabled".
		If objOption.Value = "1" Then
			' A freshly added item holds only its label, so the insert branch is the one taken
			' here.
			If lsCleanup.SubItems.Count > 1 Then
				lsCleanup.SubItems(1).Text = "Enabled"
			Else
				lsCleanup.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Enabled"))
			End If
		Else
			If lsCleanup.SubItems.Count > 1 Then
				lsCleanup.SubItems(1).Text = "Disabled"
			Else
				lsCleanup.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Disabled"))
			End If
		End If
		
		objOption.ValueName = "Agent-Purge-BadMail-Value"
		objOption.GetOption()
		' A non-numeric or empty value is shown as "0".
		If IsNumeric(objOption.Value) Then
			If lsCleanup.SubItems.Count > 2 Then
				lsCleanup.SubItems(2).Text = objOption.Value
			Else
				lsCleanup.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, objOption.Value))
			End If
		Else
			If lsCleanup.SubItems.Count > 2 Then
				lsCleanup.SubItems(2).Text = "0"
			Else
				lsCleanup.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "0"))
			End If
		End If
		
		objOption.ValueName = "Agent-Purge-BadMail-DeleteUnread"
		objOption.GetOption()
		If objOption.Value = "1" Then
			If lsCleanup.SubItems.Count > 3 Then
				lsCleanup.SubItems(3).Text = "Yes"
			Else
				lsCleanup.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Yes"))
			End If
		Else
			If lsCleanup.SubItems.Count > 3 Then
				lsCleanup.SubItems(3).Text = "No"
			Else
				lsCleanup.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "No"))
			End If
		End If
		
		If lsCleanup.SubItems.Count > 4 Then
			lsCleanup.SubItems(4).Text = "Clean up messages from Bad Mail Folder"
		Else
			lsCleanup.SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Clean up messages from Bad Mail Folder"))
		End If
        ' This Tag is the folder key passed to frmFolderClean.Open.
        lsCleanup.Tag = "BadMail"

		' Same column layout as the Bad Mail row: status, value, delete-unread flag and
		' description.
		lsCleanup = lvActions.Items.Add("Quarantine Folder")
		objOption.ValueName = "Agent-Purge-Quarantine-Enabled"
		objOption.GetOption()
		
		If objOption.Value = "1" Then
			If lsCleanup.SubItems.Count > 1 Then
				lsCleanup.SubItems(1).Text = "Enabled"
			Else
				lsCleanup.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Enabled"))
			End If
		Else
			If lsCleanup.SubItems.Count > 1 Then
				lsCleanup.SubItems(1).Text = "Disabled"
			Else
				lsCleanup.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Disabled"))
			End If
		End If
		
		objOption.ValueName = "Agent-Purge-Quarantine-Value"
		objOption.GetOption()
		If IsNumeric(objOption.Value) Then
			If lsCleanup.SubItems.Count > 2 Then
				lsCleanup.SubItems(2).Text = objOption.Value
			Else
				lsCleanup.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, objOption.Value))
			End If
		Else
			If lsCleanup.SubItems.Count > 2 Then
				lsCleanup.SubItems(2).Text = "0"
			Else
				lsCleanup.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "0"))
			End If
		End If
		
		objOption.ValueName = "Agent-Purge-Quarantine-DeleteUnread"
		objOption.GetOption()
		If objOption.Value = "1" Then
			If lsCleanup.SubItems.Count > 3 Then
				lsCleanup.SubItems(3).Text = "Yes"
			Else
				lsCleanup.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Yes"))
			End If
		Else
			If lsCleanup.SubItems.Count > 3 Then
				lsCleanup.SubItems(3).Text = "No"
			Else
				lsCleanup.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "No"))
			End If
		End If
		
		If lsCleanup.SubItems.Count > 4 Then
			lsCleanup.SubItems(4).Text = "Clean up messages in the Quarantine Folder"
		Else
			lsCleanup.SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Clean up messages in the Quarantine Folder"))
		End If
        ' This Tag is the folder key passed to frmFolderClean.Open.
        lsCleanup.Tag = "Quarantine"


		objOption = Nothing
		
		' Runs while mbDontChange is still true, so setting the check box here does not count as a
		' change.
		GetProps()
		
		mbDontChange = False
		
	End Sub
	
	Private Sub lvActions_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvActions.DoubleClick
		Dim iSelectedIndex As Integer
		
		If lvActions.Items.Count > 0 Then
			iSelectedIndex = lvActions.SelectedIndices(0)
			Dim sInterval As String = txtInterval.Text
			Dim csEnable As CheckState = chkEnableMailboxCleanUp.CheckState
			' Opens the folder dialog for the row's Tag, then reloads and restores the user's
			' unsaved values, as cmdProperties does.
			frmFolderClean.Open("", "", CStr(lvActions.SelectedItems.Item(0).Tag), msHost)
			Call frmServerMailboxCleanUp_Load(Me, New System.EventArgs())
			txtInterval.Text = sInterval
			chkEnableMailboxCleanUp.CheckState = csEnable
			If iSelectedIndex <= lvActions.Items.Count Then
				' The reload clears the list and its selection, so the row chosen before is
				' selected again.
				lvActions.Items.Item(iSelectedIndex).Selected = True
			End If
		End If
	End Sub
	
	Private Sub txtInterval_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInterval.TextChanged
		If Not mbDontChange Then
			mbChange = True
		End If
	End Sub
	
	Private Sub txtInterval_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtInterval.KeyPress
		Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
		'Restrict input field to numeric values
		If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 13 And KeyAscii <> 8 Then
			KeyAscii = 0
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			' Marking the key handled stops the text box from inserting the character.
			eventArgs.Handled = True
		End If
	End Sub
End Class
