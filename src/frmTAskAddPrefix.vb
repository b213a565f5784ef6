' Edits one subject-prefix task through a modal dialog. EditTask fills the controls from the
' public fields through LoadData and then shows the form. The OK handler checks the prefix and
' then calls SaveData. LoadData and SaveData both branch on Mode and build a Task object from
' Host, ActionID, Postoffice and Mailbox, calling SetHost before any task call. The checkbox
' decides whether the prefix box can be edited, and SaveData always ends with SetReload.
Option Strict Off
Option Explicit On
''' <summary>
''' Dialog for one ADD_SUBJECT_PREFIX task. Mode 0 adds, Mode 1 edits, Mode 2 shows the task
''' read-only under a "Delete" title and deletes it on OK. Callers set the public fields before calling EditTask.
''' </summary>
Friend Class frmTaskAddPrefix
	Inherits System.Windows.Forms.Form
	
	
	Public ActionID As String
	Public TaskID As String
	Public Mode As Integer
	Public Values As String
    Public Status As Integer
    Public Postoffice As String
    Public Mailbox As String
    Public Host As String

    ''' <summary>
    ''' Stored as the task type on add and passed to EditTask on edit, so an edited task gets this
    ''' type.
    ''' </summary>
    Const TaskType = "ADD_SUBJECT_PREFIX"
    Const Description = "Add a prefix to the subject of the message"
	
	Private Sub chkStatus_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStatus.CheckStateChanged
	    ' Only an enabled task lets the prefix be typed; when disabled, the box keeps its text but
	    ' it cannot be changed.
	    txtPrefix.Enabled = chkStatus.Checked
	End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' A prefix made only of spaces counts as empty here, but SaveData stores the untrimmed
        ' text. The check is skipped when the task is disabled, so a disabled task can be saved
        ' with no prefix.
        If chkStatus.Checked AndAlso String.IsNullOrEmpty(txtPrefix.Text.Trim) Then

            MsgBox("You need to enter a subject prefix.", MsgBoxStyle.Exclamation, "Warning")
            txtPrefix.Focus()
            Exit Sub
        End If
        SaveData()
        Me.Close()
    End Sub

    Public Sub EditTask()
        LoadData()
        Me.ShowDialog()
    End Sub

    Private Sub LoadData()
        Dim Item As Task
        Item = New Task
        Select Case Mode
            Case 0
                chkStatus.Checked = True
                ' The handler is called directly because setting Checked raises CheckStateChanged
                ' only when the value actually changes, so the prefix box might not follow the
                ' checkbox otherwise.
                Call chkStatus_CheckStateChanged(chkStatus, New System.EventArgs())
            Case Else
                With Item
                    .Host = Host
                    .SetHost()

                    .ActionID = ActionID
                    ' Status, TaskType, Values and Description are blanked before GetTask. Status
                    ' and Values are then read back from Item, and a result of 1 is taken to mean
                    ' they were filled.
                    .Status = -1
                    .TaskID = TaskID
                    .TaskType = ""
                    .Values = ""
                    .Description = ""
                    .Postoffice = Postoffice
                    .Mailbox = Mailbox
                End With
                If Item.GetTask = 1 Then
                    ' With Option Strict Off, the integer status converts to CheckState: 1 gives
                    ' Checked and 0 gives Unchecked.
                    chkStatus.CheckState = Item.Status
                    Call chkStatus_CheckStateChanged(chkStatus, New System.EventArgs())
                    ' The prefix is item 1 of Values split on "|". On add and edit, the whole box
                    ' text is written back as Values.
                    txtPrefix.Text = GetListItem(Item.Values, "|", 1)
                Else
                    MsgBox("Task Not Found", MsgBoxStyle.Critical, "Error")
                End If
                ' Mode 2 reaches this point through Case Else, so a delete shows the same loaded
                ' data, with the checkbox locked and the title prefixed.
                If Mode = 2 Then
                    chkStatus.Enabled = False
                    Me.Text = "Delete " & Me.Text
                End If
        End Select
    End Sub

    Private Sub SaveData()
        Dim Item As Task
        Item = New Task
        Dim result As Integer
        Select Case Mode
            Case 0
                With Item
                    .Host = Host
                    .SetHost()

                    .ActionID = ActionID
                    ' A new GUID identifies the added task, so the TaskID field is ignored when
                    ' adding.
                    .TaskID = GetGUID()
                    .Status = chkStatus.CheckState
                    .Description = Description
                    .Values = txtPrefix.Text
                    .TaskType = TaskType
                    .Postoffice = Postoffice
                    .Mailbox = Mailbox
                End With
                result = Item.AddTask()
                If result <> 1 Then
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
                ' The public Status field is updated to the chosen state, so a caller can read it
                ' after the dialog closes.
                Status = chkStatus.CheckState
                Item.Postoffice = Postoffice
                Item.Mailbox = Mailbox
                result = Item.EditTask(TaskID, Status, ActionID, TaskType, Description, txtPrefix.Text)
                If result <> 1 Then
                    MsgBox("Unable to add action", MsgBoxStyle.Critical, "Error")
                End If
            Case 2
                If Filter.DeleteTask(ActionID, TaskID, Postoffice, Mailbox, Host) <> 1 Then
                    MsgBox("Unable to Delete Task", MsgBoxStyle.Critical, "Error")
                End If
        End Select
        ' Runs for every mode, including after a failed add, edit or delete.
        SetReload()
    End Sub

End Class
