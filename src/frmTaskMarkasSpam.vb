' Dialog for a task that marks mail as spam by adding a header. Add and edit both use task type
' ADD_HEADER and the fixed value "X-ME-Content|Deliver-To=Junk", so only the enabled state can be
' changed. Mode 0 adds a task under a new GUID, 1 loads and rewrites its status, and 2 loads it
' with the check box locked and deletes it on OK. The caller sets the public fields and calls
' EditTask, which loads the check box and then shows the form modally.
Option Strict Off
Option Explicit On
Friend Class frmTaskMarkasSpam
	Inherits System.Windows.Forms.Form
    Const TaskType As String = "ADD_HEADER"
    Const Description As String = "Mark message as spam"
    Public ActionID As String
    Public TaskID As String
    Public Mode As Integer
    Public Values As String
    Public Status As Integer
    Public Postoffice As String
    Public Mailbox As String
    Public Host As String

    Private Sub LoadData()

        Dim objTasks As New Task

        If Mode = 0 Then

            chkStatus.Checked = True

        Else

            ' Only the key fields identify the task; GetTask returning 1 means found, and its
            ' Status is then read back into the check box as a CheckState number.
            With objTasks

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

            If objTasks.GetTask = 1 Then

                chkStatus.CheckState = objTasks.Status

            Else

                MsgBox("Task Not Found", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, "Error")

            End If

            ' This runs even when the task was not found, which leaves the check box locked.
            If Mode = 2 Then

                chkStatus.Enabled = False

            End If

        End If


    End Sub

    Private Sub SaveData()


        Dim objTasks As New Task

        Select Case Mode

            Case 0

                With objTasks

                    .Host = Host
                    .SetHost()
                    .ActionID = ActionID
                    ' A new GUID identifies each added task; Description and TaskType are the
                    ' class constants.
                    .TaskID = GetGUID()
                    .Status = chkStatus.CheckState
                    .Description = Description
                    .Values = "X-ME-Content|Deliver-To=Junk"
                    .TaskType = TaskType
                    .Postoffice = Postoffice
                    .Mailbox = Mailbox
                End With

                If objTasks.AddTask = 1 Then
                Else

                    MsgBox("Unable to Add Task", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, "Error")

                End If

            Case 1

                With objTasks

                    .Host = Host
                    .SetHost()
                    .ActionID = ActionID
                    .TaskID = TaskID
                    .Status = -1
                    .Description = ""
                    .TaskType = ""
                    .Values = ""
                    ' Without a leading dot this sets the form's Status field, not the task
                    ' object's; it is passed to EditTask below.
                    Status = chkStatus.CheckState

                    .Postoffice = Postoffice
                    .Mailbox = Mailbox

                End With

                ' The header value matches the one written on add, so an edit only changes the
                ' status.
                If objTasks.EditTask(TaskID, Status, ActionID, TaskType, Description, "X-ME-Content|Deliver-To=Junk") = 1 Then
                Else

                    MsgBox("Unable to add action", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, "Error")

                End If

            Case 2
                ' Deletion is keyed by action, task, post office, mailbox and host, without
                ' loading the task.
                If Filter.DeleteTask(ActionID, TaskID, Postoffice, Mailbox, Host) <> 1 Then
                    MsgBox("Unable to Delete Task", MsgBoxStyle.Critical, "Error")
                End If
        End Select
        ' Runs in every mode, including after a failed save.
        SetReload()

    End Sub
    ''' <summary>
    ''' OK saves for the current mode and then closes; Cancel closes without saving.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        SaveData()
        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub
    ''' <summary>
    ''' Callers set Mode and the key fields first; LoadData fills the check box before ShowDialog
    ''' blocks.
    ''' </summary>
    Public Sub EditTask()

        LoadData()
        Me.ShowDialog()


    End Sub
End Class
