''' <summary>
''' Shows a modal dialog that adds, edits or deletes a "notify sender" task attached to a filter
''' action. The caller sets the public fields (Host, ActionID, TaskID, Mode, Postoffice, Mailbox)
''' and then calls EditTask. EditTask fills the template list from the host's templates folder,
''' loads any existing task through LoadData and shows the form. OK passes validation and then calls
''' SaveData, which adds, edits or deletes according to Mode and then calls SetReload. A chosen
''' template is stored in Values as "MEFILTER-" plus its name, while an empty Values means the text
''' typed in txtData is used instead.
''' </summary>
Friend Class frmTaskNotifySender
    Inherits System.Windows.Forms.Form

    ': This is the Task used in Message Filtering for a Notify Sender. This dialogue
    '// is used to Add and Edit

    Const TaskType As String = "NOTIFY_SENDER"

    Const Description As String = "Notify Sender by attaching the following message"

    Public ActionID As String            ': ...to which this task info belongs
    Public TaskID As String              ': Task ID, used within the module to which it belongs
    ''' <summary>
    ''' Mode is read as 0 = add, 1 = edit, 2 = delete by LoadData and SaveData.
    ''' </summary>
    Public Mode As Integer
    ''' <summary>
    ''' Holds "MEFILTER-" plus the template name, or an empty string when the default message is
    ''' chosen; in edit mode it is rewritten on save.
    ''' </summary>
    Public Values As String
    Public Status As Integer
    Public Postoffice As String
    Public Mailbox As String
    Public Host As String

    Private Sub LoadData()

        ' The Task is filled with only the key and location fields; blank and -1 fields are
        ' placeholders that GetTask is expected to fill when it returns 1.
        Dim lpTask As New Task

        ' Add mode has nothing to load, so the new task simply starts enabled.
        If (Mode = 0) Then

            chkStatus.Checked = True

        Else

            With lpTask
                .Host = Host
                .SetHost()
                .ActionID = ActionID
                .Status = -1
                .TaskID = TaskID
                .TaskType = ""
                .Values = ""
                .Description = ""
                .Postoffice = Me.Postoffice
                .Mailbox = Me.Mailbox
            End With

            If (lpTask.GetTask = 1) Then

                chkStatus.CheckState = lpTask.Status
                txtData.Text = lpTask.Description
                Values = lpTask.Values
                If Len(lpTask.Values) > 0 Then
                    Me.optUseTemplate.Checked = True
                    Dim val As String = lpTask.Values

                    Dim header As String = "MEFILTER-"
                    ' The prefix is stripped without regard to case so the value matches the bare
                    ' names that EditTask put into cboTemplate.
                    If (val.ToUpper.StartsWith(header)) Then
                        val = val.Substring(header.Length)
                    End If

                    cboTemplate.SelectedItem = val
                Else
                    Me.optUseDefault.Checked = True
                End If
            Else
                'UPGRADE_WARNING: MsgBox has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                MsgBox("Task Not Found", MsgBoxStyle.Critical, "Error")
            End If

            ' Delete mode shows the loaded task read-only and prefixes the window title, for
            ' example "Delete Notify Sender".
            If (Mode = 2) Then
                chkStatus.Enabled = False
                txtData.Enabled = False

                Text = "Delete " & Text
            End If

        End If

    End Sub

    Private Sub SaveData()

        Dim lpTask As Task
        lpTask = New Task

        Select Case Mode

            Case 0

                With lpTask
                    .Host = Host
                    .SetHost()
                    .ActionID = ActionID
                    ' Add mode always creates a fresh GUID, so any TaskID set by the caller is
                    ' ignored here.
                    .TaskID = GetGUID()
                    .Status = chkStatus.CheckState
                    .Description = txtData.Text
                    If Me.optUseTemplate.Checked Then
                        ' This mirrors the stripping in LoadData, so a template named "Vacation"
                        ' is stored as "MEFILTER-Vacation".
                        .Values = "MEFILTER-" & cboTemplate.Text
                    Else
                        .Values = ""
                    End If
                    .TaskType = Me.TaskType
                    .Postoffice = Me.Postoffice
                    .Mailbox = Me.Mailbox

                    If .AddTask <> 1 Then
                        'UPGRADE_WARNING: MsgBox has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                        MsgBox("Unable to add action", MsgBoxStyle.Critical, "Error")
                    End If
                End With

            Case 1

                ' For edit, lpTask only carries host and location; the new values are passed as
                ' arguments to EditTask below.
                With lpTask
                    .Host = Host
                    .SetHost()
                    .ActionID = ActionID
                    .TaskID = TaskID
                    .Status = -1
                    .Description = ""
                    .TaskType = ""
                    .Values = ""
                    .Postoffice = Me.Postoffice
                    .Mailbox = Me.Mailbox
                End With

                ' The form's Status and Values fields are updated so the caller can read the saved
                ' settings after the dialog closes.
                Me.Status = chkStatus.CheckState
                If Me.optUseTemplate.Checked Then
                    Me.Values = "MEFILTER-" & cboTemplate.Text
                Else
                    Me.Values = ""
                End If

                If lpTask.EditTask(TaskID, Status, ActionID, Me.TaskType, txtData.Text, Me.Values) <> 1 Then
                    'UPGRADE_WARNING: MsgBox has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
                    MsgBox("Unable to Add Task", MsgBoxStyle.Critical, "Error")
                End If

            Case 2
                ' Delete goes through Filter.DeleteTask with the form's own fields rather than
                ' through a Task object.
                If Filter.DeleteTask(ActionID, TaskID, Postoffice, Mailbox, Host) <> 1 Then
                    MsgBox("Unable to Delete Task", MsgBoxStyle.Critical, "Error")
                End If
        End Select

        ' Runs whatever the outcome of the add, edit or delete.
        SetReload()

    End Sub

    'UPGRADE_WARNING: Event chkStatus.CheckStateChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub chkStatus_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStatus.CheckStateChanged
        ' Unchecking the task disables every option; when checked, the text box is enabled for the
        ' default message and the combo and Edit button for a template.
        optUseDefault.Enabled = chkStatus.Checked
        optUseTemplate.Enabled = chkStatus.Checked
        txtData.Enabled = chkStatus.Checked And optUseDefault.Checked
        cboTemplate.Enabled = chkStatus.Checked And Not optUseDefault.Checked
        cmdEdit.Enabled = chkStatus.Checked And Not optUseDefault.Checked
    End Sub

    Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
        Dim sFile As String
        'UPGRADE_WARNING: Couldn't resolve default property of object GetMailConfigDirectory(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        sFile = GetMailConfigDirectory(Host) & "\filters\templates\" & "MEFILTER-" & cboTemplate.Text & ".TXT"
        Dim lpProc As New Process
        With lpProc
            .StartInfo.FileName = "notepad"
            .StartInfo.Arguments = sFile
            .Start()
        End With
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        ' Saving a template choice with no templates present would store "MEFILTER-" with an empty
        ' name, so saving is blocked.
        If optUseTemplate.Checked AndAlso cboTemplate.Items.Count = 0 Then
            'UPGRADE_WARNING: MsgBox has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            MsgBox("There are no templates configured. You must create a template.", MsgBoxStyle.Exclamation, "Warning")
            Exit Sub
        End If

        SaveData()

        ' The dialog closes even if SaveData showed an error, because SaveData reports failures
        ' only by message box.
        Me.Close()

    End Sub

    Private Sub CmdApply_Click()
        SaveData()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Public Sub EditTask()

        Dim di As New System.IO.DirectoryInfo(GetMailConfigDirectory(Host) & "\filters\templates")

        If di.Exists Then

            Dim lstFiles() As System.IO.FileInfo = di.GetFiles("MEFILTER-*.txt")
            For Each file As System.IO.FileInfo In lstFiles
                Dim filename As String = file.Name
                ' Cuts off the 9-character prefix and the 4-character extension by length, so
                ' "MEFILTER-Vacation.txt" (21 characters) gives Substring(9, 8) = "Vacation"
                ' whatever the case of the file name.
                filename = filename.Substring(Len("mefilter-"), filename.Length - Len(".txt") - Len("mefilter-"))
                cboTemplate.Items.Add(filename)
            Next

        End If

        ' Selecting the first entry gives new tasks a default template; with no templates there is
        ' nothing to edit, so the Edit button is disabled.
        If cboTemplate.Items.Count > 0 Then
            cboTemplate.SelectedIndex = 0
        Else
            cmdEdit.Enabled = False
        End If

        ' The list must be filled before LoadData so that the stored template can be selected in
        ' it.
        LoadData()

        ' ShowDialog blocks until the form closes, so the caller can read Status and Values
        ' afterwards.
        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' Both option handlers fire when the choice switches and set the same states, so either one
    ''' alone keeps the controls consistent.
    ''' </summary>
    Private Sub optUseDefault_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optUseDefault.CheckedChanged
        txtData.Enabled = optUseDefault.Checked
        cboTemplate.Enabled = Not optUseDefault.Checked
        cmdEdit.Enabled = Not optUseDefault.Checked
    End Sub

    Private Sub optUseTemplate_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optUseTemplate.CheckedChanged
        txtData.Enabled = Not optUseTemplate.Checked
        cboTemplate.Enabled = optUseTemplate.Checked
        cmdEdit.Enabled = optUseTemplate.Checked
    End Sub

End Class
