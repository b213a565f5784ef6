Imports CylaTia.Core
Imports CylaTia.Administration
Imports CylaTia.Administration.Configuration
Imports CylaTia.Configuration
Imports CylaTia.Configuration.Providers
Imports CylaTia.Licensing

''' <summary>
''' Dialog for one filter: criteria rows on top, the actions that run on a match below. The shared
''' EditFilter method builds and shows it.
''' </summary>
Friend Class frmManage
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Holds the tasks in the same order as the rows of lvwActions. ItemChecked and
    ''' MoveSelectedAction both index it by row position, so any change that adds, removes or
    ''' reorders rows without reloading this list breaks that pairing.
    ''' </summary>
    Private _TaskArray As New List(Of Task)
    Private msCriteriaID As String
	Private msActionID As String
	''' <summary>
	''' Action ID given to every task created from cmdAdd_Click. EditFilter sets it to the filter
	''' ID. lvwActions_ItemChecked overwrites it with the CRITERIA part of the checked row's tag.
	''' </summary>
	Private ActionID As String
	Private msFilterID As String
	Private msAttributesID As String
	Private msPostoffice As String
	Private msMailbox As String
	''' <summary>
	''' While True, lvwActions_ItemChecked returns at once. Setting Checked in code raises that
	''' event, and without this flag every load or swap would write each action's status back to the
	''' store.
	''' </summary>
	Private bLoadingActions As Boolean = False
	Private msHost As String
	
	'******************************************************
	'*** Input: Action chosen by user from combo box
    '***           This is a reference to the Form ID and process identifier
	'*** Output:
	'*** Description: Depending on the option chosen by the user add the
	'***              action to the filter
	'******************************************************
    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
		Dim sAction As String
		Dim frmTaskAction As frmTaskGeneric
		Dim frmTaskJunk As frmTaskGeneric
		Dim frmTaskMove As frmTaskGenericFolder
		Dim frmTaskCopyFolder As frmTaskGenericFolder
        Dim frmTaskBadMail As frmTaskBadMail
        Dim frmQuarantine As frmTaskQuarantine
		Dim frmTaskDelete As frmTaskDeleteMessage
		Dim frmTaskSender As frmTaskNotifySender
		Dim frmTaskRecipients As frmTaskNotifyRecipients
		Dim frmTaskAddress As frmTaskNotifyAddress
		Dim frmTaskForward As frmForward
        Dim frmTaskExecuteApp As frmTaskExecuteApp
        Dim frmTaskAddHeader As frmTaskAddHeader
        Dim frmAddPrefix As frmTaskAddPrefix
        Dim frmTaskSpamAction As frmTaskMarkasSpam
        Dim frmStopProcessing As frmTaskGeneric
		
		' Any error from picking the action type or from the editor ends up in the message at
		' Err_cmdAdd_Click.
		On Error GoTo Err_cmdAdd_Click
		' add the task using the action ID passed in
		sAction = frmActionSelect.SelectAction(msMailbox, msPostoffice)
		
		' The value returned by SelectAction picks the editor. A value that matches no Case adds
		' nothing and does not reload the list.
		Select Case sAction
		Case "JUNK"
			' we wish to move the item to the junk box
			frmTaskAction = New frmTaskGeneric
			frmTaskAction.TaskType = "JUNK"
			frmTaskAction.Description = "Move Message to Junk E-Mail Folder"
			frmTaskAction.lblDescription.Text = "This task moves the message to Junk E-mail Folder"
			' New tasks get the form's ActionID and an empty task ID; Mode is set to add so that
			' the editor creates a task.
			frmTaskAction.ActionID = ActionID
			frmTaskAction.TaskID = ""
			frmTaskAction.Mode = gconListItems.gAdd
			frmTaskAction.Postoffice = msPostoffice
			frmTaskAction.Mailbox = msMailbox
            frmTaskAction.Host = msHost
			
			' add the details into the form
			frmTaskAction.EditTask()
            ' load the task onto the actions list
			LoadTasks((msFilterID), lvwActions, 0)
		Case "QUARANTINE"
			' we wish to move the item to the quarantine folder
			frmTaskJunk = New frmTaskGeneric
			frmTaskJunk.TaskType = "QUARANTINE"
			frmTaskJunk.Description = "Move Message to Quarantine Folder"
			frmTaskJunk.lblDescription.Text = "This task moves the message to Quarantine Folder"
			frmTaskJunk.ActionID = ActionID
			frmTaskJunk.TaskID = ""
			frmTaskJunk.Mode = gconListItems.gAdd
			frmTaskJunk.Postoffice = msPostoffice
			frmTaskJunk.Mailbox = msMailbox
            frmTaskJunk.Host = msHost
			
			' add the details into the form
			frmTaskJunk.EditTask()
            ' load the task onto the actions list
			LoadTasks((msFilterID), lvwActions, 0)
		Case "COPY"
			' we wish to copy the item to a folder
			frmTaskCopyFolder = New frmTaskGenericFolder
			frmTaskCopyFolder.TaskType = "COPY"
			frmTaskCopyFolder.Description = "Copy Message to Folder..."
			frmTaskCopyFolder.Text = frmTaskCopyFolder.Description
			frmTaskCopyFolder.lblDescription.Text = GetDescriptionText("copy")
			frmTaskCopyFolder.ActionID = ActionID
			frmTaskCopyFolder.TaskID = ""
			frmTaskCopyFolder.Mode = gconListItems.gAdd
			frmTaskCopyFolder.Postoffice = msPostoffice
			frmTaskCopyFolder.Mailbox = msMailbox
            frmTaskCopyFolder.Host = msHost
			
			' add the details into the form
			frmTaskCopyFolder.EditTask()
            ' load the task onto the actions list
			LoadTasks((msFilterID), lvwActions, 0)
		Case "MOVE"
			' we wish to move the item to a folder
			frmTaskMove = New frmTaskGenericFolder
			frmTaskMove.TaskType = "MOVE"
			frmTaskMove.Description = "Move Message to Folder..."
			frmTaskMove.Text = frmTaskMove.Description
            frmTaskMove.lblDescription.Text = GetDescriptionText("move")
			frmTaskMove.ActionID = ActionID
			frmTaskMove.TaskID = ""
			frmTaskMove.Mode = gconListItems.gAdd
			frmTaskMove.Postoffice = msPostoffice
			frmTaskMove.Mailbox = msMailbox
            frmTaskMove.Host = msHost
			
			' add the details into the form
			frmTaskMove.EditTask()
            ' load the task onto the actions list
			LoadTasks((msFilterID), lvwActions, 0)
		Case "COPY_TO_BADMAIL"
            ' we wish to copy the item to the global badmail folder
            frmTaskBadMail = New frmTaskBadMail
            frmTaskBadMail.ActionID = ActionID
            frmTaskBadMail.Mode = gconListItems.gAdd
            frmTaskBadMail.Postoffice = msPostoffice
            frmTaskBadMail.Mailbox = msMailbox
            frmTaskBadMail.Host = msHost

            ' add the details into the form
            frmTaskBadMail.EditTask()
            ' load the task onto the actions list
            LoadTasks((msFilterID), lvwActions, 0)
        Case "COPY_TO_QUARANTINE"
            ' we wish to copy the item to the quarantine folder for the postoffice
			frmQuarantine = New frmTaskQuarantine
			frmQuarantine.ActionID = ActionID
			frmQuarantine.Mode = gconListItems.gAdd
			frmQuarantine.Postoffice = msPostoffice
			frmQuarantine.Mailbox = msMailbox
            frmQuarantine.Host = msHost

            ' add the details into the form
            frmQuarantine.EditTask()
            ' load the task onto the actions list
            LoadTasks((msFilterID), lvwActions, 0)
        Case "DELETE"
            ' we wish to delete the message
            frmTaskDelete = New frmTaskDeleteMessage
            frmTaskDelete.ActionID = ActionID
            frmTaskDelete.Mode = gconListItems.gAdd
            frmTaskDelete.Postoffice = msPostoffice
            frmTaskDelete.Mailbox = msMailbox
            frmTaskDelete.Host = msHost

            ' add the details into the form
            frmTaskDelete.EditTask()
            ' load the task onto the actions list
            LoadTasks((msFilterID), lvwActions, 0)
        Case "NOTIFY_SENDER"
            frmTaskSender = New frmTaskNotifySender
            frmTaskSender.ActionID = ActionID
            frmTaskSender.Mode = gconListItems.gAdd
            frmTaskSender.Postoffice = msPostoffice
            frmTaskSender.Mailbox = msMailbox
            frmTaskSender.Host = msHost

            ' add the details into the form
            frmTaskSender.EditTask()
            ' load the task onto the actions list
            LoadTasks((msFilterID), lvwActions, 0)
        Case "NOTIFY_RECIPIENTS"
            frmTaskRecipients = New frmTaskNotifyRecipients
            frmTaskRecipients.ActionID = ActionID
            frmTaskRecipients.Mode = gconListItems.gAdd
            frmTaskRecipients.Postoffice = msPostoffice
            frmTaskRecipients.Mailbox = msMailbox
            frmTaskRecipients.Host = msHost

            ' add the details into the form
            frmTaskRecipients.EditTask()
            ' load the task onto the actions list
            LoadTasks((msFilterID), lvwActions, 0)
        Case "NOTIFY_ADDRESS"
            frmTaskAddress = New frmTaskNotifyAddress
            frmTaskAddress.ActionID = ActionID
            frmTaskAddress.Mode = gconListItems.gAdd
            frmTaskAddress.Postoffice = msPostoffice
            frmTaskAddress.Mailbox = msMailbox
            frmTaskAddress.Host = msHost

            ' add the details into the form
            frmTaskAddress.EditTask()
            ' load the task onto the actions list
            LoadTasks((msFilterID), lvwActions, 0)
        Case "FORWARD_TO_ADDRESS"
            frmTaskForward = New frmForward
            frmTaskForward.ActionID = ActionID
            frmTaskForward.Mode = gconListItems.gAdd
            frmTaskForward.Postoffice = msPostoffice
            frmTaskForward.Mailbox = msMailbox
            frmTaskForward.Host = msHost

            ' add the details into the form
            frmTaskForward.EditTask()
            ' load the task onto the actions list
            LoadTasks((msFilterID), lvwActions, 0)
        Case "EXECUTE_APPLICATION"
            frmTaskExecuteApp = New frmTaskExecuteApp
            frmTaskExecuteApp.ActionID = ActionID
            frmTaskExecuteApp.Mode = gconListItems.gAdd
            frmTaskExecuteApp.Postoffice = msPostoffice
            frmTaskExecuteApp.Mailbox = msMailbox
            frmTaskExecuteApp.Host = msHost

            ' add the details into the form
            frmTaskExecuteApp.EditTask()
            ' load the task onto the actions list
            LoadTasks((msFilterID), lvwActions, 0)
        Case "ADD_HEADER"
            frmTaskAddHeader = New frmTaskAddHeader
            frmTaskAddHeader.ActionID = ActionID
            frmTaskAddHeader.Mode = gconListItems.gAdd
            frmTaskAddHeader.Postoffice = msPostoffice
            frmTaskAddHeader.Mailbox = msMailbox
            frmTaskAddHeader.Host = msHost

            ' add the details into the form
            frmTaskAddHeader.EditTask()
            ' load the task onto the actions list
            LoadTasks((msFilterID), lvwActions, 0)
        Case "ADD_SUBJECT_PREFIX"
            frmAddPrefix = New frmTaskAddPrefix
            frmAddPrefix.ActionID = ActionID
            frmAddPrefix.Mode = gconListItems.gAdd
            frmAddPrefix.Postoffice = msPostoffice
            frmAddPrefix.Mailbox = msMailbox
            frmAddPrefix.Host = msHost

            ' add the details into the form
            frmAddPrefix.EditTask()
            ' load the task onto the actions list
            LoadTasks((msFilterID), lvwActions, 0)
        Case "EXTRA_ACTION_MARKASSPAM"
            frmTaskSpamAction = New frmTaskMarkasSpam
            frmTaskSpamAction.ActionID = ActionID
            frmTaskSpamAction.Mode = gconListItems.gAdd
            frmTaskSpamAction.Postoffice = msPostoffice
            frmTaskSpamAction.Mailbox = msMailbox
            frmTaskSpamAction.Host = msHost

            ' add the details into the form
            frmTaskSpamAction.EditTask()
            ' load the task onto the actions list
            LoadTasks((msFilterID), lvwActions, 0)
        Case ("STOP_PROCESSING")
            frmStopProcessing = New frmTaskGeneric
            frmStopProcessing.TaskType = "STOP_PROCESSING"
            frmStopProcessing.Description = "Stop processing filters"
            frmStopProcessing.lblDescription.Text = "This task stops processing any more filters for the message"
            frmStopProcessing.ActionID = ActionID
            frmStopProcessing.TaskID = ""
            frmStopProcessing.Mode = gconListItems.gAdd
            frmStopProcessing.Postoffice = msPostoffice
            frmStopProcessing.Mailbox = msMailbox
            frmStopProcessing.Host = msHost

            ' add the details into the form
            frmStopProcessing.EditTask()
            ' load the task onto the actions list
            LoadTasks((msFilterID), lvwActions, 0)
        End Select
		
		Exit Sub
		
Err_cmdAdd_Click: 
		' A failure at any step stops the add; if the editor had already saved a task, the list is
		' not reloaded.
		MsgBox("Error selecting action: " & Err.Description, MsgBoxStyle.Critical, "Error")
		Exit Sub
	End Sub


    Private Sub cmdAdvancedScripting_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdvancedScripting.Click
        Dim frmScripts As New frmScriptEditor
        ' The script is keyed on msFilterID, which already holds the CRT form if the filter ID had
        ' the FLT prefix.
        frmScripts.CriteriaID = msFilterID
        frmScripts.msPostoffice = msPostoffice
        frmScripts.ShowDialog()
    End Sub

    '******************************************************
    '*** Input:
    '*** Output:
    '*** Description: Close the dialog
    '******************************************************
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        ' On a remote console this returns before the script state or match-all flag is saved.
        ' cmdClose has DialogResult.Cancel, so the modal dialog still closes after the message,
        ' with those changes dropped.
        If IsRemote(gHost) Then
            ' Deny this on remote admin consoles
            MsgBox("Warning: You cannot remotely edit advanced scripting. This must be done from the console of the server itself", MsgBoxStyle.Information, "Advanced Scripting")
            Exit Sub
        Else
            ' Turn On/Off AS criteria as appropriate
            If optAdvancedScripting.Checked Then
                ' The script is activated only if it is not already active, and deactivated only
                ' if its status is 1. This avoids a redundant call when the state is unchanged.
                If Filter.GetFilterAdvancedScriptStatus(msFilterID, msPostoffice) <> 1 Then
                    Filter.ActivateScript(msFilterID, True, msPostoffice)
                End If
            Else
                If Filter.GetFilterAdvancedScriptStatus(msFilterID, msPostoffice) = 1 Then
                    Filter.DeActivateScript(msFilterID, True, msPostoffice)
                End If
            End If
        End If

        Using objAttributes As Filters = New Filters(msPostoffice, msMailbox, Nothing)
            ' If the filter record is not found, the match-all choice is dropped without any
            ' message.
            If objAttributes.GetFirst(msAttributesID) Then

                objAttributes.SetProperty(6, IIf(Me.chkMatchAll.Checked, "1", "0"))
                objAttributes.Commit()
            End If
        End Using

        ' Closing with the title-bar button or Alt+F4 skips this handler entirely, so neither the
        ' script state nor match-all is saved that way. The Escape key goes through cmdClose and
        ' so does run it.
        Me.Close()
    End Sub

	'******************************************************
	'*** Input: The identifier of the item that is to be deleted
	'*** Output:
	'*** Description: Delete the right item from the action list
	'******************************************************
	Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		' Ask the user if you are sure the action should be deleted
		Dim oListItem As System.Windows.Forms.ListViewItem
		
		' retrieve the Key of this item
		If lvwActions.SelectedItems.Count <= 0 Then
			' With no selection there is nothing to delete and no prompt is shown.
			Exit Sub
		End If
		' get the seleted actions
		oListItem = lvwActions.SelectedItems(0)
		' Only the first selected row is deleted. The list is reloaded afterwards, so the rows and
		' _TaskArray stay in step.
		If MessageBox.Show("Are you sure you wish to delete this action?", "Delete Action", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then
			' delete the selected rule
			DeleteTask(oListItem.Tag)
			LoadTasks((msFilterID), lvwActions, 0)
		End If
	End Sub

    ''' <summary>
    ''' Offset is -1 for up and +1 for down. With 3 rows, moving row 2 down gives target 3, which
    ''' fails the bounds test, so nothing changes.
    ''' </summary>
    Private Sub MoveSelectedAction(ByRef TaskArray As List(Of Task), ByVal Offset As Integer)
        Dim sTemp As String
        Dim lSourceIdx As Integer
        Dim lTargetIdx As Integer
        Dim lCntr As Integer
        Dim blTemp As Boolean

        ' retrieve the Key of this item
        If lvwActions.SelectedItems.Count <= 0 Then Exit Sub

        ' get the seleted actions
        bLoadingActions = True

        ' The flag is raised before the Checked swap below, because that swap raises ItemChecked
        ' once for each row.
        Dim SourceItem As System.Windows.Forms.ListViewItem = lvwActions.SelectedItems(0)
        lSourceIdx = SourceItem.Index

        ' Swap the source and target subitems
        lTargetIdx = lSourceIdx + Offset
        ' The target must lie in 0 to Count-1; this stops moves past either end of the list.
        If lTargetIdx >= 0 And lTargetIdx < lvwActions.Items.Count Then
            Dim TargetItem As System.Windows.Forms.ListViewItem = lvwActions.Items(lTargetIdx)

            ' Swap the display texts
            For lCntr = 0 To SourceItem.SubItems.Count - 1
                ' Only the texts and check states trade places; the ListViewItem objects,
                ' including their Tag values, stay at their row positions.
                sTemp = TargetItem.SubItems(lCntr).Text
                TargetItem.SubItems(lCntr).Text = SourceItem.SubItems(lCntr).Text
                SourceItem.SubItems(lCntr).Text = sTemp
            Next
            ' Swap the checked status
            If (TargetItem.Checked <> SourceItem.Checked) Then
                ' The swap is skipped when both rows have the same state, so no ItemChecked event
                ' fires for them.
                blTemp = TargetItem.Checked
                TargetItem.Checked = SourceItem.Checked
                SourceItem.Checked = blTemp
            End If
            ' This moves the selection to the target row so that repeated Up or Down clicks keep
            ' moving the same action.
            SourceItem.Selected = False
            TargetItem.Selected = True

            ' The flag is cleared before MoveTask so that user clicks on checkboxes are saved
            ' again.
            bLoadingActions = False
            ' The rows are already swapped on screen. The source and target indexes passed here
            ' must be the same positions in TaskArray, e.g. moving row 2 up passes 2 and 1.
            Task.MoveTask(TaskArray, msFilterID, lSourceIdx, lSourceIdx + Offset, msPostoffice, msMailbox, msHost)

            SetListControls()
        End If
    End Sub
	
    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        MoveSelectedAction(_TaskArray, 1)
    End Sub

	Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
		MoveSelectedAction(_TaskArray, -1)
	End Sub
	
	' subroutine to pass the details of the rule to be edited
	' Also pass the reference to the criteria
	' mailbox and postoffice id
	Public Shared Sub EditFilter(ByVal FilterID As String, ByVal sPostoffice As String, ByVal sMailbox As String, ByVal sHost As String)
        Dim frmTask As frmManage
        Dim lMatchAll As Integer

        ' Setup order matters: the fields are set first, then the match-all value, the script
        ' options, the criteria, msFilterID, ActionID and the tasks, and only then is the dialog
        ' shown.
        Try

            frmTask = New frmManage
            frmTask.msPostoffice = sPostoffice
            frmTask.msMailbox = sMailbox
            frmTask.msHost = sHost
            frmTask.msAttributesID = FilterID

            ' This match-all lookup runs before the prefix rewrite below, so it uses the filter ID
            ' exactly as passed in.
            Using objAttributes As Filters = New Filters(sPostoffice, sMailbox, Nothing)
                If objAttributes.GetFirst(FilterID) Then
                    ' Property 6 holds the match-all flag. A missing value reads as 0, and only 1
                    ' ticks the box. cmdClose_Click writes the same property back as "1" or "0".
                    lMatchAll = objAttributes.GetPropertyAsInteger(6, 0)
                    frmTask.chkMatchAll.Checked = (lMatchAll = 1)
                Else
                    frmTask.chkMatchAll.Checked = False
                End If
            End Using

            ' When GetProductVersion returns 10 or less, the box is hidden and disabled. Its
            ' loaded value is still written back unchanged on close.
            If CylaTia.Licensing.GetProductVersion(String.Empty) <= 10 Then
                frmTask.chkMatchAll.Enabled = False
                frmTask.chkMatchAll.Visible = False
            Else
                frmTask.chkMatchAll.Visible = True
            End If

            ' Dig out any advanced script made using prev versions
            If FilterID.ToUpper().StartsWith("FLT") Then
                ' Filter IDs with the FLT prefix are rewritten to CRT plus the same suffix, e.g.
                ' "FLT42" becomes "CRT42". The test ignores case but the suffix keeps its case.
                ' Everything after this point (criteria load, msFilterID, the action ID and the
                ' task load) uses the rewritten ID.
                FilterID = "CRT" & FilterID.Substring(3)
            End If

            ' does the option to allow advanced script exist?
            If String.IsNullOrEmpty(sMailbox) And Filter.GetAdvancedScriptFeatureStatus() Then
                ' Script mode is offered only for filters with no mailbox, and only when the
                ' feature status call returns True. Both conditions are evaluated because the test
                ' uses And, not AndAlso.
                frmTask.optAdvancedScripting.Visible = True
                frmTask.cmdAdvancedScripting.Visible = True
                frmTask.optStandardCriteria.Visible = True

                ' A script status of 1 means the script is active, so the criteria list is locked.
                ' Any other value leaves standard criteria selected.
                If Filter.GetFilterAdvancedScriptStatus(FilterID, sPostoffice) = 1 Then
                    frmTask.DisableStandardCriteria()
                Else
                    frmTask.DisableAvancedScripting()
                End If

                ' disable if remote admin
                If IsRemote(gHost) Then
                    ' This shows the warning and locks the script option, but the status read
                    ' above has already set the radios. cmdClose_Click also refuses to apply
                    ' changes on a remote host.
                    MsgBox("Warning: You cannot remotely edit advanced scripting. This must be done from the console of the server itself", MsgBoxStyle.Information, "Advanced Scripting")
                    frmTask.DisableAvancedScripting()
                End If
            Else
                ' Mailbox-level filters, or hosts without the feature, always use standard
                ' criteria. On close, a script status of 1 found for such a filter is deactivated,
                ' because the standard option is checked.
                frmTask.optStandardCriteria.Checked = True
                frmTask.optStandardCriteria.Visible = False
                frmTask.optAdvancedScripting.Visible = False
                frmTask.cmdAdvancedScripting.Visible = False
            End If

            frmTask.lblDisabled.Visible = Not GetFilterEnabled(sHost)

            frmTask.lvLoadCriteria(FilterID, frmTask.lvwCriteria, 0)
            frmTask.msFilterID = FilterID

            ' Many of the tasks use the filter ID as the action ID for adding new edit items to the database
            ' this was because the original updating of the filter database would remove all child
            ' information and thus all actions that were being performed for that criteria would hence be deleted.
            ' In CylaTia Admin version 2.2, this caused a significant problem because filter now need to
            ' be specific to a rule in order to distinguish between different criteria for the same rule (like
            ' where -> where is invalid). So each rule is treated as a different criteria.  Therefore when we
            ' modify the criteria for the Filter, we remove/modify all criteria. There is a function in 
            ' CheckTableFields that ensures the action ID is update in all dbases when the database is upgraded.

            ' All edit screens should pass in the filterID and not the actionID. In some screens they do pass in
            ' the Action ID for adding new items only. This code should not be revisited

            frmTask.ActionID = FilterID
            ' LoadTasks reads msFilterID rather than its first argument, so msFilterID must be
            ' assigned before this call, as it is a few lines above.
            frmTask.LoadTasks(FilterID, frmTask.lvwActions, 0)
            frmTask.msCriteriaID = FilterID

            ' The form is modal. Any exception during the setup above is reported by the Catch,
            ' and then the dialog is not shown at all.
            frmTask.ShowDialog()

        Catch ex As Exception
            ' Operation aborted
            MessageBox.Show("Failed to open filter: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Function GetDescriptionText(ByVal sAction As String) As String
        ' There are three texts. With Enterprise installed, a filter that has a postoffice but no
        ' mailbox gets the postoffice public-folder note. Any other filter on an Enterprise host
        ' gets the \public\ path note, and a host without Enterprise gets the plain sentence. For
        ' example, "copy" yields "This task will copy the message to the specified folder."
        If (IsEnterpriseInstalled(msHost) And msPostoffice.Length > 0) And msMailbox.Length = 0 Then
            Return "This task will " & sAction & " the message to the specified folder. Postoffice level filters are able to " & sAction & " messages to the Public folder."
        ElseIf IsEnterpriseInstalled(msHost) Then
            Return "This task will " & sAction & " the message to the specified folder. Use \public\ in the folder path to " & sAction & " messages to the Public folder."
        Else
            Return "This task will " & sAction & " the message to the specified folder."
        End If
	End Function
	
	' subroutine to retrieve the object selected by the user and pass it back to its object
	Private Sub EditTask(ByRef ItemKey As String)
		' retrieve the Key of this item
		Dim sFilterID As String
		Dim sTaskID As String
		
		Dim frmTaskAction As frmTaskGeneric
		Dim frmTaskMove As frmTaskGenericFolder
		Dim frmTaskCopyFolder As frmTaskGenericFolder
        Dim frmTaskBadMail As frmTaskBadMail
        Dim frmQuarantine As FrmTaskQuarantine
		Dim frmTaskDelete As frmTaskDeleteMessage
		Dim frmTaskSender As frmTaskNotifySender
		Dim frmTaskRecipients As frmTaskNotifyRecipients
		Dim frmTaskAddress As frmTaskNotifyAddress
		Dim frmTaskForward As frmForward
        Dim frmTaskExecuteApp As frmTaskExecuteApp
        Dim frmTaskSpamAction As frmTaskMarkasSpam
        Dim frmTaskAddHeader As frmTaskAddHeader
        Dim frmAddPrefix As frmTaskAddPrefix
        Dim frmStopProcessing As frmTaskGeneric
		
		sFilterID = ""
		sTaskID = ""
		
        ' This splits the row tag into the filter part and the task part. If a part is missing,
        ' its variable stays empty.
        GetKeyItem(ItemKey, "CRITERIA", sFilterID)
		GetKeyItem(ItemKey, "TASK", sTaskID)

        ' The task is fetched fresh by its IDs. The blank fields are placeholders that GetTask
        ' fills, and an editor opens only when GetTask returns 1.
        Dim NetAction As Task = New Task()
        With NetAction
            .Host = msHost
            .SetHost()
            .ActionID = sFilterID
            .Status = -1
            .TaskID = sTaskID
            .TaskType = ""
            .Values = ""
            .Description = ""
            .Postoffice = msPostoffice
            .Mailbox = msMailbox
        End With

        ' now retrieve the task
        If NetAction.GetTask = 1 Then
            ' Get a handle on the form. We have to account for different types, left for later.
            Select Case NetAction.TaskType
                ' Each branch sets Mode to edit and passes the task ID from the tag, so the editor
                ' changes the existing task rather than adding one.
                Case ("JUNK")
                    ' we wish to move the item to the junk box
                    frmTaskAction = New frmTaskGeneric
                    frmTaskAction.TaskType = "JUNK"
                    frmTaskAction.Description = "Move Message to Junk E-Mail Folder"
                    frmTaskAction.lblDescription.Text = "This task moves the message to Junk E-mail Folder"
                    ' Set universal parts of task
                    frmTaskAction.ActionID = sFilterID
                    frmTaskAction.TaskID = sTaskID
                    frmTaskAction.Mode = gconListItems.gEdit
                    frmTaskAction.Postoffice = msPostoffice
                    frmTaskAction.Mailbox = msMailbox
                    frmTaskAction.Host = msHost

                    ' add the details into the form
                    frmTaskAction.EditTask()
                Case ("QUARANTINE")
                    ' we wish to move the item to the quarantine folder
                    frmTaskAction = New frmTaskGeneric
                    frmTaskAction.TaskType = "QUARANTINE"
                    frmTaskAction.Description = "Move Message to Quarantine Folder"
                    frmTaskAction.lblDescription.Text = "This task moves the message to Quarantine Folder"
                    ' Set universal parts of task
                    frmTaskAction.ActionID = sFilterID
                    frmTaskAction.TaskID = sTaskID
                    frmTaskAction.Mode = gconListItems.gEdit
                    frmTaskAction.Postoffice = msPostoffice
                    frmTaskAction.Mailbox = msMailbox
                    frmTaskAction.Host = msHost

                    ' add the details into the form
                    frmTaskAction.EditTask()
                Case ("COPY")
                    ' we wish to copy the item to a folder
                    frmTaskCopyFolder = New frmTaskGenericFolder
                    frmTaskCopyFolder.TaskType = "COPY"
                    frmTaskCopyFolder.Description = "Copy Message to Folder..."
                    frmTaskCopyFolder.Text = frmTaskCopyFolder.Description
                    frmTaskCopyFolder.ActionID = sFilterID
                    frmTaskCopyFolder.lblDescription.Text = GetDescriptionText("copy")
                    frmTaskCopyFolder.TaskID = sTaskID
                    frmTaskCopyFolder.Mode = gconListItems.gEdit
                    frmTaskCopyFolder.Postoffice = msPostoffice
                    frmTaskCopyFolder.Mailbox = msMailbox
                    frmTaskCopyFolder.Host = msHost

                    ' add the details into the form
                    frmTaskCopyFolder.EditTask()
                Case ("MOVE")
                    ' we wish to move the item to a folder
                    frmTaskMove = New frmTaskGenericFolder
                    frmTaskMove.TaskType = "MOVE"
                    frmTaskMove.Description = "Move Message to Folder..."
                    frmTaskMove.Text = frmTaskMove.Description
                    frmTaskMove.lblDescription.Text = GetDescriptionText("move")
                    ' Set universal parts of task
                    frmTaskMove.ActionID = sFilterID
                    frmTaskMove.TaskID = sTaskID
                    frmTaskMove.Mode = gconListItems.gEdit
                    frmTaskMove.Postoffice = msPostoffice
                    frmTaskMove.Mailbox = msMailbox
                    frmTaskMove.Host = msHost

                    ' add the details into the form
                    frmTaskMove.EditTask()
                Case ("COPY_TO_BADMAIL")
                    ' we wish to copy the item to the badmail folder
                    frmTaskBadMail = New frmTaskBadMail
                    frmTaskBadMail.ActionID = sFilterID
                    frmTaskBadMail.TaskID = sTaskID
                    frmTaskBadMail.Mode = gconListItems.gEdit
                    frmTaskBadMail.Postoffice = msPostoffice
                    frmTaskBadMail.Mailbox = msMailbox
                    frmTaskBadMail.Host = msHost

                    ' add the details into the form
                    frmTaskBadMail.EditTask()
                Case ("DELETE")
                    ' we wish to delete the message
                    frmTaskDelete = New frmTaskDeleteMessage
                    frmTaskDelete.ActionID = sFilterID
                    frmTaskDelete.TaskID = sTaskID
                    frmTaskDelete.Mode = gconListItems.gEdit
                    frmTaskDelete.Postoffice = msPostoffice
                    frmTaskDelete.Mailbox = msMailbox
                    frmTaskDelete.Host = msHost

                    ' add the details into the form
                    frmTaskDelete.EditTask()
                Case ("COPY_TO_QUARANTINE")
                    ' we wish to copy the item to the quarantine folder for the postoffice
                    frmQuarantine = New FrmTaskQuarantine
                    frmQuarantine.ActionID = sFilterID
                    frmQuarantine.TaskID = sTaskID
                    frmQuarantine.Mode = gconListItems.gEdit
                    frmQuarantine.Postoffice = msPostoffice
                    frmQuarantine.Mailbox = msMailbox
                    frmQuarantine.Host = msHost

                    ' add the details into the form
                    frmQuarantine.EditTask()
                Case ("NOTIFY_SENDER")
                    frmTaskSender = New frmTaskNotifySender
                    frmTaskSender.ActionID = sFilterID
                    frmTaskSender.TaskID = sTaskID
                    frmTaskSender.Mode = gconListItems.gEdit
                    frmTaskSender.Postoffice = msPostoffice
                    frmTaskSender.Mailbox = msMailbox
                    frmTaskSender.Host = msHost

                    ' add the details into the form
                    frmTaskSender.EditTask()
                Case ("NOTIFY_RECIPIENTS")
                    frmTaskRecipients = New frmTaskNotifyRecipients
                    frmTaskRecipients.ActionID = sFilterID
                    frmTaskRecipients.TaskID = sTaskID
                    frmTaskRecipients.Mode = gconListItems.gEdit
                    frmTaskRecipients.Postoffice = msPostoffice
                    frmTaskRecipients.Mailbox = msMailbox
                    frmTaskRecipients.Host = msHost

                    ' add the details into the form
                    frmTaskRecipients.EditTask()
                Case ("NOTIFY_ADDRESS")
                    frmTaskAddress = New frmTaskNotifyAddress
                    frmTaskAddress.ActionID = sFilterID
                    frmTaskAddress.TaskID = sTaskID
                    frmTaskAddress.Mode = gconListItems.gEdit
                    frmTaskAddress.Postoffice = msPostoffice
                    frmTaskAddress.Mailbox = msMailbox
                    frmTaskAddress.Host = msHost

                    ' add the details into the form
                    frmTaskAddress.EditTask()
                Case ("FORWARD_TO_ADDRESS")
                    frmTaskForward = New frmForward
                    frmTaskForward.ActionID = sFilterID
                    frmTaskForward.TaskID = sTaskID
                    frmTaskForward.Mode = gconListItems.gEdit
                    frmTaskForward.Postoffice = msPostoffice
                    frmTaskForward.Mailbox = msMailbox
                    frmTaskForward.Host = msHost

                    ' add the details into the form
                    frmTaskForward.EditTask()
                Case ("EXECUTE_APPLICATION")
                    frmTaskExecuteApp = New frmTaskExecuteApp
                    frmTaskExecuteApp.ActionID = sFilterID
                    frmTaskExecuteApp.TaskID = sTaskID
                    frmTaskExecuteApp.Mode = gconListItems.gEdit
                    frmTaskExecuteApp.Postoffice = msPostoffice
                    frmTaskExecuteApp.Mailbox = msMailbox
                    frmTaskExecuteApp.Host = msHost

                    ' add the details into the form
                    frmTaskExecuteApp.EditTask()
                Case ("ADD_HEADER")
                    ' A mark-as-spam action has task type ADD_HEADER and is told apart from a
                    ' plain header action only by this exact description text. If that text
                    ' differs in any way, the action opens in the header editor instead.
                    If NetAction.Description = "Mark message as spam." Then
                        frmTaskSpamAction = New frmTaskMarkasSpam
                        frmTaskSpamAction.ActionID = sFilterID
                        frmTaskSpamAction.TaskID = sTaskID
                        frmTaskSpamAction.Mode = gconListItems.gEdit
                        frmTaskSpamAction.Postoffice = msPostoffice
                        frmTaskSpamAction.Mailbox = msMailbox
                        frmTaskSpamAction.Host = msHost

                        ' add the details into the form
                        frmTaskSpamAction.EditTask()
                    Else
                        frmTaskAddHeader = New frmTaskAddHeader
                        frmTaskAddHeader.ActionID = sFilterID
                        frmTaskAddHeader.TaskID = sTaskID
                        frmTaskAddHeader.Mode = gconListItems.gEdit
                        frmTaskAddHeader.Postoffice = msPostoffice
                        frmTaskAddHeader.Mailbox = msMailbox
                        frmTaskAddHeader.Host = msHost

                        ' add the details into the form
                        frmTaskAddHeader.EditTask()
                    End If
                Case ("ADD_SUBJECT_PREFIX")
                    frmAddPrefix = New frmTaskAddPrefix
                    frmAddPrefix.ActionID = sFilterID
                    frmAddPrefix.TaskID = sTaskID
                    frmAddPrefix.Mode = gconListItems.gEdit
                    frmAddPrefix.Postoffice = msPostoffice
                    frmAddPrefix.Mailbox = msMailbox
                    frmAddPrefix.Host = msHost

                    ' add the details into the form
                    frmAddPrefix.EditTask()
                Case ("STOP_PROCESSING")
                    frmStopProcessing = New frmTaskGeneric
                    frmStopProcessing.TaskType = "STOP_PROCESSING"
                    frmStopProcessing.Description = "Stop processing filters"
                    frmStopProcessing.lblDescription.Text = "This task stops processing any more filters for the message"
                    frmStopProcessing.ActionID = sFilterID
                    frmStopProcessing.TaskID = sTaskID
                    frmStopProcessing.Mode = gconListItems.gEdit
                    frmStopProcessing.Postoffice = msPostoffice
                    frmStopProcessing.Mailbox = msMailbox
                    frmStopProcessing.Host = msHost

                    ' add the details into the form
                    frmStopProcessing.EditTask()
                ' A task with an empty type opens no editor.
                Case ""
            End Select
        End If
    End Sub
	
	''' <summary>
	''' All setup is done in EditFilter before ShowDialog, so this handler needs no code.
	''' </summary>
	Private Sub frmManage_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
	End Sub
	
	''' <summary>
	''' The move and delete buttons follow the selection so that an edge move or a delete with
	''' nothing selected cannot start.
	''' </summary>
	Private Sub lvwActions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwActions.SelectedIndexChanged
		SetListControls()
	End Sub
	
    ' ***********************************************
    ' * Description: Edit the action under the mouse
    ' ***********************************************
    Private Sub lvwActions_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwActions.MouseDoubleClick
		Dim oListItem As System.Windows.Forms.ListViewItem
		Dim lSelectedIndex As Integer
		
		' The row under the mouse is used, not the current selection, so double-clicking empty
		' space does nothing.
		oListItem = lvwActions.GetItemAt(e.X, e.Y)

        If Not oListItem Is Nothing Then
            ' The index is kept before the reload, because LoadTasks clears the list and rebuilds
            ' every row.
            lSelectedIndex = oListItem.Index
            EditTask(oListItem.Tag)
            LoadTasks((msFilterID), lvwActions, 0)

            ' This reselects the same position after the reload so that the buttons and selection
            ' match what the user last edited.
            lvwActions.SelectedIndices.Add(lSelectedIndex)
            SetListControls()
        End If
	End Sub
	
	'******************************************************
	'*** Input: Action ID This reflects upon the CriteriaID as these should be the same
	'***        criteria that the task is being added to
	'*** Output:
	'*** Description:
	'******************************************************
    Private Sub lvwActions_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwActions.ItemChecked
        ' Only do this if this is not the result of a load or refresh
		If bLoadingActions Then
			' Loads and moves set Checked in code; this exit keeps those changes from being saved
			' as user edits.
			Exit Sub
		End If

		Dim oListItem As System.Windows.Forms.ListViewItem
		Dim sTaskID As String
		Dim lStatus As Integer

        Try
            ' Every field passed to EditTask except the status comes from GetTask, so toggling the
            ' box changes only the enabled state. For example, a ticked row stores status 1 and an
            ' unticked one stores 0.
            oListItem = e.Item

            sTaskID = ""

            ' get the criteria ID
            GetKeyItem(oListItem.Tag, "CRITERIA", ActionID)
            ' The CRITERIA part of the tag goes into the form-level ActionID, not a local
            ' variable. Later adds from cmdAdd_Click then use that value.
            GetKeyItem(oListItem.Tag, "TASK", sTaskID)

            Dim NetAction As Task = New Task()
            With NetAction
                .Host = msHost
                .SetHost()
                .ActionID = ActionID
                .TaskID = sTaskID
                .Status = -1
                .Description = ""
                .Values = ""
                .TaskType = ""
                .Postoffice = msPostoffice
                .Mailbox = msMailbox
            End With

            ' now retrieve the task
            If NetAction.GetTask = 1 Then
                lStatus = IIf(oListItem.Checked, 1, 0)

                ' now update the status
                If NetAction.EditTask(NetAction.TaskID, lStatus, "", NetAction.TaskType, NetAction.Description, NetAction.Values) <> 1 Then
                    ' A return of 1 from EditTask means success. On failure the checkbox stays as
                    ' the user left it, even though the stored status did not change.
                    MessageBox.Show("Unable to update action", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' This keeps the cached task in step with the saved status. It relies on the
                    ' row index equalling the task's position in _TaskArray.
                    _TaskArray(oListItem.Index).Status = lStatus
                End If
            Else
                MessageBox.Show("Unable to get action", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            NetAction = Nothing
        Catch ex As Exception
            MessageBox.Show("Error saving action: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	'******************************************************
	'*** Input: The criteria item under the mouse
	'*** Output:
	'*** Description: Edit the rule of the criteria item
	'******************************************************
    Private Sub lvwCriteria_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwCriteria.MouseDoubleClick
        Dim oListItem As System.Windows.Forms.ListViewItem

        oListItem = lvwCriteria.GetItemAt(e.X, e.Y)
        If Not oListItem Is Nothing Then
            ' Only rows whose tag has the CRITERIA-...-RULE-... form open an editor; double-clicks
            ' on other rows are ignored.
            If System.Text.RegularExpressions.Regex.IsMatch(oListItem.Tag, "CRITERIA-.*-RULE-.*") Then
                EditRule(oListItem.Tag)
            End If
        End If
    End Sub


    ' subroutine to retrieve the object selected by the user and pass it back to its object
    Private Function EditRule(ByRef ItemKey As String) As Boolean
        ' retrieve the Key of this item
        Dim lReturn As Short = Nothing

        ' Both IDs start empty, so a tag missing either part ends up in the Case Else message.
        Dim sRuleID = String.Empty
        Dim sCriteriaID = String.Empty

        GetKeyItem(ItemKey, "RULE", sRuleID)
        GetKeyItem(ItemKey, "CRITERIA", sCriteriaID)

        ' Check for the actions that a re attached to this rule
        ' Phase I make them generic
        Dim frmRuleAction As frmCriteriaWordList
        Dim frmRuleSubjectFrom As frmCriteriaWordList
        Dim frmRuleImportance As frmCriteriaImportance
        Dim frmRuleSubject As frmCriteriaWordList
        Dim frmRuleSizeLimit As frmCriteriaSizeLimit
        Dim frmRuleAttachment As frmCriteriaAttachment
        Dim frmRuleItemAction As frmCriteriaItem
        Dim frmRuleClassAction As frmCriteriaItem
        Dim frmTaskBody As frmCriteriaWordList
        Dim frmRuleSpamProbability As frmCriteriaSpamProbability
        Dim frmRuleUsingSPF As frmCriteriaSPFMatch
        Dim frmContainsVirus As frmCriteriaContainsVirus
        Dim frmAllMessages As frmCriteriaAllMessages
        Dim frmSenderAuthenticated As frmCriteriaSenderAuthenticated
        Dim frmIPAddress As frmCriteriaIPMatch
        Dim frmTaskForPOAction As frmCriteriaForPostoffice
        Dim frmTaskFromGatewayAction As frmCriteriaFromConnector
        Dim frmTaskHasAttachmentNameAction As frmCriteriaItem
        Dim frmTaskHasAttachmentWordAction As frmCriteriaWordList
        Dim frmIsMultiPartAction As frmCriteriaItem
        Dim frmDKIMVerifyCriteria As frmCriteriaDKIMMatch
        Dim frmLargeFileLink As frmCriteriaItem
        Dim frmDmarcCriteria As frmCriteriaGenericMatch
        Dim frmBlackList As frmCriteriaGenericMatch

        ' Get all the rules (actions) for this criteria
        ' ==============================================
        '  Phase I make these generic. In the future distintinc providers will
        '  need to add new forms.

        Select Case sRuleID
            ' Rule IDs are compared as strings, and each ID from "1" to "27" picks its editor. Any
            ' other value, including an empty one, shows the no-options message and leaves lReturn
            ' at 0.
            Case "1", "2"
                ' This entails from, recipients, subject... ie everything but
                ' the word choice (which uses the Contains As List functioN)
                frmRuleSubjectFrom = New frmCriteriaWordList
                frmRuleSubjectFrom.CriteriaID = sCriteriaID
                frmRuleSubjectFrom.RuleID = sRuleID
                frmRuleSubjectFrom.Mailbox = msMailbox
                frmRuleSubjectFrom.Postoffice = msPostoffice
                frmRuleSubjectFrom.Host = msHost
                frmRuleSubjectFrom.Status = -1
                lReturn = frmRuleSubjectFrom.SetCriteria
            Case "3", "4", "5"
                frmRuleAction = New frmCriteriaWordList
                frmRuleAction.CriteriaID = sCriteriaID
                frmRuleAction.RuleID = sRuleID
                frmRuleAction.Mailbox = msMailbox
                frmRuleAction.Postoffice = msPostoffice
                frmRuleAction.Host = msHost
                frmRuleAction.Status = -1
                lReturn = frmRuleAction.SetCriteria
            Case "6"
                ' This is the importance criteria
                frmRuleImportance = New frmCriteriaImportance
                frmRuleImportance.Host = msHost
                lReturn = frmRuleImportance.SetImportance(sCriteriaID, sRuleID, msPostoffice, msMailbox)
            Case "7"
                frmRuleSubject = New frmCriteriaWordList
                frmRuleSubject.CriteriaID = sCriteriaID
                frmRuleSubject.RuleID = sRuleID
                frmRuleSubject.Mailbox = msMailbox
                frmRuleSubject.Postoffice = msPostoffice
                frmRuleSubject.Host = msHost
                frmRuleSubject.Status = -1
                lReturn = frmRuleSubject.SetCriteria
            Case "8"
                frmRuleSizeLimit = New frmCriteriaSizeLimit
                frmRuleSizeLimit.CriteriaID = sCriteriaID
                frmRuleSizeLimit.RuleID = sRuleID
                frmRuleSizeLimit.Mailbox = msMailbox
                frmRuleSizeLimit.Postoffice = msPostoffice
                frmRuleSizeLimit.Host = msHost
                frmRuleSizeLimit.Status = -1
                lReturn = frmRuleSizeLimit.SetCriteria
            Case "9"
                frmRuleAttachment = New frmCriteriaAttachment
                frmRuleAttachment.CriteriaID = sCriteriaID
                frmRuleAttachment.RuleID = sRuleID
                frmRuleAttachment.Mailbox = msMailbox
                frmRuleAttachment.Postoffice = msPostoffice
                frmRuleAttachment.Host = msHost
                frmRuleAttachment.Status = -1
                lReturn = frmRuleAttachment.SetCriteria
            Case "10"
                frmRuleItemAction = New frmCriteriaItem
                frmRuleItemAction.CriteriaID = sCriteriaID
                frmRuleItemAction.RuleID = sRuleID
                frmRuleItemAction.Mailbox = msMailbox
                frmRuleItemAction.Postoffice = msPostoffice
                frmRuleItemAction.Host = msHost
                frmRuleItemAction.Status = -1

                lReturn = frmRuleItemAction.SetCriteria
            Case "11"
                frmRuleClassAction = New frmCriteriaItem
                frmRuleClassAction.CriteriaID = sCriteriaID
                frmRuleClassAction.RuleID = sRuleID
                frmRuleClassAction.Mailbox = msMailbox
                frmRuleClassAction.Postoffice = msPostoffice
                frmRuleClassAction.Host = msHost
                frmRuleClassAction.Status = -1

                lReturn = frmRuleClassAction.SetCriteria
            Case "12"
                frmTaskBody = New frmCriteriaWordList
                frmTaskBody.CriteriaID = sCriteriaID
                frmTaskBody.RuleID = sRuleID
                frmTaskBody.Mailbox = msMailbox
                frmTaskBody.Postoffice = msPostoffice
                frmTaskBody.Host = msHost
                frmTaskBody.Status = -1
                lReturn = frmTaskBody.SetCriteria
            Case "13"
                frmRuleSpamProbability = New frmCriteriaSpamProbability
                frmRuleSpamProbability.CriteriaID = sCriteriaID
                frmRuleSpamProbability.RuleID = sRuleID
                frmRuleSpamProbability.Mailbox = msMailbox
                frmRuleSpamProbability.Postoffice = msPostoffice
                frmRuleSpamProbability.Host = msHost
                frmRuleSpamProbability.Status = -1

                lReturn = frmRuleSpamProbability.SetCriteria
            Case "14"
                frmRuleUsingSPF = New frmCriteriaSPFMatch
                frmRuleUsingSPF.CriteriaID = sCriteriaID
                frmRuleUsingSPF.RuleID = sRuleID
                frmRuleUsingSPF.Mailbox = msMailbox
                frmRuleUsingSPF.Postoffice = msPostoffice
                frmRuleUsingSPF.Host = msHost
                frmRuleUsingSPF.Status = -1
                frmRuleUsingSPF.Values = ""
                frmRuleUsingSPF.CriteriaType = ""
                frmRuleUsingSPF.Description = ""
                frmRuleUsingSPF.Frequency = -1

                lReturn = frmRuleUsingSPF.SetCriteria
            Case "15"
                frmContainsVirus = New frmCriteriaContainsVirus
                frmContainsVirus.CriteriaID = sCriteriaID
                frmContainsVirus.RuleID = sRuleID
                frmContainsVirus.Mailbox = msMailbox
                frmContainsVirus.Postoffice = msPostoffice
                frmContainsVirus.Host = msHost
                frmContainsVirus.Status = -1

                lReturn = frmContainsVirus.SetCriteria
            Case "16"
                frmAllMessages = New frmCriteriaAllMessages
                frmAllMessages.CriteriaID = sCriteriaID
                frmAllMessages.RuleID = sRuleID
                frmAllMessages.Mailbox = msMailbox
                frmAllMessages.Postoffice = msPostoffice
                frmAllMessages.Host = msHost
                frmAllMessages.Status = -1

                lReturn = frmAllMessages.SetCriteria
            Case "17"
                frmSenderAuthenticated = New frmCriteriaSenderAuthenticated
                frmSenderAuthenticated.CriteriaID = sCriteriaID
                frmSenderAuthenticated.RuleID = sRuleID
                frmSenderAuthenticated.Mailbox = msMailbox
                frmSenderAuthenticated.Postoffice = msPostoffice
                frmSenderAuthenticated.Host = msHost
                frmSenderAuthenticated.Status = -1

                lReturn = frmSenderAuthenticated.SetCriteria
            Case "18"
                frmIPAddress = New frmCriteriaIPMatch
                frmIPAddress.CriteriaID = sCriteriaID
                frmIPAddress.RuleID = sRuleID
                frmIPAddress.Mailbox = msMailbox
                frmIPAddress.Postoffice = msPostoffice
                frmIPAddress.Host = msHost
                frmIPAddress.Status = -1
                frmIPAddress.Values = ""
                lReturn = frmIPAddress.SetCriteria
            Case "19"
                frmTaskForPOAction = New frmCriteriaForPostoffice
                frmTaskForPOAction.CriteriaID = sCriteriaID
                frmTaskForPOAction.RuleID = sRuleID
                frmTaskForPOAction.Mailbox = msMailbox
                frmTaskForPOAction.Postoffice = msPostoffice
                frmTaskForPOAction.Host = msHost
                frmTaskForPOAction.Status = -1
                frmTaskForPOAction.Values = ""
                lReturn = frmTaskForPOAction.SetCriteria
            Case "20"
                frmTaskFromGatewayAction = New frmCriteriaFromConnector
                frmTaskFromGatewayAction.CriteriaID = sCriteriaID
                frmTaskFromGatewayAction.RuleID = sRuleID
                frmTaskFromGatewayAction.Mailbox = msMailbox
                frmTaskFromGatewayAction.Postoffice = msPostoffice
                frmTaskFromGatewayAction.Host = msHost
                frmTaskFromGatewayAction.Status = -1

                lReturn = frmTaskFromGatewayAction.SetCriteria
            Case "21"
                frmTaskHasAttachmentNameAction = New frmCriteriaItem
                frmTaskHasAttachmentNameAction.CriteriaID = sCriteriaID
                frmTaskHasAttachmentNameAction.RuleID = sRuleID
                frmTaskHasAttachmentNameAction.Mailbox = msMailbox
                frmTaskHasAttachmentNameAction.Postoffice = msPostoffice
                frmTaskHasAttachmentNameAction.Host = msHost
                frmTaskHasAttachmentNameAction.Status = -1

                lReturn = frmTaskHasAttachmentNameAction.SetCriteria
            Case "22"
                frmTaskHasAttachmentWordAction = New frmCriteriaWordList
                frmTaskHasAttachmentWordAction.CriteriaID = sCriteriaID
                frmTaskHasAttachmentWordAction.RuleID = sRuleID
                frmTaskHasAttachmentWordAction.Mailbox = msMailbox
                frmTaskHasAttachmentWordAction.Postoffice = msPostoffice
                frmTaskHasAttachmentWordAction.Host = msHost
                frmTaskHasAttachmentWordAction.Status = -1

                lReturn = frmTaskHasAttachmentWordAction.SetCriteria
            Case "23"
                frmIsMultiPartAction = New frmCriteriaItem
                frmIsMultiPartAction.CriteriaID = sCriteriaID
                frmIsMultiPartAction.RuleID = sRuleID
                frmIsMultiPartAction.Mailbox = msMailbox
                frmIsMultiPartAction.Postoffice = msPostoffice
                frmIsMultiPartAction.Host = msHost
                frmIsMultiPartAction.Status = -1

                lReturn = frmIsMultiPartAction.SetCriteria
            Case "24"
                frmDKIMVerifyCriteria = New frmCriteriaDKIMMatch
                frmDKIMVerifyCriteria.CriteriaID = sCriteriaID
                frmDKIMVerifyCriteria.RuleID = sRuleID
                frmDKIMVerifyCriteria.Mailbox = msMailbox
                frmDKIMVerifyCriteria.Postoffice = msPostoffice
                frmDKIMVerifyCriteria.Host = msHost
                frmDKIMVerifyCriteria.Status = -1
                frmDKIMVerifyCriteria.Values = ""
                frmDKIMVerifyCriteria.CriteriaType = ""
                frmDKIMVerifyCriteria.Description = ""
                frmDKIMVerifyCriteria.Frequency = -1
                lReturn = frmDKIMVerifyCriteria.SetCriteria
            Case "25"
                frmLargeFileLink = New frmCriteriaItem
                frmLargeFileLink.CriteriaID = sCriteriaID
                frmLargeFileLink.RuleID = sRuleID
                frmLargeFileLink.Mailbox = msMailbox
                frmLargeFileLink.Postoffice = msPostoffice
                frmLargeFileLink.Host = msHost
                frmLargeFileLink.Status = -1

                lReturn = frmLargeFileLink.SetCriteria
            Case "26"
                frmDmarcCriteria = New frmCriteriaGenericMatch
                frmDmarcCriteria.CriteriaID = sCriteriaID
                frmDmarcCriteria.RuleID = sRuleID
                frmDmarcCriteria.Mailbox = msMailbox
                frmDmarcCriteria.Postoffice = msPostoffice
                frmDmarcCriteria.Host = msHost
                frmDmarcCriteria.Status = -1
                lReturn = frmDmarcCriteria.SetCriteria
            Case "27"
                frmBlackList = New frmCriteriaGenericMatch
                frmBlackList.CriteriaID = sCriteriaID
                frmBlackList.RuleID = sRuleID
                frmBlackList.Mailbox = msMailbox
                frmBlackList.Postoffice = msPostoffice
                frmBlackList.Host = msHost
                frmBlackList.Status = -1
                lReturn = frmBlackList.SetCriteria
            Case Else
                MessageBox.Show("This criteria has no editable options.", "Warning", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End Select

        If lvwCriteria.SelectedItems.Count > 0 Then
            Dim item As System.Windows.Forms.ListViewItem = lvwCriteria.SelectedItems(0)
            ' The result goes to the first selected row, not to the row named by ItemKey, so the
            ' two must be the same row. A result of 1 shows Enabled, 2 shows Disabled, and 0 (also
            ' the result when no editor opened) leaves the text as it was.
            Select Case lReturn
                Case 0
                Case 1
                    item.Text = "Enabled"
                Case 2
                    item.Text = "Disabled"
            End Select

        End If
        ' This always returns True, whatever the editor returned.
        Return True
    End Function

	
	'******************************************************
	'*** Input: The identifier of the item that is to be deleted
	'*** Output:
	'*** Description: Delete the right item from the action list
	'******************************************************
    Private Sub DeleteTask(ByRef ItemKey As String)
        Dim sFilterID As String
        Dim sTaskID As String

        sFilterID = String.Empty
        sTaskID = String.Empty

        GetKeyItem(ItemKey, "CRITERIA", sFilterID)
        GetKeyItem(ItemKey, "TASK", sTaskID)

        ' A return of 1 means the task was deleted; any other value leaves it in place and shows
        ' the error.
        If Filter.DeleteTask(sFilterID, sTaskID, msPostoffice, msMailbox, "") <> 1 Then
            MessageBox.Show("Could not delete action.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
	
	''' <summary>
	''' This rebuilds the action rows from the store. The flag keeps those rebuilds from being saved
	''' back.
	''' </summary>
	Public Sub LoadTasks(ByVal ActionID As String, ByRef lvMenuControl As System.Windows.Forms.ListView, ByRef SelectedTask As Integer)
		Dim oListItem As System.Windows.Forms.ListViewItem
		Dim sTaskName As String

        ' This suppresses ItemChecked while rows are rebuilt; setting Checked on each new row
        ' would otherwise save every status again.
        bLoadingActions = True
        lvMenuControl.Items.Clear()

        Try
            ' This refills _TaskArray from the store, so the cached list always matches the rows
            ' built below.
            Task.LoadTaskArray(_TaskArray, msFilterID, msPostoffice, msMailbox, msHost)


            ' Each row's tag is written as "CRITERIA-" & ActionID & "-TASK-" & TaskID, e.g.
            ' ActionID "CRT42" and TaskID "3" give "CRITERIA-CRT42-TASK-3". EditTask, DeleteTask
            ' and ItemChecked parse it back with GetKeyItem, so the format must not change.
            For Each NetAction As Task In _TaskArray
                ' Load the Task name
                sTaskName = ""
                ' retrieve name of the item

                Select Case NetAction.TaskType
                    Case ("NOTIFY_SENDER")
                        sTaskName = "Notify Sender"
                    Case ("NOTIFY_RECIPIENTS")
                        sTaskName = "Notify Recipient"
                    Case ("NOTIFY_ADDRESS")
                        sTaskName = "Notify Address"
                    Case Else
                        ' All types other than the three notify types display their stored
                        ' description as the row text.
                        sTaskName = NetAction.Description
                End Select
                ' add the item to the list box
                oListItem = lvMenuControl.Items.Add(sTaskName)
                ' set the Key to be the criteria ID
                oListItem.Tag = "CRITERIA-" & NetAction.ActionID & "-TASK-" & NetAction.TaskID
                ' set the checked status of the item
                oListItem.Checked = (NetAction.Status = 1)

            Next

        Catch ex As Exception
            MessageBox.Show("Failed to load actions for filter: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The item to select as default in the listbox
        Try
            ' Only indexes above 0 are selected here. Every caller passes 0, so after a reload
            ' nothing is selected. An out-of-range index is ignored by the empty Catch.
            If SelectedTask > 0 Then
                lvMenuControl.Items(SelectedTask).Selected = True
            End If
        Catch ex As Exception
            ' pass
        End Try

        ' An empty list disables the delete and move buttons. Otherwise they keep their state
        ' until SetListControls runs on the next selection change.
        If lvwActions.Items.Count = 0 Then
            cmdDelete.Enabled = False
            cmdUp.Enabled = False
            cmdDown.Enabled = False
        End If
        bLoadingActions = False

    End Sub

    Public Sub SetListControls()
        ' the status of the Add/delete and display buttons
        cmdDelete.Enabled = False
        cmdUp.Enabled = False
        cmdDown.Enabled = False

        ' All three buttons start disabled and are enabled only while a row is selected.
        If (lvwActions.SelectedIndices.Count > 0) Then
            Dim lSelectedIndex As Integer
            Dim lTotal As Integer

            cmdDelete.Enabled = True
            lSelectedIndex = lvwActions.SelectedIndices.Item(0)
            lTotal = lvwActions.Items.Count
            ' Up is enabled only when a row above exists, and Down only when a row below exists.
            ' For example, with 4 rows and row 3 selected, Up is on and Down is off.
            cmdUp.Enabled = IIf(lSelectedIndex > 0, True, False)
            cmdDown.Enabled = IIf(lSelectedIndex < (lTotal - 1), True, False)
        End If

    End Sub


	' subroutine to load into a list box the rules
	Public Sub lvLoadCriteria(ByVal CriteriaID As String, ByRef lvMenuControl As System.Windows.Forms.ListView, ByRef SelectedRule As Integer)
		Dim ctrItem As System.Windows.Forms.ListViewItem
		' Get all of the items from the database with
		' the specified criteria ruleID
        Try
            ' The table is expected to have the columns Status, Tag and Description. The status
            ' text becomes the first column and the tag carries the CRITERIA-...-RULE-... key.
            Dim dt As System.Data.DataTable = Criteria.LoadCriteria(CriteriaID, msPostoffice, msMailbox, msHost)

            ' Rows are appended without clearing the list first, so this runs only once for each
            ' dialog.
            For Each row In dt.Rows
                ctrItem = lvMenuControl.Items.Add(row("Status"))

                ctrItem.Tag = row("Tag")
                ctrItem.SubItems.Add(row("Description"))
            Next
        Catch ex As Exception
            MessageBox.Show("Failed to load the criteria for filter: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        If SelectedRule > 0 Then
            If SelectedRule <= lvMenuControl.Items.Count Then
                lvMenuControl.Items(SelectedRule).Selected = True
            End If
        End If
    End Sub

    Private Sub lvwCriteria_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwCriteria.ItemChecked
        Dim oListItem As System.Windows.Forms.ListViewItem
        Dim sCriteriaID As String
        Dim sRuleID As String

        Try
            oListItem = e.Item

            ' Rows without a CRITERIA-...-RULE-... tag have no stored criteria to update, so the
            ' handler ignores them.
            If Not System.Text.RegularExpressions.Regex.IsMatch(oListItem.Tag, "CRITERIA-.*-RULE-.*") Then
                Exit Sub
            End If

            sRuleID = String.Empty
            sCriteriaID = String.Empty
            GetKeyItem(oListItem.Tag, "RULE", sRuleID)
            GetKeyItem(oListItem.Tag, "CRITERIA", sCriteriaID)

            ' The blank and -1 fields are placeholders that GetCriteria is expected to fill from
            ' the store.
            Dim Criteria As Criteria = New Criteria()
            With Criteria
                .Host = msHost
                .SetHost()
                .CriteriaID = sCriteriaID
                .RuleID = sRuleID
                .Status = -1
                .Frequency = -1
                .Description = ""
                .CriteriaType = ""
                .Values = ""
                .Mailbox = msMailbox
                .Postoffice = msPostoffice
            End With

            ' now retrieve the criteria
            Criteria.GetCriteria()

            ' GetCriteria has filled the type, description, values and frequency, so only the
            ' status changes: 1 when ticked and 0 when not. A failure leaves the box as ticked,
            ' with a message.
            If Criteria.EditCriteria(Criteria.RuleID, IIf(oListItem.Checked, 1, 0), "", Criteria.CriteriaType, Criteria.Description, Criteria.Values, Criteria.Frequency) <> 1 Then
                MessageBox.Show("Unable to update Criteria", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("Error saving criteria: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Only the radio that becomes checked acts; the one being unchecked exits without doing
    ''' anything.
    ''' </summary>
    Private Sub optAdvancedScripting_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optAdvancedScripting.CheckedChanged
        If optAdvancedScripting.Checked = True Then
            ' disable the other radio button
            DisableStandardCriteria()
        End If
    End Sub

    Private Sub optStandardCriteria_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optStandardCriteria.CheckedChanged
        If optStandardCriteria.Checked = True Then
            ' disable the other radio button
            DisableAvancedScripting()
        End If
    End Sub

    Private Sub DisableAvancedScripting()
        ' The same single re-entry as in DisableStandardCriteria happens here through
        ' optStandardCriteria_CheckedChanged.
        optStandardCriteria.Checked = True
        optAdvancedScripting.Checked = False
        cmdAdvancedScripting.Enabled = False
        lvwCriteria.Enabled = True
    End Sub

    Private Sub DisableStandardCriteria()
        ' Setting Checked here raises CheckedChanged, which calls this method once more. In that
        ' nested call the value is already set, so the recursion stops after one level.
        optAdvancedScripting.Checked = True
        optStandardCriteria.Checked = False
        cmdAdvancedScripting.Enabled = True
        lvwCriteria.Enabled = False
    End Sub

    ''' <summary>
    ''' The sort order alternates between descending and ascending, starting with descending on the
    ''' first click. Sort() uses whatever comparer was set before, and assigning the new
    ''' ListViewItemComparer then sorts again by the clicked column.
    ''' </summary>
    Private Sub lvwCriteria_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwCriteria.ColumnClick
        ' Toggle the sort order of the listview. When the column is
        ' initially clicked, set the listview to sort in descending
        ' order. When the listview is clicked again, toggle the
        ' sort order.
        If lvwCriteria.Columns(e.Column).ListView.Sorting <> System.Windows.Forms.SortOrder.Descending Then
            lvwCriteria.Columns(e.Column).ListView.Sorting = SortOrder.Descending
        Else
            If lvwCriteria.Columns(e.Column).ListView.Sorting <> System.Windows.Forms.SortOrder.Ascending Then
                lvwCriteria.Columns(e.Column).ListView.Sorting = SortOrder.Ascending
            End If
        End If

        ' Call the sort method to manually sort.
        lvwCriteria.Sort()

        ' Set the ListViewItemSorter property to a new ListViewItemComparer 
        ' object. Setting this property immediately sorts the 
        ' ListView using the ListViewItemComparer object.
        lvwCriteria.ListViewItemSorter = New ListViewItemComparer(e.Column, lvwCriteria.Sorting)
    End Sub

End Class
