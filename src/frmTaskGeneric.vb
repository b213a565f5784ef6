Option Strict Off
Option Explicit On

Imports CylaTia.Administration

''' <summary>
''' Dialog for a task that needs no value of its own (move to Junk E-mail, move to Quarantine, stop
''' processing). The caller sets TaskType, Description and lblDescription; Mode 0 adds the task, 1
''' edits it and 2 shows it for deletion.
''' </summary>
Friend Class frmTaskGeneric
    Inherits System.Windows.Forms.Form

    Public TaskType As String
    Public Description As String
    Public ActionID As String
    Public TaskID As String
    Public Mode As Integer
    Public Values As String
    Public Status As Integer
    Public Postoffice As String
    Public Mailbox As String
    Public Host As String

    Private Sub LoadData()
        Dim objTask As New Task

        Me.Text = "Action - " & Description
        Select Case Mode
            Case 0
                chkStatus.Checked = True
                Values = ""
            Case 1, 2
                With objTask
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
                ' GetTask returns 1 when found; otherwise the dialog still opens, unchecked.
                If objTask.GetTask = 1 Then
                    chkStatus.CheckState = objTask.Status
                    Status = objTask.Status
                    Values = objTask.Values
                Else
                    MsgBox("Task Not Found", MsgBoxStyle.Critical Or MsgBoxStyle.OKOnly, "Error")
                End If
                ' In Mode 2 OK deletes the task.
                If Mode = 2 Then
                    chkStatus.Enabled = False
                    Me.Text = "Delete " & Me.Text
                End If
        End Select
    End Sub

    Private Sub SaveData()
        Dim objTask As New Task

        Select Case Mode
            Case 0
                With objTask
                    .Host = Host
                    .SetHost()
                    .ActionID = ActionID
                    .TaskID = GetGUID()
                    .Status = chkStatus.CheckState
                    .Description = Description
                    .Values = Values
                    .TaskType = TaskType
                    .Postoffice = Postoffice
                    .Mailbox = Mailbox
                End With
                If objTask.AddTask <> 1 Then
                    MsgBox("Unable to Add Task", MsgBoxStyle.Critical Or MsgBoxStyle.OKOnly, "Error")
                End If
            Case 1
                With objTask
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
                Status = chkStatus.CheckState
                ' The task keeps the Values that GetTask loaded, since this form has nothing to edit.
                If objTask.EditTask(TaskID, Status, ActionID, TaskType, Description, Values) <> 1 Then
                    MsgBox("Unable to Add Task", MsgBoxStyle.Critical Or MsgBoxStyle.OKOnly, "Error")
                End If
            Case 2
                If Filter.DeleteTask(ActionID, TaskID, Postoffice, Mailbox, Host) <> 1 Then
                    MsgBox("Unable to Delete Task", MsgBoxStyle.Critical, "Error")
                End If
        End Select
        ' Runs in every mode and after a failed save too, as in the other task dialogs.
        SetReload()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        SaveData()
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set TaskType, Description, Mode, Host and the IDs first; ShowDialog blocks, so loading must
    ''' precede it.
    ''' </summary>
    Public Sub EditTask()
        LoadData()
        Me.ShowDialog()
    End Sub

End Class
