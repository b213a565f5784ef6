' Provides the console scope node that lists and maintains the directory entries of one post
' office, whose name is taken from the parent node's display name. The constructor registers a
' form view and action items. PerformAction routes each action tag to a handler that creates,
' imports, exports or synchronises entries, and then repopulates the list view when one is
' attached. Before every existence check, the VCF import and the mailbox sync clear the shared
' CylaTia.StoreLibrary directory filter and set it to POSTOFFICE plus DLID. Imported cards are
' saved as files named after their directory entry id under the mail root's post office VCFROOT
' folder, and the export reads them back by that id.
Imports Microsoft.ManagementConsole
Imports Microsoft.VisualBasic
Imports System.InvalidOperationException
Imports ARPDev.DAVLIB
Public Class DirectoryNode : Inherits ListViewScopeNode

    ''' <summary>
    ''' Everything after MyBase.New is wrapped in a Try, so a failure is reported and the node is
    ''' still created, keeping whatever view and actions were added before the exception.
    ''' </summary>
    Public Sub New()
        MyBase.New(True)

        Try
            DisplayName = "Directory"
            ImageIndex = BrateTecSnapIn.GetIconIndex("Directory")
            SelectedImageIndex = ImageIndex

            Dim vd As New Microsoft.ManagementConsole.FormViewDescription
            vd.DisplayName = "Directory Entries"
            vd.ViewType = GetType(DirectoryListView)
            vd.ControlType = GetType(MmcDoubleClickListViewControl)
            ViewDescriptions.Add(vd)

            ' The last argument of each Action is the tag that PerformAction switches on, so these
            ' strings and the Select Case labels must match exactly.
            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("New Directory Entry...", "Create a new directory entry", BrateTecSnapIn.GetIconIndex("CreateNewDirectoryEntry"), "NewDirectoryEntry"))
            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Import Directory Entries from text file...", "Import directory entries", -1, "ImportDirectoryEntries"))
            ' The two VCF actions appear when the product version is at least 11 or the registry
            ' value "Extended Directory Import" equals 1. Because Or does not short-circuit, the
            ' registry is read even when the version test already passed. With version 10 and the
            ' value set to 1, the actions are still added.
            If GetProductVersion("") >= 11 Or RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Administration", "Extended Directory Import", 0, "") = 1 Then
                ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Import Directory Entries from VCF...", "Import directory entries", -1, "ImportDirectoryEntriesFromVCF"))
                ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Export Directory Entries to VCF...", "Export directory entries", -1, "ExportDirectoryEntriesToVCF"))
            End If
            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Sync Directory to Mailboxes...", "Sync Directory to Mailboxes", -1, "SyncDirectoryEntries"))

        Catch Ex As Exception
            BrateTecSnapIn.ReportSnapInException(Ex, Nothing)
        End Try
    End Sub

    Private Sub NewDirectoryEntry()
        Try
            ' The property page gets the post office, an empty locator, an empty entry id and the
            ' remote host through this dictionary.
            Dim vPp As New ppgMailboxContactProperties
            Dim vObjs As New Dictionary(Of String, Object)
            vObjs.Add("postoffice", PostOfficeName)
            vObjs.Add("locator", "")
            vObjs.Add("entryid", "")
            vObjs.Add("host", modRemoteAdmin.gHost)
            Dim oPropertyPageControl As New NewItemPropertyPageControl(vPp, vObjs)

            Dim frmItem As New NewItem("Create New Directory Entry", oPropertyPageControl)
            frmItem.SplashImage = BrateTecSnapIn.LoadResourceImage("Images_NewDirectoryEntrySplashImage.jpg")

            ' The list is reloaded only when the dialog closes with OK; cancelling leaves it as it
            ' was.
            If frmItem.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If DirectoryListView Is Nothing = False Then
                    DirectoryListView.Populate()
                End If
            End If
        Catch Ex As Exception
            BrateTecSnapIn.ReportSnapInException(Ex, Nothing)
        End Try
    End Sub

    Private Sub ImportDirectoryEntries()

        Try
            ' The list is repopulated only when the import returns True.
            If frmDirectoryImport.Import(PostOfficeName, HostAddress) = True Then
                If DirectoryListView Is Nothing = False Then
                    DirectoryListView.Populate()
                End If
            End If

        Catch Ex As Exception
            BrateTecSnapIn.ReportSnapInException(Ex, Nothing)
        End Try

    End Sub

    Private Sub SyncDirectoryEntries()
        Try
            ' After the user confirms, every mailbox of this post office that has no directory
            ' entry is added to the directory.
            If modMain.ShowMessageboxForConsole(Me.SnapIn.Console, "Do you wish to create directory entries for all mailboxes that currently do not have one?", "Synchronise mailboxes to directory", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                Dim vMailbox As New Mailbox
                Dim vProv As New Provision.ProvisionCylaTia
                Dim sDirectoryID As String = ""
                ' If the post office has no domains, a warning is shown and the method returns
                ' before any mailbox is read.
                Dim vPos() As String = CylaTia.Provision.modProvision.GetAccountDomains(PostOfficeName)
                If vPos.Length = 0 Then
                    MessageBox.Show("No domains for this postoffice. Please create a domain before adding directory entries.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
                ' These values are the search criteria for the mailbox scan; Size is set to -4 so
                ' sizes are not fetched.
                With vMailbox
                    .Host = ""
                    .SetHost()
                    .Postoffice = PostOfficeName
                    .MailboxName = ""
                    .Limit = -1
                    .RedirectAddress = ""
                    .RedirectStatus = -1
                    .Size = -4 'Don't retrieve size, for speed reasons
                    .Status = -1
                End With
                ' FindFirstMailbox and FindNextMailbox fill vMailbox with the found mailbox, and a
                ' return value of 1 means a mailbox was found.
                If vMailbox.FindFirstMailbox() = 1 Then
                    Do
                        sDirectoryID = String.Format("VCF://{0}/{1}/$VCFROOT/[{2}]", PostOfficeName, vMailbox.MailboxName, vMailbox.MailboxName)
                        'check if directory entry exists
                        CylaTia.StoreLibrary.DirectoryEntry_Clear()
                        ' The store library filter is shared state. It is cleared before
                        ' POSTOFFICE and DLID are set so that criteria from an earlier lookup do
                        ' not combine with this one.
                        CylaTia.StoreLibrary.Directory_ClearFilter()
                        Dim sPostoffice As String = "POSTOFFICE"
                        CylaTia.StoreLibrary.Directory_SetFilterProperty(sPostoffice, PostOfficeName)
                        Dim sHostAddress As String = "DLID"
                        CylaTia.StoreLibrary.Directory_SetFilterProperty(sHostAddress, sDirectoryID)
                        Dim iResult As Integer = CylaTia.StoreLibrary.Directory_GetEntry()
                        ' Only when Directory_GetEntry returns 0 is an entry created for this
                        ' mailbox.
                        If iResult = 0 Then
                            ' If the post office name itself is one of its domains, that name is
                            ' passed; otherwise the first domain returned is used. In both cases
                            ' the mailbox name is split on spaces into the names array.
                            If Array.IndexOf(vPos, PostOfficeName) >= 0 Then
                                vProv.AddDirectoryEntries(vMailbox.Postoffice, Split(vMailbox.MailboxName, " "), PostOfficeName)
                            Else
                                vProv.AddDirectoryEntries(vPos(0), Split(vMailbox.MailboxName, " "), PostOfficeName)
                            End If

                        End If
                        ' The fields overwritten by the last find are restored to the original
                        ' criteria, so each FindNextMailbox searches with the same settings as the
                        ' first.
                        vMailbox.Postoffice = PostOfficeName
                        vMailbox.MailboxName = ""
                        vMailbox.Limit = -1
                        vMailbox.RedirectAddress = ""
                        vMailbox.RedirectStatus = -1
                        vMailbox.Size = -4 'Don't retrieve size, for speed reasons
                        vMailbox.Status = -1
                    Loop While vMailbox.FindNextMailbox() = 1
                End If
                If DirectoryListView Is Nothing = False Then
                    DirectoryListView.Populate()
                End If
            End If
        Catch Ex As Exception
            BrateTecSnapIn.ReportSnapInException(Ex, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Tags that match no Case are ignored silently.
    ''' </summary>
    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        Select Case action.Tag
            Case "NewDirectoryEntry"
                NewDirectoryEntry()
            Case "ImportDirectoryEntries"
                ImportDirectoryEntries()
            Case "ImportDirectoryEntriesFromVCF"
                ImportDirectoryEntriesFromVCF()
            Case "ExportDirectoryEntriesToVCF"
                ExportEntriesToVCF()
            Case "SyncDirectoryEntries"
                SyncDirectoryEntries()
        End Select
    End Sub

    ''' <summary>
    ''' Casts the node's current list view to DirectoryListView; callers test it for Nothing before
    ''' calling Populate.
    ''' </summary>
    Private ReadOnly Property DirectoryListView() As DirectoryListView
        Get
            Return CType(ListView, DirectoryListView)
        End Get
    End Property

    ''' <summary>
    ''' The post office is identified by the parent node's display name, so this node must sit
    ''' directly under a node named after its post office.
    ''' </summary>
    Private ReadOnly Property PostOfficeName() As String
        Get
            Return Me.Parent.DisplayName
        End Get
    End Property

    ''' <summary>
    ''' Extracts each span that runs from sStartDelimiter through the end of the next sEndDelimiter,
    ''' matching case-insensitively, and grows aRet by one per span. It returns Nothing for null or
    ''' empty input and when no complete span exists. A start delimiter with no end delimiter after
    ''' it ends the scan, and spans found earlier are kept.
    ''' </summary>
    Public Function GetSections(ByVal sIn As String, ByVal sStartDelimiter As String, ByVal sEndDelimiter As String, Optional ByVal sIncludeDelimiters As Boolean = True) As String()

        Dim iEndIndex As Integer
        Dim iStartIndex As Integer
        Dim bDone As Boolean = False
        Dim aRet() As String = Nothing
        Dim iSectionCount As Integer = 0

        iStartIndex = 0

        If String.IsNullOrEmpty(sIn) = True Then Return Nothing


        iStartIndex = sIn.IndexOf(sStartDelimiter, iStartIndex, StringComparison.InvariantCultureIgnoreCase)
        While iStartIndex >= 0
            ' The search for the end delimiter begins at the start delimiter's own position.
            iEndIndex = sIn.IndexOf(sEndDelimiter, iStartIndex, StringComparison.InvariantCultureIgnoreCase)
            If iEndIndex >= 0 Then
                iSectionCount = iSectionCount + 1
                ReDim Preserve aRet(iSectionCount - 1)

                ' For "aBEGIN:VCARDxEND:VCARDb" the start is at 1 and the end at 13, giving length
                ' 13-1+9=21, which is "BEGIN:VCARDxEND:VCARD".
                aRet(iSectionCount - 1) = sIn.Substring(iStartIndex, iEndIndex - iStartIndex + sEndDelimiter.Length)
                ' The next start is searched from the end delimiter's position, so later spans are
                ' found in order.
                iStartIndex = sIn.IndexOf(sStartDelimiter, iEndIndex, StringComparison.InvariantCultureIgnoreCase)
            Else
                iStartIndex = -1
            End If
        End While
        Return aRet
    End Function

    ''' <summary>
    ''' Returns False when the dialog is cancelled, the file does not exist, or no
    ''' BEGIN:VCARD...END:VCARD block is found. Otherwise it returns True, whatever happens to each
    ''' card.
    ''' </summary>
    Private Function ImportDirectoryEntriesFromVCF() As Boolean
        Dim fileDialog As New OpenFileDialog()
        Dim sFile As String = ""
        fileDialog.Filter = "VCF contact files (*.vcf)|*.vcf|All files (*.*)|*.*"
        If fileDialog.ShowDialog() = DialogResult.OK Then
            sFile = fileDialog.FileName()
        Else
            Return False
        End If

        Dim oFinfo As New System.IO.FileInfo(sFile)
        Dim sFileData As String
        Dim sStartDelimiter As String = "BEGIN:VCARD"
        Dim aSections() As String = Nothing
        sFileData = ""
        If oFinfo.Exists = True Then
            sFileData = IO.File.ReadAllText(oFinfo.FullName())
        Else
            Return False
        End If

        aSections = GetSections(sFileData, "BEGIN:VCARD", "END:VCARD", True)
        If aSections Is Nothing Then Return False
        Dim iVCardCount As Integer = 0
        Dim iResult As Long = 0
        Dim iTotalItemCount As Integer = 0
        Dim iErrorCount As Integer = 0
        Dim sDirID As String = ""
        Dim sVCFItem As String = ""
        Dim sVCFRootPath As String = ""
        Dim sEmail As String = ""

        ' Card files go to the VCFROOT folder under the mail root's post office directory; the
        ' export below reads the same folder.
        sVCFRootPath = IO.Path.Combine(CylaTia.Administration.modConfig.GetMailRoot(), PostOfficeName)
        sVCFRootPath = IO.Path.Combine(sVCFRootPath, "VCFROOT")
        For Each sItem As String In aSections
            iVCardCount = iVCardCount + 1
            ' Each card gets a new upper-case GUID file name, which also becomes its directory
            ' entry id.
            sDirID = modGUID.GetGUID().ToUpper() + ".VCF"
            Dim vDAVLIB_VCF = New ARPDev.DAVLIB.VCard
            vDAVLIB_VCF.Load(sItem)
            ' Cards without an EMAIL value are skipped entirely: no file is written and no entry
            ' is created.
            sEmail = vDAVLIB_VCF.GetStringValue("EMAIL", Nothing, Nothing, True)
            If String.IsNullOrEmpty(sEmail) = False Then
                ' The raw card text is written before the existence check, so the file remains
                ' even if no directory record is added for it.
                IO.File.WriteAllText(IO.Path.Combine(sVCFRootPath, sDirID), sItem)

                Dim oProps As New CylaTia.Administration.Console.ContactProperties
                Dim vStoreItem As New CylaTia.StoreItem
                Dim sDLID As String = ""
                ' Imported entries use the $SYSTEM segment in their locator, unlike the
                ' per-mailbox locators built by the sync.
                sDLID = String.Format("VCF://{0}/$SYSTEM/$VCFROOT/{1}", PostOfficeName, sDirID)
                'check if directory entry exists
                CylaTia.StoreLibrary.DirectoryEntry_Clear()
                CylaTia.StoreLibrary.Directory_ClearFilter()
                Dim sPostoffice As String = "POSTOFFICE"
                CylaTia.StoreLibrary.Directory_SetFilterProperty(sPostoffice, PostOfficeName)
                Dim sHostAddress As String = "DLID"
                CylaTia.StoreLibrary.Directory_SetFilterProperty(sHostAddress, sDLID)
                Dim lResult As Integer = CylaTia.StoreLibrary.Directory_GetEntry()
                ' The entry is added only when the filtered lookup returns 0. It gets the address
                ' in "[SMTP:...]" form, the e-mail address as its display name and entry type 0.
                If lResult = 0 Then
                    Dim oDir As New Directory
                    Try
                        oDir.Account = PostOfficeName
                        oDir.DirectoryEntryID = sDirID
                        oDir.DirectoryLocatorID = sDLID
                        oDir.MailAddress = "[SMTP:" & sEmail & "]"
                        oDir.DisplayName = sEmail
                        oDir.EntryType = 0
                        iResult = oDir.AddDirectory
                        ' Continue For leaves the Try block, but the Finally still runs, so oDir
                        ' is disposed on every path.
                        If iResult = 1 Then
                            Continue For
                        End If
                    Finally
                        If oDir Is Nothing = False Then oDir.Dispose()
                    End Try
                End If
            End If
        Next
        ' The list is repopulated once, after all cards have been processed.
        If Me.DirectoryListView Is Nothing = False Then
            Me.DirectoryListView.Populate()
        End If

        Return True
    End Function

    Private Function ExportEntriesToVCF() As Boolean
        ' Show the file open dialog box.
        Dim vResult As Boolean
        ' CheckFileExists is False so the user can type the name of a file that does not exist
        ' yet. The chosen path is also saved to the exportusers_path setting.
        Dim fileDialog As New OpenFileDialog()
        Dim sExportFile As String = ""
        Dim sVCFData As String = ""
        fileDialog.CheckFileExists = False
        If fileDialog.ShowDialog() = DialogResult.OK Then
            sExportFile = fileDialog.FileName()
            My.Settings.exportusers_path = fileDialog.FileName()
            My.Settings.Save()
            Dim sVCFRootPath As String = ""
            sVCFRootPath = IO.Path.Combine(CylaTia.Administration.modConfig.GetMailRoot(), PostOfficeName)
            sVCFRootPath = IO.Path.Combine(sVCFRootPath, "VCFROOT")
            ' Lists every directory entry of this post office, using EntryType -1 and empty filter
            ' fields, and appends the text of each entry's card file.
            Using oDir As New Directory
                oDir.Host = HostAddress
                oDir.SetHost()
                oDir.DirectoryEntryID = ""
                oDir.DisplayName = ""
                oDir.Account = PostOfficeName
                oDir.MailAddress = ""
                oDir.DirectoryLocatorID = ""
                oDir.EntryType = -1
                oDir.SortOrder = ""
                oDir.Filter = ""

                If oDir.FindFirstDirectory = 1 Then
                    Do
                        ' The card file is looked up by DirectoryEntryID, which for imported cards
                        ' is the GUID.VCF file name; entries without such a file add nothing.
                        Dim oFinfo As New System.IO.FileInfo(IO.Path.Combine(sVCFRootPath, oDir.DirectoryEntryID))
                        Dim sVCF As String = ""
                        If oFinfo.Exists = True Then
                            sVCFData = sVCFData + IO.File.ReadAllText(oFinfo.FullName())
                        End If

                        ' Fields overwritten by the find are reset to the initial criteria before
                        ' FindNextDirectory.
                        oDir.DirectoryEntryID = ""
                        oDir.DisplayName = ""
                        oDir.Account = PostOfficeName
                        oDir.MailAddress = ""
                        oDir.DirectoryLocatorID = ""
                        oDir.EntryType = -1
                        oDir.SortOrder = ""
                        oDir.Filter = ""
                    Loop While oDir.FindNextDirectory() = 1

                End If
                ' FindClose runs after the loop, and the Using block then disposes oDir.
                oDir.FindClose()
            End Using

            ' The concatenated cards overwrite the chosen file; if no card files were found, an
            ' empty file is written.
            IO.File.WriteAllText(sExportFile, sVCFData)
        End If

        Return vResult
    End Function

End Class
