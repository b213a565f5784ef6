' Provides a dialog that creates, edits or deletes a notify-recipients task for an action, storing
' either free text or a reference to a message template. The caller sets the public fields (Host,
' ActionID, TaskID, Mode, Postoffice, Mailbox) and then calls EditTask. EditTask fills the
' template list from the host's templates folder, runs LoadData to fill the controls from the
' stored task, and shows the form modally. OK and Apply go through SaveData, which inserts,
' updates or deletes according to Mode (0 new, 1 edit, 2 delete) and then calls SetReload.
Imports System.IO
Imports ARPDev.Core

Friend Class frmTaskNotifyRecipients
    Inherits System.Windows.Forms.Form
    Const TaskType As String = "NOTIFY_RECIPIENTS"
    Const Description As String = "Notify Recipients by attaching the following message"

    Public ActionID As String
    Public TaskID As String
    Public Mode As Integer
    ''' <summary>
    ''' Holds the stored Values string: empty means the default text is used, otherwise it is
    ''' "MEFILTER-" followed by the template name.
    ''' </summary>
    Public Values As String
    Public Status As Integer

    'Task Properties
    Public Postoffice As String
    Public Mailbox As String
    Public Host As String

    ''' <summary>
    ''' In new mode it only ticks the status box; in the other modes it fetches the task by ActionID
    ''' and TaskID and copies its status, text and template choice into the controls.
    ''' </summary>
    Private Sub LoadData()
        Dim l_task As New Task
        Dim NewDescr As String
        Dim CheckDescr As String

        'Status
        'Task Description
        'Value

        If Me.Mode = 0 Then
            'New
            chkStatus.Checked = True
        Else
            'Find the Task
            With l_task
                .Host = Host
                .SetHost()
                .ActionID = Me.ActionID
                .Status = -1
                .TaskID = Me.TaskID
                .TaskType = ""
                .Values = ""
                .Description = ""

                .Postoffice = Me.Postoffice
                .Mailbox = Me.Mailbox
            End With

            ' GetTask returning 1 means the task was found; any other result leaves the controls
            ' unfilled.
            If l_task.GetTask() = 1 Then
                ' The stored integer maps onto CheckState, so 0 is unchecked, 1 checked and 2
                ' indeterminate.
                chkStatus.CheckState = l_task.Status
                txtData.Text = l_task.Description
                Me.Values = l_task.Values

                If Len(l_task.Values) > 0 Then
                    optUseTemplate.Checked = True


                    'Here we check if a template was selected
                    NewDescr = l_task.Values
                    CheckDescr = "MEFILTER-"
                    If NewDescr.StartsWith(CheckDescr) Then
                        NewDescr = NewDescr.Substring(CheckDescr.Length)
                    End If

                    cboTemplate.SelectedItem = NewDescr
                Else
                    optUseDefault.Checked = True
                End If
            Else
                MsgBox("Task Not Found", MsgBoxStyle.Critical, "Error")
            End If

            ' Delete mode still shows the loaded values but locks them; the delete itself happens
            ' in SaveData when OK is pressed.
            If Me.Mode = 2 Then
                'Delete Mode
                chkStatus.Enabled = False
                txtData.Enabled = False

                Me.Text = "Delete " & Me.Text
            End If
        End If
    End Sub
    Private Sub SaveData()
        Dim l_task As New Task

        'Status
        'Task Description
        'Values
        Select Case Mode
            Case 0
                'New
                'Do insert
                With l_task
                    .Host = Host
                    .SetHost()
                    .ActionID = Me.ActionID
                    ' A new task gets a fresh GUID as its identifier.
                    .TaskID = GetGUID()
                    .Status = chkStatus.CheckState
                    .Description = txtData.Text

                    If optUseTemplate.Checked = True Then
                        .Values = "MEFILTER-" & cboTemplate.Text
                    Else
                        .Values = ""
                    End If

                    .TaskType = TaskType

                    .Postoffice = Me.Postoffice
                    .Mailbox = Me.Mailbox
                End With

                ' AddTask returns 1 on success; anything else is reported.
                If l_task.AddTask() <> 1 Then
                    MsgBox("Unable to Add Task", MsgBoxStyle.Critical, "Error")
                End If
            Case 1
                'Edit Mode
                With l_task
                    .Host = Host
                    .SetHost()
                    .ActionID = Me.ActionID
                    .TaskID = Me.TaskID
                    .Status = -1
                    .Description = ""
                    .TaskType = ""
                    .Values = ""

                    ' The checkbox state is kept on the form field and passed to EditTask below,
                    ' not set on the Task object.
                    Me.Status = chkStatus.CheckState

                    .Postoffice = Me.Postoffice
                    .Mailbox = Me.Mailbox
                End With

                If optUseTemplate.Checked = True Then
                    Values = "MEFILTER-" & cboTemplate.Text
                Else
                    Values = ""
                End If

                ' The update takes the description and Values straight from the controls rather
                ' than from the Task properties cleared above.
                If l_task.EditTask(Me.TaskID, Me.Status, ActionID, TaskType, txtData.Text, Values) <> 1 Then
                    MsgBox("Unable to Add Task", MsgBoxStyle.Critical, "Error")
                End If
            Case 2
                'Delete Mode
                If Filter.DeleteTask(ActionID, TaskID, Postoffice, Mailbox, Host) <> 1 Then
                    MsgBox("Unable to Delete Task", MsgBoxStyle.Critical, "Error")
                End If

        End Select

        ' Runs after every mode, whether or not the operation succeeded.
        SetReload()
    End Sub

    Private Sub chkStatus_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStatus.CheckStateChanged
        ' With status unchecked every option is disabled; with it checked, the text box follows
        ' the default option and the template controls follow the template option.
        optUseDefault.Enabled = chkStatus.Checked
        optUseTemplate.Enabled = chkStatus.Checked

        txtData.Enabled = chkStatus.Checked And (optUseDefault.Checked)
        cboTemplate.Enabled = chkStatus.Checked And (optUseDefault.Checked = False)
        cmdEdit.Enabled = chkStatus.Checked And (optUseDefault.Checked = False)
    End Sub

    Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
        Dim sFile As String
        Dim oProcess As Process

        ' For template "Welcome" this opens the host's mail config directory plus
        ' "\filters\templates\MEFILTER-Welcome.TXT".
        sFile = GetMailConfigDirectory(Host) & "\filters\templates\MEFILTER-" & cboTemplate.Text & ".TXT"

        oProcess = New Process
        oProcess.StartInfo.FileName = "notepad"
        oProcess.StartInfo.Arguments = sFile
        ' Notepad runs separately and is not waited on, so the form carries on while the file is
        ' edited.
        oProcess.Start()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Saving a template choice is refused when no template files were found.
        If optUseTemplate.Checked And cboTemplate.Items.Count = 0 Then
            MsgBox("There are no templates configured. You must create a template.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Warning")
        Else
            Call SaveData()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Saves without closing the form.
    ''' </summary>
    Private Sub CmdApply_Click()
        Call SaveData()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Public Sub EditTask()
        ' Template files are looked up in the host's filters\templates folder; if it is missing
        ' the list stays empty.
        Dim oDirectory As DirectoryInfo = New DirectoryInfo(GetMailConfigDirectory(Host) & "\filters\templates")
        Dim oTemplateFiles() As FileInfo
        Dim eFile As FileInfo
        Dim sName As String

        If oDirectory.Exists Then
            oTemplateFiles = oDirectory.GetFiles("MEFILTER-*.txt")

            For Each eFile In oTemplateFiles
                sName = eFile.Name
                'formats name - takes off extension and mefilter-
                sName = sName.Substring(Len("mefilter-"), sName.Length - Len(".txt") - Len("mefilter-"))
                cboTemplate.Items.Add(sName)
            Next
        End If

        ' The first template is preselected, and LoadData may then replace it with the stored one;
        ' with no templates the edit button is disabled.
        If cboTemplate.Items.Count > 0 Then
            cboTemplate.SelectedIndex = 0
        Else
            cmdEdit.Enabled = False
        End If

        ' Must run after the list is filled so the stored template name can be matched to an item.
        Call LoadData()

        ShowDialog()
    End Sub

    ''' <summary>
    ''' Switches the editable control between the message text box and the template controls.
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
