' Manages one copy-to-bad-mail task that has no user-editable values; the form shows only its
' enabled state. EditTask runs LoadData, which in edit and delete modes reads the stored task into
' the public Status and Values fields, and then shows the form modally. OK calls SaveData, which
' adds, edits or deletes according to Mode and then calls SetReload. SaveData reuses the loaded
' Values, so an edit changes only the status.
Option Strict Off
Option Explicit On
Friend Class frmTaskBadMail
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Written as the task type on add and on edit.
    ''' </summary>
    Const TaskType = "COPY_TO_BADMAIL"
    Const Description = "Copy Message to Bad Mail"
	
	Public ActionID As String
	Public TaskID As String
	Public Mode As Integer
	Public Values As String
    Public Status As Integer
    Public Postoffice As String
    Public Mailbox As String
    Public Host As String




	''' <summary>
	''' Sets the checkbox according to Mode. Mode 0 starts enabled, and modes 1 and 2 read the task
	''' by ActionID and TaskID. Any other Mode leaves the form untouched.
	''' </summary>
	Private Sub LoadData()
		
		Dim Item As Task
		Item = New Task
		Select Case Mode
			Case 0
				chkStatus.Checked = True
				
			Case 1
				With Item
                    .Host = Host
                    .SetHost()
					
					.ActionID = ActionID
					.Status = - 1
					.TaskID = TaskID
					.TaskType = ""
					.Values = ""
					.Description = ""
                    .Postoffice = Postoffice
                    .Mailbox = Mailbox
				End With
				If Item.GetTask = 1 Then 
					chkStatus.CheckState = Item.Status
					' Keeping Status and Values here lets SaveData send the stored values back
					' unchanged on edit.
					Status = Item.Status
					Values = Item.Values
				Else
					MsgBox("Task Not Found", MsgBoxStyle.Critical, "Error")
				End If
				
			Case 2
				With Item
                    .Host = Host
                    .SetHost()
					
					.ActionID = ActionID
					.Status = - 1
					.TaskID = TaskID
					.TaskType = ""
					.Values = ""
                    .Description = ""
                    .Postoffice = Postoffice
                    .Mailbox = Mailbox
				End With
				If Item.GetTask = 1 Then 
					chkStatus.CheckState = Item.Status
					Status = Item.Status
					Values = Item.Values
				Else
					MsgBox("Task Not Found", MsgBoxStyle.Critical, "Error")
				End If
				' The checkbox is locked whether or not the task was found, since a delete uses
				' only the IDs.
				chkStatus.Enabled = False
                Me.Text = "Delete " & Me.Text
		End Select
		
	End Sub
	
	Private Sub SaveData()
		Dim Item As Task
        Item = New Task
        Select Case Mode
            Case 0
                With Item
                    .Host = Host
                    .SetHost()

                    .ActionID = ActionID
                    .TaskID = GetGUID()
                    .Status = chkStatus.CheckState
                    .Description = Description
                    ' No control supplies values, so a new task stores whatever the caller put in
                    ' Values beforehand.
                    .Values = Values
                    .TaskType = TaskType
                    .Postoffice = Postoffice
                    .Mailbox = Mailbox
                End With
                Dim Result As Integer
                Result = Item.AddTask()
                If Result <> 1 Then
                    MsgBox("Unable to Add Task", MsgBoxStyle.Critical, "Error")
                End If

            Case 1
                With Item
                    .Host = Host
                    .SetHost()

                    .ActionID = ActionID
                    .TaskID = TaskID
                    .Status = -1
                    .Description = ""
                    .TaskType = ""
                    .Values = ""
                End With

                Status = chkStatus.CheckState
                Item.Postoffice = Postoffice
                Item.Mailbox = Mailbox

                Dim Result As Integer

                ' Values is what LoadData read, so only the status, type and description can
                ' change; type and description are fixed constants.
                Result = Item.EditTask(TaskID, Status, ActionID, TaskType, Description, Values)
                If Result <> 1 Then
                    MsgBox("Unable to Add Task", MsgBoxStyle.Critical, "Error")
                End If
            Case 2
                If Filter.DeleteTask(ActionID, TaskID, Postoffice, Mailbox, Host) <> 1 Then
                    MsgBox("Unable to Delete Task", MsgBoxStyle.Critical, "Error")
                End If
        End Select
        ' Called for every mode, including when the call failed or Mode is outside 0 to 2.
        SetReload()
	End Sub

    ''' <summary>
    ''' There is no validation because the only input is the checkbox.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        SaveData()
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Sub EditTask()
        LoadData()
        Me.ShowDialog()
    End Sub
End Class
