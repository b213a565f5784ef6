' Provides a dialog that adds, edits or deletes one forward-to-address task belonging to an
' action, with Mode choosing which. Callers set the public location and identity fields and Mode,
' then call EditTask, which loads any existing task and shows the form modally. OK checks the
' address when the task is enabled, and SaveData then writes through Task or Filter.DeleteTask
' before calling SetReload.
Option Strict Off
Option Explicit On

Friend Class frmForward
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Holds the checkbox state that is passed to EditTask when an existing task is saved.
	''' </summary>
	Public Status As Integer
	Public ActionID As String
	Public TaskID As String
	''' <summary>
	''' 0 creates a task, 1 edits the one named by TaskID, 2 deletes it; it must be set before
	''' EditTask.
	''' </summary>
	Public Mode As Integer
	Const Description As String = "Forward message to specified recipient."
	Const TaskType As String = "FORWARD_TO_ADDRESS"
	''' <summary>
	''' Receives the stored value exactly as loaded, with its [SMTP:...] wrapper.
	''' </summary>
	Public Values As String
	Public Postoffice As String
	Public Mailbox As String
	Public Host As String
	
	
	Private Sub LoadData()
		Dim tskTask As New Task
		
		' Add mode fetches nothing, so a new task starts enabled with an empty address.
		If Mode = 0 Then
			chkStatus.Checked = True
		Else
			With tskTask
				.Host = Host
				.SetHost()
				.ActionID = ActionID
				.Status = True
				.TaskID = TaskID
				.TaskType = ""
				.Values = ""
				.Description = ""
				.Postoffice = Postoffice
				.Mailbox = Mailbox
			End With 
			
			' A result of 1 means the task was found, and only then are Status and Values read
			' back from it.
			If tskTask.GetTask = 1 Then
				chkStatus.CheckState = tskTask.Status
				' The textbox shows StripAddress's form of the stored value, while Values keeps
				' the raw string.
				txtData.Text = StripAddress(tskTask.Values)
				Values = tskTask.Values
			Else
				MsgBox("Task Not Found", MsgBoxStyle.Critical, "Error")
			End If
			
			' Delete mode shows the loaded task read-only and prefixes the window caption.
			If Mode = 2 Then
				chkStatus.Enabled = False
				txtData.Enabled = False
                Me.Text = "Delete " & Me.Text
			End If
		End If
	End Sub
	
	Private Sub SaveData()
		Dim tskTask As New Task
		
		' Mode 2 deletes the task; SetReload runs in every mode.
		Select Case Mode
			Case 0
				With tskTask
					.Host = Host
					.SetHost()
					.ActionID = ActionID
					.TaskID = GetGUID
					.Status = chkStatus.CheckState
					.Description = "Forward message to specified recipient."
					.Values = "[SMTP:" & txtData.Text & "]"
					.TaskType = "FORWARD_TO_ADDRESS"
					.Postoffice = Postoffice
					.Mailbox = Mailbox
				End With 
				
				If tskTask.AddTask <> 1 Then
					MsgBox("Unable to Add Task", MsgBoxStyle.Critical, "Error")
				End If
			Case 1
				With tskTask
                    .Host = Host
					.SetHost()
					.ActionID = ActionID
					.TaskID = TaskID
					.Status = True
					.Description = ""
					.TaskType = ""
					.Values = ""
                    .Postoffice = Postoffice
                    .Mailbox = Mailbox
				End With 
				' The edit sends the current status and the rewrapped address as arguments; the
				' object's blank fields only carry host and location.
				Status = chkStatus.CheckState
				If tskTask.EditTask(TaskID, Status, ActionID, TaskType, Description, "[SMTP:" & txtData.Text & "]") <> 1 Then
					MsgBox("Unable to Add Task", MsgBoxStyle.Critical, "Error")
				End If
			Case 2
				If Filter.DeleteTask(ActionID, TaskID, Postoffice, Mailbox, Host) <> 1 Then
					MsgBox("Unable to Delete Task", MsgBoxStyle.Critical, "Error")
				End If
		End Select
		
		SetReload()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' The address is checked only for an enabled task, so a disabled one can be saved with any
		' text.
		If chkStatus.Checked Then
			If Not ValidEmail(txtData.Text) Then
				MsgBox("You need to enter a valid email address.", MsgBoxStyle.Exclamation, "Error")
				txtData.Focus()
				Exit Sub
			End If
		End If
		SaveData()
		
		Me.Close()
	End Sub
	
	''' <summary>
	''' Saves without closing the form.
	''' </summary>
	Private Sub CmdApply_Click()
		SaveData()
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Public Sub EditTask()
		LoadData()
		Me.ShowDialog()
	End Sub
End Class
