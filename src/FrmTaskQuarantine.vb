' Adds, edits or deletes one task of type COPY_TO_QUARANTINE for an action, as chosen by Mode. A
' caller sets the public fields and then calls EditTask, which loads the task into the form and
' shows it modally. OK saves and closes, and Cancel only closes. The status checkbox is the only
' setting the user changes here. Values is passed through unchanged from load to save.
Option Strict Off
Option Explicit On
Friend Class FrmTaskQuarantine
    Inherits System.Windows.Forms.Form
    Const TaskType As String = "COPY_TO_QUARANTINE"
    Const Description As String = "Copy the message to the Quarantine directory"
    Public ActionID As String
    Public TaskID As String
    ''' <summary>
    ''' In LoadData and SaveData, 0 adds, 1 edits and 2 deletes. Any other value makes LoadData do
    ''' nothing, and SaveData then only calls SetReload.
    ''' </summary>
    Public Mode As Integer
    Public Values As String
    Public Status As Integer
    Public Postoffice As String
    Public Mailbox As String

    Public Host As String
    ''' <summary>
    ''' Modes 1 and 2 look up the existing task by action, task, postoffice, mailbox and host, and
    ''' fill the other fields with blanks. If GetTask returns anything but 1, an error is shown but
    ''' the dialog still opens with its defaults.
    ''' </summary>
    Private Sub LoadData()
        Dim L_Task As New Task
        Select Case Mode
            Case 0
                chkStatus.Checked = True
            Case 1
                With L_Task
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
                If L_Task.GetTask = 1 Then
                    ' Option Strict Off lets the numeric Status convert to a CheckState: 0 is
                    ' unchecked, 1 checked and 2 indeterminate.
                    chkStatus.CheckState = L_Task.Status
                    Values = L_Task.Values
                Else
                    MsgBox("Task Not Found", MsgBoxStyle.Critical, "Error")
                End If
            Case 2
                With L_Task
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
                If L_Task.GetTask = 1 Then
                    chkStatus.CheckState = L_Task.Status
                    Values = L_Task.Values
                Else
                    MsgBox("Task Not Found", MsgBoxStyle.Critical, "Error")
                End If
                ' In delete mode the status is shown read-only, and the caption gains a prefix, so
                ' a title "Task" becomes "Delete Task".
                chkStatus.Enabled = False
                Me.Text = "Delete " & Me.Text
        End Select
    End Sub

    Private Sub SaveData()
        Dim L_Task As New Task

        Select Case Mode
            Case 0
                With L_Task
                    .Host = Host
                    .SetHost()
                    .ActionID = ActionID
                    ' A new GUID is used as the TaskID on every add, so saving twice creates two
                    ' separate tasks.
                    .TaskID = GetGUID()
                    .Status = chkStatus.CheckState
                    .Description = Description
                    .Values = Values
                    .TaskType = TaskType
                    .Postoffice = Postoffice
                    .Mailbox = Mailbox
                End With
                If L_Task.AddTask <> 1 Then
                    MsgBox("Unable to Add Task", MsgBoxStyle.Critical, "Error")
                End If
            Case 1
                With L_Task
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
                ' The Status field is refreshed from the checkbox before being passed to EditTask
                ' along with the constant TaskType and Description.
                Status = chkStatus.CheckState
                If L_Task.EditTask(TaskID, Status, ActionID, TaskType, Description, Values) <> 1 Then
                    MsgBox("Unable to Add Task", MsgBoxStyle.Critical, "Error")
                End If
            Case 2
                ' Deletion uses only the key values through Filter.DeleteTask, and the prepared
                ' L_Task is not used.
                If Filter.DeleteTask(ActionID, TaskID, Postoffice, Mailbox, Host) <> 1 Then
                    MsgBox("Unable to Delete Task", MsgBoxStyle.Critical, "Error")
                End If
        End Select
        ' Runs after every mode, including after a failed save.
        SetReload()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        SaveData()
        Me.Close()
    End Sub

    Private Sub CmdApply_Click()
        SaveData()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The public fields must be set before this call, because LoadData reads them.
    ''' </summary>
    Public Sub EditTask()
        LoadData()
        ShowDialog()
    End Sub
End Class
