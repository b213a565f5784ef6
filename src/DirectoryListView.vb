' Shows the directory entries of one post office in an MMC list view and lets the user open,
' delete and export them. PopulateImplementation walks the entries with one reused Directory
' object as a cursor. It copies each entry into a new Directory and hands the copies in batches,
' through SnapIn.BeginInvoke, to AddDirectoryEntriesToCache, which fills the cache and refreshes
' once per batch. The post office is the display name of the parent scope node; it serves as the
' lookup account, as a property page parameter and as part of the export path. Deletion and export
' act on SelectedItems, and after a deletion the whole list is loaded again through Populate.
Imports System.IO
Imports Microsoft.ManagementConsole
Imports System.Windows.Forms
Imports System.Windows.Forms.ListView
Imports CylaTia.Administration
Imports PriraTo

Public Class DirectoryListView
    Inherits MmcDoubleClickListView

#Region "ScopeNode Operations"

    ''' <summary>
    ''' Actions pane item for the VCF export. It stays Nothing unless the version or registry check
    ''' in OnInitialize passes, and its tag string is what OnSelectionAction matches on.
    ''' </summary>
    Private ExportToVCFAction As Microsoft.ManagementConsole.Action = Nothing

    Public Sub New()
        ' We want to allow the properties verb to be enabled
        ' (it is disabled by default in MmcListView).
        PropertiesVerbEnabled = True
        DoubleClickOpensProperties = True
        FilteringEnabled = True
    End Sub

    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)

        ' Enable support for the menu and toolbar delete verb by including it in
        ' the EnableStandardVerbs property.
        Me.SelectionData.EnabledStandardVerbs = Me.SelectionData.EnabledStandardVerbs Or StandardVerbs.Delete

        ' The export action is offered when the product version is 11 or later, or when the named
        ' registry value is 1; both conditions are evaluated because Or does not short-circuit.
        If CylaTia.Administration.modConfig.GetProductVersion("") >= 11 Or RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Administration", "Extended Directory Import", 0, "") = 1 Then
            ' The last argument becomes the item's Tag, and OnSelectionAction compares against
            ' this exact string, so the two must change together.
            ExportToVCFAction = New Microsoft.ManagementConsole.Action("Export Directory Entries to VCF...", "Export Directory Entries to VCF file", -1, "ExportDirectoryEntriesToVCF")
            Me.SelectionData.ActionsPaneItems.Add(ExportToVCFAction)
        End If

        ' Two columns, display name then mail address; each add routine below supplies exactly two
        ' texts in this order.
        AddColumn("Display Name", 300, False, HorizontalAlignment.Left)
        AddColumn("Mail Address", 300, False, HorizontalAlignment.Left)

        ' Loading runs through PopulateImplementation, and rows arrive later through
        ' AddDirectoryEntriesToCache.
        PopulateAsynchronously(status)
    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Dim oDirectoryEntryArray As ArrayList = SelectedItems

        ' Property pages are built only for a single selection; with zero or several rows selected
        ' no page is added.
        If oDirectoryEntryArray.Count = 1 Then
            Dim oDirectory As Directory = oDirectoryEntryArray.Item(0)

            ' The page gets the post office, locator ID, entry ID and host under these keys rather
            ' than the Directory object itself.
            Dim parameters As New Dictionary(Of String, Object)
            parameters.Add("postoffice", PostOfficeName)
            parameters.Add("locator", oDirectory.DirectoryLocatorID)
            parameters.Add("entryid", oDirectory.DirectoryEntryID)
            parameters.Add("host", HostAddress)

            propertyPageCollection.Add(New GenericPropertyPage("General", _
               New ppgMailboxContactProperties(), parameters, Me, Nothing))
        End If
    End Sub

    Protected Overloads Overrides Sub OnSelectionAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnSelectionAction(action, status)

        ' The tag given when the Action was created identifies which action ran; any other tag
        ' falls through the Select Case and nothing happens.
        Dim actionTag As Object = DirectCast(action, ActionsPaneItem).Tag

        Select Case (actionTag)
            Case "ExportDirectoryEntriesToVCF"
                Call ExportDirectoryEntriesToVCF()
        End Select
    End Sub

    Private Sub ExportDirectoryEntriesToVCF()
        Dim oDirectoryEntryArray As ArrayList = SelectedItems
        ' CheckFileExists is turned off below so the user can type the name of a file that does
        ' not exist yet; the open dialog acts as the save target.
        Dim oOpenDialog As OpenFileDialog = New OpenFileDialog
        Dim szFilePath As String = ""
        Dim szAllVCFs As String = ""

        oOpenDialog.CheckFileExists = False

        If (oOpenDialog.ShowDialog() = DialogResult.OK) Then
            szFilePath = oOpenDialog.FileName
            ' The chosen path is stored in settings and saved at once, before any entry file is
            ' read or the output is written.
            My.Settings.exportusers_path = oOpenDialog.FileName
            My.Settings.Save()

            Dim szPath As String = ""
            ' Entry files are read from the mail root, then the post office folder, then VCFROOT,
            ' with one file per entry named by its DirectoryEntryID.
            szPath = Path.Combine(CylaTia.Administration.GetMailRoot(), PostOfficeName)
            szPath = Path.Combine(szPath, "VCFROOT")

            For Each o In SelectedItems
                ' A fresh Directory is built for each selected row and disposed at End Using. Only
                ' the entry and locator IDs come from the row, read late-bound from an Object, and
                ' the other query fields are reset to empty or -1 before the lookup.
                Using oDirectory As Directory = New Directory

                oDirectory.Host = HostAddress
                oDirectory.SetHost()

                oDirectory.DirectoryEntryID = o.DirectoryEntryID
                oDirectory.DisplayName = ""
                oDirectory.Account = PostOfficeName
                oDirectory.MailAddress = ""
                oDirectory.DirectoryLocatorID = o.DirectoryLocatorID
                oDirectory.EntryType = -1
                oDirectory.SortOrder = ""
                oDirectory.Filter = ""

                ' An entry contributes only if GetDirectory returns 1 and its file exists. For
                ' example, with three entries selected and one file missing, the output holds the
                ' other two files' text joined with no separator added.
                If (oDirectory.GetDirectory() = 1) Then
                    Dim vcf As FileInfo = New FileInfo(Path.Combine(szPath, oDirectory.DirectoryEntryID))
                    Dim szVCF As String = ""

                    If (vcf.Exists) Then
                        szAllVCFs = szAllVCFs + File.ReadAllText(vcf.FullName)
                    End If
                End If
                End Using
            Next

            ' The target file is overwritten; if no entry contributed, it is written empty.
            File.WriteAllText(szFilePath, szAllVCFs)
        End If
    End Sub

    Protected Overrides Sub OnDelete(ByVal status As Microsoft.ManagementConsole.SyncStatus)
        MyBase.OnDelete(status)

        ' The progress display first shows a waiting state while the confirmation box is open,
        ' then is re-initialised once the user confirms.
        Dim oProgress As Progress = New Progress(status)

        oProgress.Initialise("Deleting Selected Directory Entries", "Waiting for user confirmation")
        ' The number of users may be significant, so warn the user just in case.
        Dim oDeleteDirectoryEntryArray As ArrayList = SelectedItems
        Dim szMessage As String = "Are you sure you wish to delete the "

        ' With several rows the count goes into the question, e.g. 3 rows give "...delete the 3
        ' selected directory entries?"; a single row is named by the selection's display name.
        If (oDeleteDirectoryEntryArray.Count > 1) Then
            szMessage = szMessage & String.Format("{0} selected directory entries?", oDeleteDirectoryEntryArray.Count)
        Else
            szMessage = szMessage & "'" & Me.SelectionData.DisplayName & "' directory entry?"
        End If

        ' Nothing is deleted unless the user answers Yes, and Complete is still called on either
        ' answer.
        If (ShowMessageboxForConsole(Me.SnapIn.Console, szMessage, "Confirm Directory Entry Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Stop) = DialogResult.Yes) Then
            oProgress.Initialise("Deleting Selected Directory Entries", -1, "")

            Dim x As Integer

            For Each oDirectoryEntry As Directory In oDeleteDirectoryEntryArray

                ' Each entry is removed through its own Directory object, then the store filter is
                ' rebuilt for that entry's post office and locator ID, with an empty mailbox,
                ' before the store-level calls below.
                x = oDirectoryEntry.RemoveDirectory()
                StoreLibrary.Directory_ClearFilter()

                StoreLibrary.Directory_SetFilterProperty("POSTOFFICE", oDirectoryEntry.Account)
                StoreLibrary.Directory_SetFilterProperty("MAILBOX", "")
                StoreLibrary.Directory_SetFilterProperty("DLID", oDirectoryEntry.DirectoryLocatorID)

                ' why are we calling this? Because it fixes the filter
                Call StoreLibrary.Directory_GetEntry()
                ' Takes no arguments, so the entry it acts on comes from state set before it; keep
                ' it after the filter setup and Directory_GetEntry.
                Call Directory.Directory_DeleteEntry()

                ' The status child node is found by the entry's display name; the check covers
                ' views that have no dynamic child node.
                If Not Me.DynamicChildrenScopeNode Is Nothing Then
                    Me.DynamicChildrenScopeNode.RemoveStatusChildNode(oDirectoryEntry.DisplayName)
                End If
                oProgress.Increment(oDirectoryEntry.DisplayName)
            Next
            ' After all deletions the whole list is reloaded instead of removing rows one by one.
            Call Populate()
        End If

        oProgress.Complete("")
    End Sub
    ''' <summary>
    ''' Waits while keeping the message loop running: it spins on Application.DoEvents until the
    ''' clock passes the call time plus dblSecs plus the constant's 1/86400 of a second. For dblSecs
    ''' = 2 the wait ends just over 2 seconds after the call, and the loop keeps the CPU busy the
    ''' whole time.
    ''' </summary>
    Public Sub Delay(ByVal dblSecs As Double)
        Const conSecondToNanoSeconds As Double = 1 / 86400 'DateTime increments of 1 second
        Dim Finish As DateTime
        Dim WaitTil As DateTime
        Finish = Now.AddSeconds(conSecondToNanoSeconds)
        WaitTil = Finish.AddSeconds(dblSecs)

        Do While Now() <= WaitTil
            Application.DoEvents()
        Loop
    End Sub

#End Region

    ''' <summary>
    ''' Enumerates the entries of the parent post office with FindFirstDirectory and
    ''' FindNextDirectory, where a return of 1 means an entry was loaded into oDirectory's fields.
    ''' </summary>
    Protected Overrides Sub PopulateImplementation()
        Me.Progress.Initialise("Loading Directory", -1, "")

        Dim oPostOfficeNode As ScopeNode = Me.ScopeNode
        ' The lookup account is this parent node's display name, the same value as PostOfficeName.
        Dim oPostOfficeAccount As ScopeNode = oPostOfficeNode.Parent

        Dim oRows As New List(Of Object)

        Using oDirectory As New Directory()
            oDirectory.Host = HostAddress
            oDirectory.SetHost()
            oDirectory.DirectoryEntryID = ""
            oDirectory.DisplayName = ""
            oDirectory.Account = oPostOfficeAccount.DisplayName
            oDirectory.MailAddress = ""
            oDirectory.DirectoryLocatorID = ""
            oDirectory.EntryType = -1
            oDirectory.SortOrder = ""
            oDirectory.Filter = ""

            If (oDirectory.FindFirstDirectory() = 1) Then
                Do
                    ' oDirectory is the cursor and the next FindNextDirectory overwrites it, so
                    ' each row stored is a copied Directory.
                    oRows.Add(CloneDirectoryStruct(oDirectory))

                    ' Rows are handed over in batches of 200000. A copy of the list is posted
                    ' because oRows is cleared straight after, while the posted call runs later on
                    ' the snap-in thread.
                    If (oRows.Count >= 200000) Then
                        Me.SnapIn.BeginInvoke(New Action(Of List(Of Object))(AddressOf AddDirectoryEntriesToCache), New List(Of Object)(oRows))
                        oRows.Clear()
                    End If

                    ' Progress updates every 100 rows counted within the current batch, so the
                    ' count restarts after each batch. Right after a clear the count is 0, which
                    ' also passes the Mod test and shows "0 records".
                    If oRows.Count Mod 100 = 0 Then
                        Me.Progress.Increment(oRows.Count & " records")
                    End If

                    ' The query fields are reset to the values used before FindFirstDirectory
                    ' ahead of each FindNextDirectory call.
                    oDirectory.DirectoryEntryID = ""
                    oDirectory.DisplayName = ""
                    oDirectory.Account = oPostOfficeAccount.DisplayName
                    oDirectory.MailAddress = ""
                    oDirectory.DirectoryLocatorID = ""
                    oDirectory.EntryType = -1
                    oDirectory.SortOrder = ""
                    oDirectory.Filter = ""
                Loop Until (oDirectory.FindNextDirectory() <> 1)
            End If

            ' FindClose runs whether or not FindFirstDirectory found anything.
            oDirectory.FindClose()
        End Using

        ' Sends the last partial batch; when there are no entries at all nothing is posted.
        If oRows.Count > 0 Then
            Me.SnapIn.BeginInvoke(New Action(Of List(Of Object))(AddressOf AddDirectoryEntriesToCache), New List(Of Object)(oRows))
            oRows.Clear()
        End If
        Me.Progress.Complete("")
    End Sub

    ''' <summary>
    ''' Copies the host and the eight query fields into a new Directory and binds it to the same
    ''' host, so the row outlives the cursor disposed at the end of PopulateImplementation.
    ''' </summary>
    Private Function CloneDirectoryStruct(ByVal DirectoryEntry As Directory) As Directory
        Dim oDirectory As New Directory()

            oDirectory.Host = DirectoryEntry.Host
            oDirectory.SetHost()
            oDirectory.DirectoryEntryID = DirectoryEntry.DirectoryEntryID
            oDirectory.DisplayName = DirectoryEntry.DisplayName
            oDirectory.Account = DirectoryEntry.Account
            oDirectory.MailAddress = DirectoryEntry.MailAddress
            oDirectory.DirectoryLocatorID = DirectoryEntry.DirectoryLocatorID
            oDirectory.EntryType = DirectoryEntry.EntryType
            oDirectory.SortOrder = DirectoryEntry.SortOrder
            oDirectory.Filter = DirectoryEntry.Filter

            Return oDirectory
    End Function

    ''' <summary>
    ''' Copies a row list element by element; each element is passed to CloneDirectoryStruct, so it
    ''' must convert to Directory.
    ''' </summary>
    Private Function CloneList(ByVal oRows As List(Of Object)) As List(Of Object)
        Dim oList As New List(Of Object)
        For Each oRow In oRows
            oList.Add(CloneDirectoryStruct(oRow))
        Next
        Return oList
    End Function

    Public Sub AddDirectoryEntry(ByVal DirectoryEntry As Directory)
        Dim itemText As List(Of Object) = New List(Of Object)
        Dim iconKey As String

        ' Both texts pass through TransferEncoding.DecodeMIMEHeader with "UTF-8" before display,
        ' while the row key below stays the raw entry ID.
        itemText.Add(TransferEncoding.DecodeMIMEHeader(DirectoryEntry.DisplayName, "UTF-8", False, False))
        itemText.Add(TransferEncoding.DecodeMIMEHeader(DirectoryEntry.MailAddress, "UTF-8", False, False))

        iconKey = "DirectoryEntry"

        ' An ID wrapped in square brackets gets the mailbox icon: "[abc]" gives
        ' DirectoryMailboxEntry, while "abc" or "[abc" gives DirectoryEntry.
        If (DirectoryEntry.DirectoryEntryID.StartsWith("[") And DirectoryEntry.DirectoryEntryID.EndsWith("]")) Then
            iconKey = "DirectoryMailboxEntry"
        End If

        AddItem(DirectoryEntry.DirectoryEntryID, BrateTecSnapIn.GetIconIndex(iconKey), itemText, DirectoryEntry)

        ' The whole list is re-sorted by the first column after every single add.
        Me.Sort(0, SortOrder.Ascending)
    End Sub

    ''' <summary>
    ''' Builds the same row as AddDirectoryEntry but adds it to the cache with no sort;
    ''' AddDirectoryEntriesToCache calls RefreshList once after its batch.
    ''' </summary>
    Public Sub AddDirectoryEntryToCache(ByVal DirectoryEntry As Directory)
        Dim itemText As List(Of Object) = New List(Of Object)
        Dim iconKey As String

        itemText.Add(TransferEncoding.DecodeMIMEHeader(DirectoryEntry.DisplayName, "UTF-8", False, False))
        itemText.Add(TransferEncoding.DecodeMIMEHeader(DirectoryEntry.MailAddress, "UTF-8", False, False))

        iconKey = "DirectoryEntry"

        If (DirectoryEntry.DirectoryEntryID.StartsWith("[") And DirectoryEntry.DirectoryEntryID.EndsWith("]")) Then
            iconKey = "DirectoryMailboxEntry"
        End If

        AddItemToCache(DirectoryEntry.DirectoryEntryID, BrateTecSnapIn.GetIconIndex(iconKey), itemText, DirectoryEntry)
    End Sub

    ''' <summary>
    ''' Only appends the entry; no display text, icon or cache item is built.
    ''' </summary>
    Public Sub AddDirectoryEntryToList(ByVal AllRowData As List(Of Object), ByVal DirectoryEntry As Directory)
        AllRowData.Add(DirectoryEntry)
    End Sub

    ''' <summary>
    ''' Adds the given rows to those already shown; Populate clears the list before it calls
    ''' PopulateImplementation. Row is Object, so its members are resolved at run time and must
    ''' exist on each element.
    ''' </summary>
    Public Sub AddDirectoryEntriesToCache(ByVal AllRowData As List(Of Object))
        ' BeginUpdate and EndUpdate bracket the whole batch, and RefreshList runs once per batch
        ' rather than per row, which matters with up to 200000 rows per call.
        BeginUpdate()

        Dim iconKey As String
        Dim itemText As List(Of Object)

        For Each Row In AllRowData
            itemText = New List(Of Object)

            itemText.Add(TransferEncoding.DecodeMIMEHeader(Row.DisplayName, "UTF-8", False, False))
            itemText.Add(TransferEncoding.DecodeMIMEHeader(Row.MailAddress, "UTF-8", False, False))

            iconKey = "DirectoryEntry"

            ' Same square-bracket test as AddDirectoryEntry for choosing the icon.
            If (Row.DirectoryEntryID.StartsWith("[") And Row.DirectoryEntryID.EndsWith("]")) Then
                iconKey = "DirectoryMailboxEntry"
            End If

            AddItemToCache(Row.DirectoryEntryID, BrateTecSnapIn.GetIconIndex(iconKey), itemText, Row)
        Next

        RefreshList()

        EndUpdate()

    End Sub

#Region "ScopeNode Helper Operations"

    ''' <summary>
    ''' The post office is the parent scope node's display name, and this view's own node sits one
    ''' level below it.
    ''' </summary>
    Private ReadOnly Property PostOfficeName() As String
        Get
            Dim postOfficeNode As ScopeNode = Me.ScopeNode.Parent
            Return postOfficeNode.DisplayName
        End Get
    End Property

#End Region

End Class
