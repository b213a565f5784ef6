' A modal dialog that adds, edits or deletes a "DELETE" type task record, depending on the public
' Mode field. The caller sets the public fields and then calls EditTask. EditTask loads any
' existing task into the form and shows it as a dialog. OK passes the same fields to SaveData,
' which adds, edits or deletes the task and then calls SetReload. Cancel closes the form without
' saving.
Option Strict Off
Option Explicit On

Imports CylaTia.Administration

Friend Class frmTaskDeleteMessage
    Inherits System.Windows.Forms.Form

    'Parameters
    Const TaskType As String = "DELETE"
    Const Description As String = "Delete Message"
    Public ActionID As String
    Public TaskID As String
    ''' <summary>
    ''' Mode 0 creates a task, 1 edits the task named by TaskID, and 2 deletes it; both LoadData and
    ''' SaveData branch on it.
    ''' </summary>
    Public Mode As Integer
    Public Values As String
    Public Status As Integer
    Public Postoffice As String
    Public Mailbox As String
    Public Host As String

Private Sub LoadData()

Dim Task As New CylaTia.Administration.Task

Select Case Mode
Case 0
    chkStatus.Checked = True
Case 1
    With Task
        .Host = Host
        .SetHost()
        .ActionID = ActionID
        .Status = -1
        .TaskID = TaskID
        .TaskType = ""
        .Values = ""
        .Description = ""
        .Postoffice = Postoffice
        .Mailbox = Mailbox
    End With
    ' A return of 1 means the task was found, and its Status and Values are then read back into
    ' the form and fields.
    If (Task.GetTask = 1) Then
        chkStatus.CheckState = Task.Status
        Status = Task.Status
        Values = Task.Values
    Else
        Call MsgBox("Task Not Found", MsgBoxStyle.Critical Or MsgBoxStyle.OKOnly, "Error")
    End If
Case 2
    With Task
        .Host = Host
        .SetHost()
        .ActionID = ActionID
        .Status = -1
        .TaskID = TaskID
        .TaskType = ""
        .Values = ""
        .Description = ""
        .Postoffice = Postoffice
        .Mailbox = Mailbox
    End With
    If (Task.GetTask = 1) Then
        chkStatus.CheckState = Task.Status
        Status = Task.Status
        Values = Task.Values
    Else
        Call MsgBox("Task Not Found", MsgBoxStyle.Critical Or MsgBoxStyle.OKOnly, "Error")
    End If
    ' Delete mode only shows the stored status, so the checkbox is locked.
    chkStatus.Enabled = False
    Me.Text = "Delete " & Me.Text
End Select


End Sub

Private Sub SaveData()

Dim Task As New CylaTia.Administration.Task

Select Case Mode
Case 0
    With Task
        .Host = Host
        .SetHost()
        .ActionID = ActionID
        ' Each new task gets a fresh GUID as its ID; Values is taken unchanged from the field the
        ' caller set.
        .TaskID = GetGUID
        .Status = chkStatus.CheckState
        .Description = Description
        .Values = Values
        .TaskType = TaskType
        .Postoffice = Postoffice
        .Mailbox = Mailbox
    End With
    If (Task.AddTask <> 1) Then
        Call MsgBox("Unable to Add Task", MsgBoxStyle.Critical Or MsgBoxStyle.OKOnly, "Error")
    End If
Case 1
    With Task
        .Host = Host
        .SetHost()
        .ActionID = ActionID
        .TaskID = TaskID
        .Status = -1
        .Description = ""
        .TaskType = ""
        .Values = ""
        .Postoffice = Postoffice
        .Mailbox = Mailbox
    End With
    ' Status is refreshed from the checkbox so the edit stores the user's choice.
    Status = chkStatus.CheckState
    If (Task.EditTask(TaskID, Status, ActionID, TaskType, Description, Values) <> 1) Then
        Call MsgBox("Unable to Add Task", MsgBoxStyle.Critical Or MsgBoxStyle.OKOnly, "Error")
    End If
Case 2
    If Filter.DeleteTask(ActionID, TaskID, Postoffice, Mailbox, Host) <> 1 Then
        MsgBox("Unable to Delete Task", MsgBoxStyle.Critical, "Error")
    End If
End Select

' This runs in every mode, even after a reported failure.
Call SetReload()


End Sub

Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
    Call SaveData()
    Me.Close()
End Sub

Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
    Me.Close()
End Sub

Public Sub EditTask()

    Call LoadData()
    ' LoadData reads the public fields, so they must be set before this call.
    Me.ShowDialog()

End Sub

End Class
