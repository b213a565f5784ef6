' Dialog for adding, editing or removing an ADD_HEADER task on an action, storing the header name
' and value as one "name|value" Values string. The caller sets the public fields (Host, ActionID,
' TaskID, Mode, Postoffice, Mailbox) and then calls EditTask, which runs LoadData to fill the
' controls before showing the form modally. OK validates the input and calls SaveData, which adds,
' edits or deletes by Mode and then calls modConfig.SetReload; Cancel only closes.
Option Strict Off
Option Explicit On
Imports CylaTia.Administration

Friend Class frmTaskAddHeader
    Inherits System.Windows.Forms.Form

    Const TaskType As String = "ADD_HEADER"
    Const Description As String = "Add a header to a message"

    Public ActionID As String
    Public TaskID As String
    Public Mode As Integer ' 0 = add, 1 = edit, 2 = remove
    Public Values As String
    ''' <summary>
    ''' In edit mode SaveData fills this from the checkbox and passes it to Task.EditTask.
    ''' </summary>
    Public Status As Integer

    Public Postoffice As String
    Public Mailbox As String
    Public Host As String

    Private Sub LoadData()
        ' Load the task details
        Dim objTask As New Task
        ' Add mode reads nothing from the store. Calling the handler directly keeps the text
        ' boxes' enabled state in step with the checkbox without relying on the event firing.
        If Mode = 0 Then
            chkStatus.Checked = True
            chkStatus_CheckStateChanged(chkStatus, New System.EventArgs())
        Else
            With objTask
                .Host = Host
                .SetHost()
                .ActionID = ActionID
                ' Only the identifying fields carry real values here; the rest are blanked before
                ' GetTask, and a return of 1 is treated as found.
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
                ' Values is split on "|": item 1 is the header name and item 2 its value, so
                ' "X-Tag|Spam" fills X-Tag and Spam.
                txtHeaderItem.Text = CylaTia.Administration.modConfig.GetListItem(objTask.Values, "|", 1)
                txtHeaderValue.Text = CylaTia.Administration.modConfig.GetListItem(objTask.Values, "|", 2)
            Else
                MsgBox("Task Not Found", MsgBoxStyle.Critical, "Error")
            End If

            ' In mode 2 OK deletes the task.
            If Mode = 2 Then
                ' If we're in remove mode, disable the controls
                chkStatus.Enabled = False
                ' In remove mode only the checkbox is locked; the text boxes keep the enabled
                ' state set from the loaded status.
                Me.Text = "Delete " & Me.Text
            End If
        End If
    End Sub
    Private Sub SaveData()
        ' Add/Save the task details
        Dim objTask As New Task
        Select Case Mode
            Case 0 ' Add Task
                With objTask
                    .Host = Host
                    .SetHost()
                    .ActionID = ActionID
                    ' A new task always gets a fresh GUID; the public TaskID field is not used
                    ' when adding.
                    .TaskID = modGUID.GetGUID()
                    .Status = chkStatus.CheckState
                    .Description = Description
                    .Values = txtHeaderItem.Text & "|" & txtHeaderValue.Text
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
                    ' This sets the form's own Status field, not the task's, because it has no
                    ' leading dot.
                    Status = chkStatus.CheckState
                    .Postoffice = Postoffice
                    .Mailbox = Mailbox
                End With
                ' The form's constant TaskType and Description are passed as well, so an edit also
                ' rewrites them.
                If objTask.EditTask(TaskID, Status, ActionID, TaskType, Description, txtHeaderItem.Text & "|" & txtHeaderValue.Text) <> 1 Then
                    MsgBox("Unable to add action", MsgBoxStyle.Critical, "Error")
                End If
            Case 2
                ' Deletion goes straight through Filter.DeleteTask using the identifiers alone,
                ' with no Task object.
                If Filter.DeleteTask(ActionID, TaskID, Postoffice, Mailbox, Host) <> 1 Then
                    MsgBox("Unable to Delete Task", MsgBoxStyle.Critical, "Error")
                End If
        End Select
        ' Runs after every mode, even when the add, edit or delete failed.
        modConfig.SetReload()
    End Sub

    Private Sub chkStatus_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStatus.CheckStateChanged
        ' Enable controls based on the state of the status checkbox
        txtHeaderItem.Enabled = chkStatus.Checked
        txtHeaderValue.Enabled = chkStatus.Checked
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Check mandatory fields
        If chkStatus.Checked Then
            ' Fields are checked only for an enabled task, so a disabled task can be saved with
            ' empty text boxes.
            If String.IsNullOrEmpty(txtHeaderItem.Text.Trim) Then
                MsgBox("You need to enter a header item.", MsgBoxStyle.Exclamation, "Warning")
                txtHeaderItem.Focus()
                Exit Sub
            End If
            If String.IsNullOrEmpty(txtHeaderValue.Text.Trim) Then
                MsgBox("You need to enter a header value.", MsgBoxStyle.Exclamation, "Warning")
                txtHeaderValue.Focus()
                Exit Sub
            End If
        End If
        ' One trailing colon is dropped after validation: "Subject:" is saved as "Subject",
        ' "Subject::" as "Subject:".
        If txtHeaderItem.Text.EndsWith(":") Then
            txtHeaderItem.Text = txtHeaderItem.Text.Substring(0, txtHeaderItem.Text.Length - 1)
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
    ''' Callers must set the public fields first, since LoadData reads them before the dialog opens.
    ''' </summary>
    Public Sub EditTask()
        LoadData()
        Me.ShowDialog()
    End Sub

End Class
