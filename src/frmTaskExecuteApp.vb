Option Strict Off
Option Explicit On
Imports CylaTia.Administration

''' <summary>
''' Dialog for a task that runs a program on the server for the message. The program and its
''' parameters are stored in the task's Values as "program|parameters". Mode 0 adds the task, 1
''' edits it and 2 shows it for deletion.
''' </summary>
Friend Class frmTaskExecuteApp
    Inherits System.Windows.Forms.Form

    Const TaskType As String = "EXECUTE_APPLICATION"
    Const Description As String = "Execute Application"

    Public ActionID As String
    Public TaskID As String
    Public Mode As Integer ' 0 = add, 1 = edit, 2 = remove
    Public Values As String
    Public Status As Integer

    Public Postoffice As String
    Public Mailbox As String
    Public Host As String

    Private Sub LoadData()
        ' Load the task details
        Dim objTask As New Task
        If Mode = 0 Then
            chkStatus.Checked = True
            ' Brings the text boxes' enabled state into line with the checkbox.
            chkStatus_CheckStateChanged(chkStatus, New System.EventArgs())
        Else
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
            If objTask.GetTask = 1 Then
                'Set the form to the values in the database
                chkStatus.CheckState = objTask.Status
                chkStatus_CheckStateChanged(chkStatus, New System.EventArgs())
                txtApplication.Text = GetListItem(objTask.Values, "|", 1)
                txtParameters.Text = GetListItem(objTask.Values, "|", 2)
            Else
                MsgBox("Task Not Found", MsgBoxStyle.Critical, "Error")
            End If

            ' In mode 2 OK deletes the task.
            If Mode = 2 Then
                chkStatus.Enabled = False
                Me.Text = "Delete " & Me.Text
            End If
        End If
    End Sub

    Private Sub SaveData()
        ' Add/Save the task details
        Dim objTask As New Task
        ' Program first and parameters second, joined by "|", because LoadData reads them back as
        ' fields 1 and 2.
        Dim sValues As String = txtApplication.Text & "|" & txtParameters.Text
        Select Case Mode
            Case 0 ' Add Task
                With objTask
                    .Host = Host
                    .SetHost()
                    .ActionID = ActionID
                    .TaskID = modGUID.GetGUID()
                    .Status = chkStatus.CheckState
                    .Description = Description
                    .Values = sValues
                    .TaskType = TaskType
                    .Postoffice = Postoffice
                    .Mailbox = Mailbox
                End With
                If objTask.AddTask <> 1 Then
                    MsgBox("Unable to Add Task", MsgBoxStyle.Critical, "Error")
                End If
            Case 1 ' Edit Task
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
                If objTask.EditTask(TaskID, Status, ActionID, TaskType, Description, sValues) <> 1 Then
                    MsgBox("Unable to add action", MsgBoxStyle.Critical, "Error")
                End If
            Case 2
                If Filter.DeleteTask(ActionID, TaskID, Postoffice, Mailbox, Host) <> 1 Then
                    MsgBox("Unable to Delete Task", MsgBoxStyle.Critical, "Error")
                End If
        End Select
        ' Runs in every mode and even after a failed add or edit.
        modConfig.SetReload()
    End Sub

    Private Sub chkStatus_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStatus.CheckStateChanged
        ' Enable controls based on the state of the status checkbox
        txtApplication.Enabled = chkStatus.Checked
        txtParameters.Enabled = chkStatus.Checked
        cmdBrowse.Enabled = chkStatus.Checked
    End Sub

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        ' The program runs on the server, so browsing only makes sense on the server's own console.
        Using dlg As New System.Windows.Forms.OpenFileDialog
            dlg.Title = "Select Application"
            dlg.Filter = "Applications (*.exe;*.bat;*.cmd)|*.exe;*.bat;*.cmd|All files (*.*)|*.*"
            dlg.FileName = txtApplication.Text
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                txtApplication.Text = dlg.FileName
            End If
        End Using
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Check mandatory fields
        If chkStatus.Checked And Mode <> 2 Then
            If String.IsNullOrEmpty(txtApplication.Text.Trim) Then
                MsgBox("You need to enter an application to execute.", MsgBoxStyle.Exclamation, "Warning")
                txtApplication.Focus()
                Exit Sub
            End If
            ' "|" separates the program from its parameters in the stored value.
            If txtApplication.Text.Contains("|") Then
                MsgBox("The application path cannot contain the character '|'.", MsgBoxStyle.Exclamation, "Warning")
                txtApplication.Focus()
                Exit Sub
            End If
        End If

        'Save the data
        SaveData()
        'Close the form
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Close the form
        Me.Close()
    End Sub

    ''' <summary>
    ''' Mode, ActionID, TaskID, Host, Postoffice and Mailbox must be set first, because LoadData
    ''' fills the controls before the dialog opens.
    ''' </summary>
    Public Sub EditTask()
        LoadData()
        Me.ShowDialog()
    End Sub

End Class
