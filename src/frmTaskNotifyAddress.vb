''' <summary>
''' A dialog that adds, edits or deletes a NOTIFY_ADDRESS filter task, whose Values string packs a
''' recipient address and an optional template name into REFERENCE, ADDRESS and FILE tags. The
''' caller sets the public fields (Mode, ActionID, TaskID, Host, Postoffice, Mailbox) and then calls
''' EditTask. EditTask fills the template list from the templates folder, runs LoadData to populate
''' the controls, syncs which controls are enabled and shows the form modally. OK validates the
''' input and then runs SaveData, which branches on Mode (0 add, 1 edit, 2 delete) and finishes with
''' SetReload.
''' </summary>
Friend Class frmTaskNotifyAddress
    Inherits System.Windows.Forms.Form

    Const TaskType As String = "NOTIFY_ADDRESS"
    Const Description As String = "Notify address by attaching the following message"

    Public ActionID As String
    Public TaskID As String
    ''' <summary>
    ''' Selects the operation: 0 creates a new task, 1 edits an existing one and 2 deletes it.
    ''' LoadData reads a stored task only when Mode is not 0.
    ''' </summary>
    Public Mode As Integer
    ''' <summary>
    ''' Holds the packed tag string. LoadData copies the stored value here, and edit mode rebuilds
    ''' it before passing it to EditTask.
    ''' </summary>
    Public Values As String
    Public Status As Integer
    Public Postoffice As String
    Public Mailbox As String
    Public Host As String

    Private Sub LoadData()
        Dim Task As New Task
        Dim md5File As String
        Dim md5Index As String
        Dim md5Host As String
        If Mode = 0 Then
            chkStatus.Checked = True
        Else
            ' Only Host, ActionID, TaskID, Postoffice and Mailbox identify the task to fetch. The
            ' other fields are reset here, and after GetTask returns 1 the code reads Status,
            ' Description and Values back from the object.
            With Task
                .Host = Host
                Call .SetHost()
                .ActionID = ActionID
                .Status = -1
                .TaskID = TaskID
                .TaskType = ""
                .Values = ""
                .Description = ""
                .Postoffice = Postoffice
                .Mailbox = Mailbox
            End With
            If Task.GetTask = 1 Then
                chkStatus.CheckState = Task.Status
                txtData.Text = Task.Description
                Values = Task.Values
                md5File = String.Empty
                ' The address and file are parsed only when Values starts with <REFERENCE>,
                ' compared case-insensitively. Otherwise md5File stays empty and the default
                ' option is chosen.
                If Task.Values.ToUpper.StartsWith("<REFERENCE>") Then
                    txtAddress.Text = GetSubString(Task.Values, "<ADDRESS>", "</ADDRESS>")
                    md5File = GetSubString(Task.Values, "<FILE>", "</FILE>")
                End If

                If Not String.IsNullOrEmpty(md5File) Then
                    optUseTemplate.Checked = True
                    ' For example, <FILE>MEFILTER-Welcome</FILE> yields "MEFILTER-Welcome".
                    ' Stripping the prefix, which is matched case-sensitively, leaves "Welcome",
                    ' the same form EditTask adds to the list.
                    md5Host = md5File
                    md5Index = "MEFILTER-"
                    If md5Host.StartsWith(md5Index) Then
                        md5Host = md5Host.Substring(md5Index.Length)
                    End If
                    cboTemplate.SelectedItem = md5Host
                Else
                    optUseDefault.Checked = True
                End If
            Else
                MsgBox("Task Not Found", MsgBoxStyle.Critical, "Error")
            End If

            ' Delete mode still loads the task so the user can see what is being removed. The
            ' other inputs are disabled by chkStatus_CheckStateChanged through its Mode <> 2 test.
            If Mode = 2 Then
                chkStatus.Enabled = False
                txtData.Enabled = False

                Text = "Delete " & Text
            End If
        End If

    End Sub


    Private Sub SaveData()
        Dim Task As New Task
        Select Case Mode
            Case 0
                With Task
                    .Host = Host
                    Call .SetHost()
                    .ActionID = ActionID
                    ' A new task always gets a fresh GUID, and the TaskID field is ignored in add
                    ' mode.
                    .TaskID = GetGUID()
                    .Status = chkStatus.CheckState
                    .Description = txtData.Text
                    If optUseTemplate.Checked Then
                        ' The stored name carries the MEFILTER- prefix that LoadData strips and
                        ' cmdEdit_Click adds back. An empty FILE element is what LoadData reads as
                        ' the default option.
                        .Values = "<REFERENCE><ADDRESS>" & txtAddress.Text & "</ADDRESS><FILE>MEFILTER-" & cboTemplate.Text & "</FILE></REFERENCE>"
                    Else
                        .Values = "<REFERENCE><ADDRESS>" & txtAddress.Text & "</ADDRESS><FILE></FILE></REFERENCE>"
                    End If
                    .TaskType = TaskType
                    .Postoffice = Postoffice
                    .Mailbox = Mailbox
                End With
                If Task.AddTask <> 1 Then
                    MsgBox("Unable to Add Task", MsgBoxStyle.Critical, "Error")
                End If

            Case 1
                With Task
                    .Host = Host
                    Call .SetHost()
                    .ActionID = ActionID
                    .TaskID = TaskID
                    .Status = -1
                    .Description = ""
                    .TaskType = ""
                    .Values = ""
                End With

                Status = chkStatus.CheckState
                With Task
                    .Postoffice = Postoffice
                    .Mailbox = Mailbox
                End With
                If optUseTemplate.Checked Then
                    Values = "<REFERENCE><ADDRESS>" & txtAddress.Text & "</ADDRESS><FILE>MEFILTER-" & cboTemplate.Text & "</FILE></REFERENCE>"
                Else
                    Values = "<REFERENCE><ADDRESS>" & txtAddress.Text & "</ADDRESS><FILE></FILE></REFERENCE>"
                End If

                ' In edit mode the Task object carries only identifying fields, and the new
                ' status, description and packed values go in as arguments.
                If Task.EditTask(TaskID, Status, ActionID, TaskType, txtData.Text, Values) <> 1 Then
                    MsgBox("Unable to Add Task", MsgBoxStyle.Critical, "Error")
                End If
            Case 2
                If Filter.DeleteTask(ActionID, TaskID, Postoffice, Mailbox, Host) <> 1 Then
                    MsgBox("Unable to Delete Task", MsgBoxStyle.Critical, "Error")
                End If
        End Select

        ' Runs after every mode, even when the add, edit or delete reported failure.
        Call SetReload()

    End Sub

    Private Sub chkStatus_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStatus.CheckStateChanged
        ' Inputs are live only while the task is enabled and not being deleted. The free-text box
        ' and the template controls are mutually exclusive, depending on the selected option.
        Dim Active As Boolean = chkStatus.Checked And Mode <> 2
        txtAddress.Enabled = Active
        optUseDefault.Enabled = Active
        optUseTemplate.Enabled = Active
        txtData.Enabled = Active And optUseDefault.Checked
        cboTemplate.Enabled = Active And Not optUseDefault.Checked
        cmdEdit.Enabled = Active And Not optUseDefault.Checked
    End Sub

    Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
        Dim md5FileName As String
        Dim md5Process As Process
        ' Builds <config dir>\filters\templates\MEFILTER-<name>.TXT, the same naming EditTask
        ' lists, and opens it in Notepad without waiting for it to close.
        md5FileName = GetMailConfigDirectory(Host) & "\filters\templates\" & "MEFILTER-" & cboTemplate.Text & ".TXT"
        md5Process = New Process
        md5Process.StartInfo.FileName = "notepad"
        md5Process.StartInfo.Arguments = md5FileName
        md5Process.Start()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' A blank or whitespace-only address is rejected before ValidEmail is consulted.
        If String.IsNullOrEmpty(txtAddress.Text.Trim()) Then
            MsgBox("The recipient email address is not valid.", MsgBoxStyle.Exclamation, "Error")
            txtAddress.Focus()
            Exit Sub
        End If


        If Not ValidEmail(txtAddress.Text) Then
            MsgBox("The recipient email address is not valid.", MsgBoxStyle.Exclamation, "Error")
            txtAddress.Focus()
            Exit Sub
        End If

        If optUseTemplate.Checked Then
            ' Saving template mode with an empty list would store an empty template name after the
            ' prefix, so it is blocked here.
            If cboTemplate.Items.Count = 0 Then
                MsgBox("There are no templates configured. You must create a template.", MsgBoxStyle.Exclamation, "Warning")
                Exit Sub
            End If
        End If


        Me.SaveData()
        Me.Close()
    End Sub

    Private Sub CmdApply_Click()
        Me.SaveData()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Public Sub EditTask()
        Dim objFileInfo As IO.FileInfo
        Dim dirInfo As New IO.DirectoryInfo(GetMailConfigDirectory(Host) & "\filters\templates")

        If dirInfo.Exists Then
            ' For example, "MEFILTER-Welcome.txt" is 20 characters, so Substring(9, 20 - 4 - 9)
            ' gives the 7 characters "Welcome".
            For Each objFileInfo In dirInfo.GetFiles("MEFILTER-*.txt")
                Dim Filename As String = objFileInfo.Name
                Filename = Filename.Substring(Len("mefilter-"), Filename.Length - Len(".txt") - Len("mefilter-"))
                cboTemplate.Items.Add(Filename)
            Next
        End If

        ' Preselecting the first entry keeps cboTemplate.Text non-empty whenever templates exist,
        ' and LoadData may then switch to the stored one. With no templates, the Edit button stays
        ' disabled.
        If cboTemplate.Items.Count > 0 Then
            cboTemplate.SelectedIndex = 0
        Else
            cmdEdit.Enabled = False
        End If

        ' The list must be filled before LoadData so its SelectedItem assignment can match an
        ' entry. The state handler is then called directly so the controls reflect the loaded
        ' values even if no change event fired.
        Call LoadData()
        chkStatus_CheckStateChanged(chkStatus, New System.EventArgs)
        Me.ShowDialog()
    End Sub

    Private Sub optUseDefault_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optUseDefault.CheckedChanged
        ' This handler and optUseTemplate_CheckedChanged mirror each other, switching between the
        ' free-text box and the template picker.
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
