''' <summary>
''' Builds a delimited text export of mailbox users, with one line per mailbox and columns chosen
''' from a checked list. ExportUsers sets the postoffice before showing the form, and Load reads it
''' to build that list. The list holds the mailbox-size column only when a postoffice was given, so
''' the column indices used by cmdExport_Click differ between the two modes. With a postoffice, rows
''' come from a Mailbox search driven by FindFirstMailbox and FindNextMailbox. Without one, rows
''' come from scanning postoffice and user folders under the mail root, and AddFieldToExportLine
''' joins each row's fields with a comma or a tab.
''' </summary>
Friend Class frmExportUsers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by ExportUsers, before ShowDialog, so it is already in place when Load and
    ''' cmdExport_Click read it. Empty selects the folder scan of every postoffice and leaves out
    ''' the size column.
    ''' </summary>
    Private msPostoffice As String = String.Empty
    ''' <summary>
    ''' Passed to Mailbox.Host and GetPasswordForUser, while the mailbox directory and mail root
    ''' lookups take gHost.
    ''' </summary>
    Private msHost As String = String.Empty
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A separator goes in only when the builder already holds text, so "a" then "b" gives "a,b"
    ''' with comma chosen. An empty first field leaves the builder empty, so the next field is
    ''' appended with no separator before it.
    ''' </summary>
    Private Sub AddFieldToExportLine(ByVal ExportLine As Text.StringBuilder, ByVal Field As String)
        If ExportLine.Length > 0 Then
            If rdoComma.Checked Then
                ExportLine.Append(",")
            Else
                ExportLine.Append(ControlChars.Tab)
            End If
        End If

        ExportLine.Append(Field)
    End Sub

    ''' <summary>
    ''' Uses a separate Mailbox object that carries only the postoffice and mailbox name, so the
    ''' search object in cmdExport_Click is left untouched.
    ''' </summary>
    Private Function GetFriendlyName(ByVal sPostoffice As String, ByVal sMailbox As String) As String
        Dim oMBox As New CylaTia.Mailbox
        oMBox.Postoffice = sPostoffice
        oMBox.Mailbox = sMailbox
        Return oMBox.GetDisplayName
    End Function

    ''' <summary>
    ''' Validation runs in order: filename, then at least one checked column, then the overwrite
    ''' prompt, and the first failure returns before any file is opened.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExport.Click
        Dim oMBox As Mailbox
        Try
            If String.IsNullOrEmpty(txtFile.Text) Then
                MessageBox.Show("You need to enter a filename", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtFile.Focus()
                Return
            ElseIf lstFields.CheckedIndices.Count = 0 Then
                MessageBox.Show("You must select a field to export.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Dim bOK As Boolean
            If IO.File.Exists(txtFile.Text) Then
                bOK = MessageBox.Show("This file already exists. Do you wish to overwrite it?", "Overwrite", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes
            Else
                bOK = True
            End If
            If Not bOK Then Return

            Dim sLine As Text.StringBuilder
            Dim lCount As Integer

            Cursor.Current = Cursors.WaitCursor

            lCount = 0
            ' FileMode.Create truncates an existing file. Using closes the writer even when an
            ' exception is thrown, so lines written before a failure stay in the file.
            Using oSR As New IO.StreamWriter(IO.File.Open(txtFile.Text, IO.FileMode.Create))
                ' This choice must match Load: here index 7 is mailbox size and index 8 is inbox
                ' count, while in the folder scan index 7 is inbox count.
                If (Not String.IsNullOrEmpty(Me.msPostoffice)) Then
                    oMBox = New Mailbox
                    ' These search fields are set before FindFirstMailbox. Only Size depends on
                    ' the form, and it takes a different value according to whether the size
                    ' column (index 7) is checked.
                    With oMBox
                        .Host = msHost
                        .SetHost()
                        .Postoffice = Me.msPostoffice
                        .MailboxName = ""
                        .Limit = -1
                        .RedirectAddress = ""
                        .RedirectStatus = -1
                        If lstFields.GetItemChecked(7) Then
                            .Size = -1
                        Else
                            .Size = -4
                        End If
                    End With
                    Dim bResult As Integer = oMBox.FindFirstMailbox
                    If bResult = 1 Then 'success
                        Do
                            ' A new builder for each row restarts the separator rule, so every
                            ' line begins without a leading separator.
                            sLine = New Text.StringBuilder()
                            If lstFields.GetItemChecked(0) Then
                                AddFieldToExportLine(sLine, Me.msPostoffice)
                            End If

                            If lstFields.GetItemChecked(1) Then
                                ' Username is built as mailbox@postoffice, taking the postoffice
                                ' from the search object rather than from msPostoffice.
                                AddFieldToExportLine(sLine, oMBox.MailboxName & "@" & oMBox.Postoffice)
                            End If
                            If lstFields.GetItemChecked(2) Then
                                AddFieldToExportLine(sLine, oMBox.MailboxName)
                            End If
                            If lstFields.GetItemChecked(3) Then
                                AddFieldToExportLine(sLine, GetFriendlyName(Me.msPostoffice, oMBox.MailboxName))
                            End If
                            If lstFields.GetItemChecked(4) Then
                                AddFieldToExportLine(sLine, GetPasswordForUser(oMBox.MailboxName, Me.msPostoffice, msHost))
                            End If

                            If lstFields.GetItemChecked(5) Then
                                AddFieldToExportLine(sLine, oMBox.Limit)
                            End If

                            If lstFields.GetItemChecked(6) Then
                                AddFieldToExportLine(sLine, GetMailboxDirectory(Me.msPostoffice, oMBox.MailboxName, gHost))
                            End If

                            If lstFields.GetItemChecked(7) Then
                                AddFieldToExportLine(sLine, oMBox.Size)
                            End If
                            If lstFields.GetItemChecked(8) Then
                                ' The inbox count is taken from the "inbox" subfolder of the
                                ' mailbox directory, which is looked up a second time here.
                                AddFieldToExportLine(sLine, GetDirectoryFileCount(GetMailboxDirectory(Me.msPostoffice, oMBox.MailboxName, gHost) & "\inbox", ""))
                            End If
                            oSR.WriteLine(sLine.ToString)

                            lCount = lCount + 1
                            ' Restores the same search fields used before FindFirstMailbox, so
                            ' each FindNextMailbox call sees the same values. The loop ends on the
                            ' first result other than 1.
                            With oMBox
                                .Host = msHost
                                .SetHost()
                                .Postoffice = Me.msPostoffice
                                .MailboxName = ""
                                .Limit = -1
                                .RedirectAddress = ""
                                .RedirectStatus = -1
                                If lstFields.GetItemChecked(7) Then
                                    .Size = -1
                                Else
                                    .Size = -4
                                End If
                            End With
                        Loop Until oMBox.FindNextMailbox <> 1
                    End If
                Else
                    ' Each subdirectory of the mail root is treated as a postoffice, and each
                    ' subdirectory of its "mailroot" folder as a user. A missing root or
                    ' "mailroot" folder adds no rows.
                    Dim di As New System.IO.DirectoryInfo(GetMailRoot(gHost))
                    If di.Exists Then
                        For Each d As System.IO.DirectoryInfo In di.GetDirectories
                            Dim mailRoot As New System.IO.DirectoryInfo(System.IO.Path.Combine(d.FullName, "mailroot"))
                            If mailRoot.Exists Then
                                For Each u In mailRoot.GetDirectories
                                    sLine = New Text.StringBuilder()
                                    If lstFields.GetItemChecked(0) Then
                                        AddFieldToExportLine(sLine, d.Name)
                                    End If

                                    If lstFields.GetItemChecked(1) Then
                                        AddFieldToExportLine(sLine, u.Name & "@" & d.Name)
                                    End If
                                    If lstFields.GetItemChecked(2) Then
                                        AddFieldToExportLine(sLine, u.Name)
                                    End If
                                    If lstFields.GetItemChecked(3) Then
                                        'Use friendly name code
                                        AddFieldToExportLine(sLine, GetFriendlyName(d.Name, u.Name))
                                    End If
                                    If lstFields.GetItemChecked(4) Then
                                        AddFieldToExportLine(sLine, GetPasswordForUser(u.Name, d.Name, msHost))
                                    End If

                                    If lstFields.GetItemChecked(5) Then
                                        ' No quota lookup is done in this mode, so the column is
                                        ' always the literal "0".
                                        AddFieldToExportLine(sLine, "0")
                                    End If

                                    If lstFields.GetItemChecked(6) Then
                                        AddFieldToExportLine(sLine, GetMailboxDirectory(d.Name, u.Name, gHost))
                                    End If
                                    ' Index 7 is the inbox count here, because Load does not add
                                    ' the size item when no postoffice is set.
                                    If lstFields.GetItemChecked(7) Then
                                        AddFieldToExportLine(sLine, GetDirectoryFileCount(GetMailboxDirectory(d.Name, u.Name, gHost) & "\inbox", ""))
                                    End If
                                    oSR.WriteLine(sLine.ToString)
                                    lCount = lCount + 1
                                Next
                            End If
                        Next
                    End If
                End If
            End Using
            ' lCount rises once per written line, so this matches the number of data lines in the
            ' file.
            MessageBox.Show(lCount & " Users exported", "CylaTia", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Any failure lands here, including a path that cannot be opened and any exception
            ' from a lookup.
            MessageBox.Show("Error exporting users: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every exit after the Try starts, including the early validation returns, so
            ' the wait cursor never stays on.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFile.Click
        Dim oDialog As New OpenFileDialog
        ' CheckFileExists is off so a new file name can be picked; overwriting an existing file is
        ' confirmed later in cmdExport_Click.
        oDialog.CheckFileExists = False
        oDialog.FileName = txtFile.Text
        If oDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFile.Text = oDialog.FileName
        End If
    End Sub


    ''' <summary>
    ''' The order in which items are added fixes the indices that cmdExport_Click checks, so
    ''' inserting or reordering items shifts every later column.
    ''' </summary>
    Private Sub frmExportUsers_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        With lstFields
            .Items.Add("PostOffice")
            .Items.Add("Username")
            .Items.Add("Mailbox name")
            .Items.Add("Friendly name")
            .Items.Add("Password")
            .Items.Add("Quota")
            .Items.Add("Mailbox Directory")
            If (Not String.IsNullOrEmpty(Me.msPostoffice)) Then _
             .Items.Add("Mailbox size (bytes)")
            .Items.Add("Number of inbox messages")
        End With
    End Sub

    ''' <summary>
    ''' Shows the form modally and returns when it closes. The postoffice must be assigned before
    ''' ShowDialog because Load uses it to decide whether the size column exists.
    ''' </summary>
    Public Shared Sub ExportUsers(ByRef sPostoffice As String)
        Dim [oF] As New frmExportUsers
        [oF].msPostoffice = sPostoffice
        [oF].ShowDialog()
    End Sub

End Class
