' Dialog that adds, edits or deletes a folder-valued task, chosen by Mode: 0 creates a task under
' a new GUID, 1 loads and rewrites an existing one, and 2 loads it with the check box locked and
' deletes it on OK. The caller sets the public fields, then calls EditTask, which runs LoadData to
' fill the controls before showing the form modally. OK then runs SaveData, which ends with
' SetReload. When Postoffice is set and Mailbox is empty, the stored folder carries a "\public\"
' prefix that the text box hides and SaveData puts back.
Option Strict Off
Option Explicit On
Friend Class frmTaskGenericFolder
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

    ''' <summary>
    ''' Moves and narrows the folder box by 45 pixels so its right edge stays at 334 either way
    ''' (123+211 and 78+256), making room for the public label at post-office level. Postoffice and
    ''' Mailbox must not be Nothing, since And evaluates both Length calls.
    ''' </summary>
    Private Sub ResizeForPostofficeLevel()
        If Postoffice.Length > 0 And Mailbox.Length = 0 Then
            Me.lblPublic.Visible = True
            Me.txtFolder.Location = New System.Drawing.Point(123, 78)
            Me.txtFolder.Width = 211

        Else
            Me.lblPublic.Visible = False
            Me.txtFolder.Location = New System.Drawing.Point(78, 78)
            Me.txtFolder.Width = 256
        End If
    End Sub
    Private Sub LoadData()
        Dim objTasks As New Task
        Select Case Mode
            Case 0
                Me.chkStatus.Checked = True
                ' Called directly because setting Checked to the value it already has raises no
                ' CheckStateChanged, which would leave txtFolder's enabled state out of step.
                chkStatus_CheckStateChanged(Me.chkStatus, New System.EventArgs())
                ResizeForPostofficeLevel()
                
            Case 1, 2
                ' Only the key fields are set and the rest are blanked; GetTask returning 1 means
                ' found, and the code then reads Status and Values back from this same object.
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
                    ' The stored Status is used as a CheckState number (0 unchecked, 1 checked, 2
                    ' indeterminate), matching what SaveData writes.
                    Me.chkStatus.CheckState = objTasks.Status
                    chkStatus_CheckStateChanged(Me.chkStatus, New System.EventArgs())

                    Dim sFolder As String
                    sFolder = objTasks.Values

                    ResizeForPostofficeLevel()

                    If Postoffice.Length > 0 And Mailbox.Length = 0 Then
                        ' The prefix is 8 characters and is matched ignoring case, so
                        ' "\public\Shared\Sales" shows as "Shared\Sales"; a value without it is
                        ' shown unchanged.
                        If sFolder.StartsWith("\public\", System.StringComparison.InvariantCultureIgnoreCase) Then
                            Me.txtFolder.Text = sFolder.Substring(8)
                        Else
                            Me.txtFolder.Text = sFolder
                        End If
                    Else
                        Me.txtFolder.Text = objTasks.Values
                    End If
                    ' Keeps the raw stored value, prefix included.
                    Values = objTasks.Values

                Else
                    MsgBox("Task Not Found", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, "Error")
                End If
                ' In Mode 2 OK deletes the task.
                If Mode = 2 Then

                    ' This runs even when the task was not found, so the title still reads Delete.
                    Me.chkStatus.Enabled = False
                    Me.Text = "Delete " & Me.Text
                End If
        End Select

    End Sub

    Private Sub SaveData()
        Dim objTasks As New Task
        Select Case Mode
            Case 0

                With objTasks
                    .Host = Host
                    .SetHost()
                    .ActionID = ActionID
                    ' Each new task gets a fresh GUID; TaskType and Description come from the
                    ' form's fields, which the caller must set beforehand.
                    .TaskID = GetGUID()
                    .Status = Me.chkStatus.CheckState
                    .Description = Description
                    ' Re-adds the prefix hidden by LoadData, so a post-office-level entry of
                    ' "Shared" is stored as "\public\Shared".
                    If Postoffice.Length > 0 And Mailbox.Length = 0 Then
                        .Values = "\public\" & Me.txtFolder.Text
                    Else
                        .Values = Me.txtFolder.Text
                    End If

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
                    .Postoffice = Postoffice
                    .Mailbox = Mailbox
                End With
                ' The new values reach EditTask as arguments; the object's properties only
                ' identify the task.
                Status = Me.chkStatus.CheckState
                Dim sFolder As String = ""

                If Postoffice.Length > 0 And Mailbox.Length = 0 Then
                    sFolder = "\public\" & Me.txtFolder.Text

                Else
                    sFolder = Me.txtFolder.Text
                End If
                If objTasks.EditTask(TaskID, Status, ActionID, TaskType, Description, sFolder) = 1 Then
                Else
                    MsgBox("Unable to Add Task", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, "Error")
                End If

            Case 2
                ' Deletion needs no loaded data and is keyed by action, task, post office, mailbox
                ' and host.
                If Filter.DeleteTask(ActionID, TaskID, Postoffice, Mailbox, Host) <> 1 Then
                    MsgBox("Unable to Delete Task", MsgBoxStyle.Critical, "Error")
                End If
        End Select
        ' Runs in every mode, whether or not the save succeeded.
        SetReload()
    End Sub
    Private Sub chkStatus_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStatus.CheckStateChanged
        ' The folder can only be edited while the task is enabled.
        Me.txtFolder.Enabled = Me.chkStatus.Checked

    End Sub

    ''' <summary>
    ''' OK saves for the current mode and then closes; Cancel closes without saving.
    ''' </summary>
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
    ''' Entry point for callers: LoadData fills the controls before ShowDialog blocks until OK or
    ''' Cancel closes the form.
    ''' </summary>
    Public Sub EditTask()
        LoadData()
        Me.ShowDialog()

    End Sub
    Private Sub frmTaskGenericFolder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
