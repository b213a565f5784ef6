' Shows the files of the scope node's folder in an MMC result pane, with extra columns and actions
' for queue listings and optional send and delete support. OnInitialize reads the FilesListNode
' flags once to choose actions and columns, then starts asynchronous population.
' PopulateImplementation lists the folder and hands the files to AddFiles on the snap-in's thread,
' which builds each row through GetRowDataForFile. The columns added in OnInitialize and the cells
' built in GetRowDataForFile follow the same node flags, so both must change together. Queue
' entries pair each listed file with a same-named body file in a Messages subfolder, which sizing
' and deletion both use.
Imports Microsoft.ManagementConsole

Public Class FilesListView
    Inherits MmcDoubleClickListView

    ''' <summary>
    ''' Set from ScopeNode in OnInitialize; every other member reads its flags, so they all depend
    ''' on OnInitialize having run first.
    ''' </summary>
    Private FilesQueryNode As FilesListNode

    ''' <summary>
    ''' The actions stay Nothing when the node does not enable them, which is why OnSelectionChanged
    ''' checks ViewSendHistoryAction for Nothing before using it.
    ''' </summary>
    Private SendNowAction As Action = Nothing
    Private ViewSendHistoryAction As Action = Nothing
    Private ViewDetails As Action = Nothing


    Protected Overrides Sub OnInitialize(ByVal status As AsyncStatus)
        MyBase.OnInitialize(status)

        'Get the queue details
        If (Me.ScopeNode.GetType.IsSubclassOf(GetType(FilesListNode))) Then
            ' IsSubclassOf is false for FilesListNode itself, so the node's runtime type must be a
            ' type derived from it; the view then stores itself on the node.
            Me.FilesQueryNode = CType(Me.ScopeNode, FilesListNode)
            Me.FilesQueryNode.FilesListView = Me
        Else
            Throw New InvalidCastException("The parent ScopeNode is not a FilesListNode subclass.")
        End If

        ' When a server connection is required but the server component is missing, only a warning
        ' is shown: no verbs, actions or columns are added and the list is never populated.
        If Me.FilesQueryNode.CylaTiaServerConnectionRequired And (Not ServerComponentIsInstalled()) Then
            MessageBox.Show("You must connect to a CylaTia server to list the files", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            If (Me.FilesQueryNode.DeletionEnabled) Then
                ' This assignment replaces any standard verbs set before it, leaving Delete as the
                ' one enabled here; it leads to OnDelete.
                Me.SelectionData.EnabledStandardVerbs = StandardVerbs.Delete
            End If

            If Me.FilesQueryNode.SendSupport Then
                'Add the Send Now and View Send History actions
                SendNowAction = New Action("Send Now", "Set the selected messages for immediate send.", -1, "SendNow")
                ViewSendHistoryAction = New Action("View Send History...", "View the send history of this message.", -1, "ViewSendHistory")
                Me.SelectionData.ActionsPaneItems.Add(SendNowAction)
                Me.SelectionData.ActionsPaneItems.Add(ViewSendHistoryAction)
            End If

            ' Column order here must match the cell order in GetRowDataForFile: Filename, Status
            ' and Destination for queues, Size, Date, Sender, Recipient, then Subject, Retries and
            ' Last Error for queues. A queue with every flag set has ten columns; a non-queue list
            ' with no flags has three.
            AddColumn("Filename", 200, False, HorizontalAlignment.Left)

            If Me.FilesQueryNode.FileType = FilesListType.Queue Then
                'Add the view details action
                ViewDetails = New Action("View Details...", "View details of the selected message.", -1, "ViewDetails")
                Me.SelectionData.ActionsPaneItems.Add(ViewDetails)

                If Me.FilesQueryNode.ShowStatusColumn And Me.FilesQueryNode.ShowStatusColumn Then
                    AddColumn("Status", 100, False, HorizontalAlignment.Left)
                End If

                If Me.FilesQueryNode.ShowDestinationColumn Then
                    AddColumn("Destination", 200, False, HorizontalAlignment.Left)
                End If
            End If

            AddColumn("Size", 100, HorizontalAlignment.Right)
            AddColumn("Date", 200, False, HorizontalAlignment.Left)

            If Me.FilesQueryNode.ShowSenderColumn Then
                AddColumn("Sender", 200, False, HorizontalAlignment.Left)
            End If

            If Me.FilesQueryNode.ShowRecipientColumn Then
                AddColumn("Recipient", 200, False, HorizontalAlignment.Left)
            End If

            If Me.FilesQueryNode.FileType = FilesListType.Queue Then
                AddColumn("Subject", 300, False, HorizontalAlignment.Left)

                If Me.FilesQueryNode.ShowFailureInformation Then
                    AddColumn("Retries", 100, False, HorizontalAlignment.Left)
                    AddColumn("Last Error", 300, False, HorizontalAlignment.Left)
                End If
            End If

            PopulateAsynchronously(status)
        End If
    End Sub

    Protected Overrides Sub OnSelectionAction(ByVal action As Action, ByVal status As AsyncStatus)
        MyBase.OnSelectionAction(action, status)

        If Me.FilesQueryNode.SendSupport Then
            ' Send Now calls ResetMessage with 0 for every selected file, whereas the history and
            ' details actions below act only on the first selected item.
            If (CType(action, ActionsPaneItem).Tag = "SendNow") Then
                For Each File As IO.FileInfo In Me.SelectedItems
                    modMain.ResetMessage(File.FullName, 0)
                Next
            ElseIf (CType(action, ActionsPaneItem).Tag = "ViewSendHistory") Then
                If (Me.SelectedItems.Count > 0) Then
                    Dim QueueFile As IO.FileInfo = CType(Me.SelectedItems(0), IO.FileInfo)
                    ' Starts an executable from the application directory with "SMTP" and the
                    ' file's name, not its full path, as arguments; the returned process is not
                    ' waited on.
                    Dim Process As Process = Diagnostics.Process.Start(GetApplicationDirectory() & "\MEMSGTRK.exe", "SMTP " & QueueFile.Name)
                End If
            End If
        End If

        ' View Details is checked apart from the send actions, so it works on queue lists that
        ' have no send support.
        If Me.FilesQueryNode.FileType = Administration.Console.FilesListType.Queue Then
            If (CType(action, ActionsPaneItem).Tag = "ViewDetails") Then
                'Open the Message Details dialog
                If (Me.SelectedItems.Count > 0) Then
                    Dim QueueFile As IO.FileInfo = CType(Me.SelectedItems(0), IO.FileInfo)
                    Dim MessageDetails As New frmMessageDetails(QueueFile)
                    MessageDetails.ShowDialog()
                End If
            End If
        End If
    End Sub

    Protected Overrides Sub OnSelectionChanged()
        MyBase.OnSelectionChanged()

        If ViewSendHistoryAction IsNot Nothing Then
            ' History is enabled only when exactly one item is selected, matching the handler's
            ' use of the first selected item.
            ViewSendHistoryAction.Enabled = Me.FilesQueryNode.SendSupport And (Me.SelectedItems.Count = 1)
        End If
    End Sub

    Protected Overrides Sub OnItemDoubleClicked(Item As Object)
        ' Rows are added with their FileInfo as the item object in AddFiles and AddFile, which is
        ' what this cast relies on.
        Dim File As IO.FileInfo = CType(Item, IO.FileInfo)

        'Attempt to view the message.
        Try
            ' Any exception from opening the dialog or viewing the file is caught and dropped, so
            ' a failed double-click shows nothing.
            If Me.FilesQueryNode.FileType = FilesListType.Queue Then
                'Open the Message Details dialog
                Dim MessageDetails As New Administration.Console.frmMessageDetails(File)
                MessageDetails.ShowDialog()

            Else
                BrateTecSnapIn.ViewFile(File)

            End If
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Sub OnDelete(status As SyncStatus)
        MyBase.OnDelete(status)

        ' Each selected file is tried on its own, so a failure shows a message and the loop goes
        ' on to the remaining files.
        If (Me.FilesQueryNode.DeletionEnabled) Then
            For Each File As System.IO.FileInfo In Me.SelectedItems
                Try
                    ' For queues the body file is deleted first, e.g. C:\Q\a.txt has its body at
                    ' C:\Q\Messages\a.txt; if that delete throws, the listed file is kept and its
                    ' row stays.
                    If Me.FilesQueryNode.FileType = FilesListType.Queue Then
                        'There is a body file that needs to be removed
                        Dim MessageFile As System.IO.FileInfo = New System.IO.FileInfo(String.Format("{0}\Messages\{1}", File.DirectoryName, File.Name))
                        MessageFile.Delete()
                    End If

                    'Remove the other files
                    File.Delete()

                    ' The row is removed by the same FullName key AddFiles used, and only after
                    ' both deletes succeeded.
                    RemoveItem(File.FullName)
                Catch ioex As System.IO.IOException
                    Dim Message As String = String.Empty

                    ' A sharing-violation message gets a hint to stop the services holding the
                    ' file; any other I/O error shows its own message.
                    If ioex.Message.Contains("The process cannot access the file") Then
                        Message = String.Format("Unable to delete {0}. You may may need to stop CylaTia services to delete this file ({1}).", File.Name, ioex.Message)
                    Else
                        Message = String.Format("Unable to delete {0}: {1}", File.Name, ioex.Message)
                    End If

                    MessageBox.Show(Message, "Deletion Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Catch ex As Exception
                    MessageBox.Show(String.Format("Unable to delete {0}: {1}", File.Name, ex.Message), "Deletion Failure", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Next
        End If
    End Sub

    Protected Overrides Sub PopulateImplementation()
        ' A missing folder leaves the list empty and skips the progress calls.
        If Me.FilesQueryNode.LogFolder.Exists Then
            ' GetFiles uses the node's pattern, e.g. "*.txt", on the top folder only, so body
            ' files in the Messages subfolder are not listed as items.
            Dim FilesList As IO.FileInfo() = Me.FilesQueryNode.LogFolder.GetFiles(Me.FilesQueryNode.FilePattern)

            Me.Progress.Initialise("Loading Files", -1, "")

            ' We need the worker thread to add to the synchronisation context,
            ' not front-end GUI Thread
            Me.SnapIn.Invoke(New Action(Of List(Of IO.FileInfo))(AddressOf AddFiles), New List(Of IO.FileInfo)(FilesList))
            ' Invoke waits for AddFiles to return, so Complete is reported only once every row is
            ' in the list.
            Me.Progress.Complete("")
        End If
    End Sub

    ''' <summary>
    ''' Adds one file and re-sorts by Date after each call; an IOException skips the file silently
    ''' while any other error is reported.
    ''' </summary>
    Public Sub AddFile(ByVal File As IO.FileInfo)
        Try
            Dim IconIndex As Integer = Me.FilesQueryNode.FilesIconIndex
            Dim RowData = Me.GetRowDataForFile(File, IconIndex)
            Me.AddItem(File.FullName, IconIndex, RowData, File)

            Me.Sort("Date", SortOrder.Descending)
        Catch ioex As IO.IOException
            'Do nothing. Can't handle the file.
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Public Sub AddFiles(Files As List(Of IO.FileInfo))
        Dim Items As New List(Of MmcDoubleClickListViewControl.ItemData)

        For Each File As IO.FileInfo In Files
            Try
                Dim IconIndex As Integer = Me.FilesQueryNode.FilesIconIndex
                Dim RowData = Me.GetRowDataForFile(File, IconIndex)
                Items.Add(New MmcDoubleClickListViewControl.ItemData(File.FullName, IconIndex, RowData, File))
            Catch ioex As IO.IOException
                'Do nothing. Can't handle the file.
            Catch ex As Exception
                BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            End Try

            ' Rows are flushed once more than 1000 have built up, so 2500 files go in as batches
            ' of 1001, 1001 and 498; the final call may pass an empty list.
            If Items.Count > 1000 Then
                AddItems(Items)
                Items.Clear()
            End If
        Next

        AddItems(Items)

        ' Sorting once after all batches puts the newest files first without re-sorting per batch.
        Me.Sort("Date", SortOrder.Descending)
    End Sub

    ''' <summary>
    ''' IconIndex is ByRef so the caller receives the failure icon when it applies; it is reset to
    ''' the normal icon first.
    ''' </summary>
    Private Function GetRowDataForFile(File As IO.FileInfo, ByRef IconIndex As Integer) As List(Of Object)
        IconIndex = Me.FilesQueryNode.FilesIconIndex

        Dim Retries As Integer = 0
        Dim LastError As String = ""
        Dim Subject As String = ""
        Dim CommandStatus As String = ""
        Dim Destination As String = ""
        Dim Recipient As String = ""
        Dim Sender As String = ""

        ' Details are read only for queue files; any error leaves the defaults, so the row shows 0
        ' retries and empty text instead of being skipped.
        If (Me.FilesQueryNode.FileType = FilesListType.Queue) Then
            Try
                Queues.GetCommandFileDetails(File, Retries, LastError, Subject, CommandStatus, Destination, Sender, Recipient)
            Catch ex As Exception
            End Try
        End If

        Dim RowData As List(Of Object) = New List(Of Object)

        RowData.Add(File.Name)

        If (Me.FilesQueryNode.FileType = FilesListType.Queue And Me.FilesQueryNode.ShowStatusColumn) Then
            RowData.Add(CommandStatus)
        End If

        If (Me.FilesQueryNode.FileType = FilesListType.Queue And Me.FilesQueryNode.ShowDestinationColumn) Then
            RowData.Add(Destination)
        End If

        ' Queue sizes come from the body file, not the listed file; a missing body gives an empty
        ' Size cell.
        If (Me.FilesQueryNode.FileType = FilesListType.Queue) Then
            Dim MessageFile As New IO.FileInfo(String.Format("{0}\Messages\{1}", File.DirectoryName, File.Name))
            If MessageFile.Exists Then
                RowData.Add(MessageFile.Length)
            Else
                RowData.Add(String.Empty)
            End If

        Else
            RowData.Add(File.Length)
        End If

        RowData.Add(File.LastWriteTime)

        ' Sender and Recipient are only filled for queues, but the cells are still added whenever
        ' the flags are set so cells stay aligned with the columns.
        If (Me.FilesQueryNode.ShowSenderColumn) Then
            RowData.Add(Sender)
        End If

        If (Me.FilesQueryNode.ShowRecipientColumn) Then
            RowData.Add(Recipient)
        End If

        If (Me.FilesQueryNode.FileType = FilesListType.Queue) Then
            ' The subject is passed through DecodeMIMEHeader with UTF-8 before it is shown.
            RowData.Add(PriraTo.TransferEncoding.DecodeMIMEHeader(Subject, "UTF-8", False, False))

            If Me.FilesQueryNode.ShowFailureInformation Then
                RowData.Add(Retries)
                ' A file with one or more retries, e.g. Retries = 2, gets the failure icon, but
                ' only when failure information is shown.
                If Retries > 0 Then
                    IconIndex = Me.FilesQueryNode.FilesWithFailuresIconIndex
                End If
                RowData.Add(LastError)
            End If
        End If

        Return RowData
    End Function
End Class
