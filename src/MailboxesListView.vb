' Shows the mailboxes of one post office in an MMC result pane and lets the user send mail, open
' the mailbox folder, edit properties, enable or disable, and delete them. OnInitialize registers
' actions and columns and then starts asynchronous population. PopulateImplementation walks the
' mailboxes with one reusable Mailbox record and clones each entry. It hands the whole list to
' AddMailboxes through SnapIn.Invoke, then, for local hosts, pushes per-row sizes and inbox counts
' through UpdateMailboxSizes. Rows are keyed by mailbox name, and the post office name always
' comes from the parent scope node's display name.
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration
Imports CylaTia.Administration.Forms
Imports System.Windows.Forms
Imports System.IO

Public Class MailboxesListView
    Inherits MmcDoubleClickListView

#Region " Member Variables "
    ''' <summary>
    ''' Created in OnInitialize; OnSelectionChanged dereferences it, so it is expected to be set
    ''' before any selection change arrives.
    ''' </summary>
    Private SendEmailAction As Microsoft.ManagementConsole.Action = Nothing
    ''' <summary>
    ''' Stays Nothing unless the MMC product version check in OnInitialize passes.
    ''' </summary>
    Private ViewInExplorerAction As Microsoft.ManagementConsole.Action = Nothing
#End Region

#Region " Implementation of OnInitialise() "
    ''' <summary>
    ''' Configures the base view: a toggleable status column with enabled and disabled icons, the
    ''' Properties verb, double-click opening properties, and filtering.
    ''' </summary>
    Public Sub New()
        Me.ItemStatusControlEnabled = True
        Me.EnabledIconIndex = BrateTecSnapIn.GetIconIndex("Mailbox")
        Me.DisabledIconIndex = BrateTecSnapIn.GetIconIndex("MailboxDisabled")
        Me.PropertiesVerbEnabled = True
        Me.DoubleClickOpensProperties = True
        Me.FilteringEnabled = True
    End Sub
    ''' <summary>
    ''' Yields Nothing when the scope node is not a MailboxesNode, which OnInitialize checks before
    ''' use.
    ''' </summary>
    Private ReadOnly Property MailboxesScopeNode() As MailboxesNode
        Get
            Return TryCast(Me.ScopeNode, MailboxesNode)
        End Get
    End Property
    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)

        'Adding action dynamically.
        Try
            Dim Node As MailboxesNode = Me.MailboxesScopeNode
            ' The flag is read through the type, so it is shared across instances and guards
            ' InitActions. Any exception is swallowed so the list still loads.
            If Node IsNot Nothing AndAlso MailboxesNode.bActionsInitialized = False Then Node.InitActions()
        Catch Ex As Exception
        End Try

        ' Enabling Delete is what routes the console's delete command to OnDelete below.
        Me.SelectionData.EnabledStandardVerbs = Me.SelectionData.EnabledStandardVerbs Or StandardVerbs.Delete

        ' The tag string "SendEmail" is what OnSelectionAction matches on; -1 is passed as the
        ' image index.
        Me.SendEmailAction = New Microsoft.ManagementConsole.Action("Send Email...", "Send an email to this mailbox", -1, "SendEmail")
        Me.SelectionData.ActionsPaneItems.Add(Me.SendEmailAction)

        If GetMMCProductVersion("") > 8 Then
            Me.ViewInExplorerAction = New Microsoft.ManagementConsole.Action("View in Explorer...", "View mailbox files on disk", -1, "ViewInExplorer")
            Me.SelectionData.ActionsPaneItems.Add(Me.ViewInExplorerAction)
        End If

        ' Column order is fixed: 0 name, 1 disk usage, 2 inbox count, 3 status, 4 quota, 5
        ' friendly name, 6 redirection. GetRowDataForMailbox and UpdateMailboxSizes build their
        ' row lists in this same order.
        AddColumn("Mailbox", 150, False, System.Windows.Forms.HorizontalAlignment.Left)
        AddColumn("Disk Usage (Kb)", 150, System.Windows.Forms.HorizontalAlignment.Right)
        AddColumn("Inbox Messages", 100, System.Windows.Forms.HorizontalAlignment.Right)
        AddColumn("Status", 100, True, System.Windows.Forms.HorizontalAlignment.Left)
        AddColumn("Quota", 100, False, System.Windows.Forms.HorizontalAlignment.Left)
        AddColumn("Friendly Name", 100, False, System.Windows.Forms.HorizontalAlignment.Left)
        AddColumn("Redirection", 100, False, System.Windows.Forms.HorizontalAlignment.Left)

        'Populating the result pane.
        Me.PopulateAsynchronously(status)
    End Sub
#End Region

#Region " Override for OnSelection()"
    Protected Overrides Sub OnSelectionAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnSelectionAction(action, status)

        ' The action is cast to ActionsPaneItem and dispatched on its tag; tags other than these
        ' two do nothing beyond the base handling.
        Select Case CType(action, ActionsPaneItem).Tag
            Case "SendEmail"
                Me.SendEmail()
            Case "ViewInExplorer"
                OpenInExplorer()
        End Select
    End Sub

    Private Sub SendEmail()
        Dim Mailboxes As ArrayList = Me.SelectedItems

        ' Acts only for exactly one selected item, matching the enable rule in OnSelectionChanged.
        If Mailboxes.Count = 1 Then
            Dim oMailbox As Mailbox = CType(Mailboxes(0), Mailbox)
            frmEmailUsers.SendMail(Me.PostOfficeName, oMailbox.MailboxName)
        End If
    End Sub

    Private Sub OpenInExplorer()
        Try

            Dim Mailboxes As ArrayList = Me.SelectedItems
            If Mailboxes.Count = 1 Then
                Dim oMailbox As Mailbox = CType(Mailboxes(0), Mailbox)
                ' Built by plain concatenation without an existence check. Example: mail root
                ' "D:\Mail", post office "sales", mailbox "bob" gives
                ' "D:\Mail\sales\mailroot\bob".
                Dim MailboxFolder As String = modConfig.GetMailRoot(HostAddress) + "\" + PostOfficeName + "\mailroot\" + oMailbox.MailboxName
                Process.Start("explorer.exe", MailboxFolder)
            End If
        Catch ex As Exception
            ' Any failure, including building the path, is reported in a message box rather than
            ' propagated.
            MsgBox("Could not open Explorer at users mailbox. Error: " & ex.Message)
        End Try
    End Sub

    Protected Overrides Sub OnSelectionChanged()
        MyBase.OnSelectionChanged()
        ' Enabled exactly when one item is selected; zero or several selections disable it.
        Me.SendEmailAction.Enabled = Me.SelectedItems.Count = 1
    End Sub
#End Region

#Region " Implementation of OnAddPropertyPages() "
    ''' <summary>
    ''' Pages are added only for a single selection, and every page shares one dictionary with the
    ''' keys postoffice, mailbox and host. The edition is looked up once and reused, except for the
    ''' Auth Policies check, which queries it again.
    ''' </summary>
    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Dim Mailboxes As ArrayList = Me.SelectedItems
        If Mailboxes.Count = 1 Then
            Dim oMailbox As Mailbox = CType(Mailboxes(0), Mailbox)

            ' Now, add a new property page constructed in whatever way is appropriate for your
            ' snap-in.
            Dim ContextParams As New Dictionary(Of String, Object)
            ContextParams.Add("postoffice", Me.PostOfficeName)
            ContextParams.Add("mailbox", oMailbox.MailboxName)
            ContextParams.Add("host", Me.HostAddress)
            Dim Edition As CylaTiaEdition = modLicense.GetCylaTiaEdition(Me.HostAddress)

            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgMailbox, ContextParams, Me, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Addresses", New ppgMailboxMappings, ContextParams, Me, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Redirection", New ppgMailboxRedirection, ContextParams, Me, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Actions", New ppgMailboxAutoresponder, ContextParams, Me, Nothing))
            ' The Messages page appears only when ServerComponentIsInstalled reports true.
            If ServerComponentIsInstalled() Then
                propertyPageCollection.Add(New GenericPropertyPage("Messages", New ppgMailboxMessages, ContextParams, Me, Nothing))
            End If
            If Edition >= CylaTiaEdition.Pro Then propertyPageCollection.Add(New GenericPropertyPage("POP Retrieval", New ppgPOPCItemList, ContextParams, Me, Nothing))

            If IsEnterpriseInstalled(Me.HostAddress) Then propertyPageCollection.Add(New GenericPropertyPage("Filters", New ppgMailboxFilters, ContextParams, Me, Nothing))
            If Edition >= CylaTiaEdition.Pro Then propertyPageCollection.Add(New GenericPropertyPage("Web Mail", New ppgWebmailPOOptions, ContextParams, Me, Nothing))

            ' Services, Restrictions and Public Folders need the enterprise install. Contact
            ' Details additionally needs product version 2 or higher, and Spam needs 3 or higher.
            If IsEnterpriseInstalled(Me.HostAddress) Then
                propertyPageCollection.Add(New GenericPropertyPage("Services", New ppgServiceSelection, ContextParams, Me, Nothing))
                propertyPageCollection.Add(New GenericPropertyPage("Restrictions", New ppgMailboxRestrictions, ContextParams, Me, Nothing))
                propertyPageCollection.Add(New GenericPropertyPage("Public Folders", New ppgMessageStore, ContextParams, Me, Nothing))

                If CylaTia.Administration.modConfig.GetProductVersion("") >= 2 Then
                    propertyPageCollection.Add(New GenericPropertyPage("Contact Details", New ppgMailboxContactProperties, ContextParams, Me, Nothing))
                End If

                If CylaTia.Administration.modConfig.GetProductVersion("") >= 3 Then
                    propertyPageCollection.Add(New GenericPropertyPage("Spam", New ppgMailboxSpam, ContextParams, Me, Nothing))
                End If
            End If

            ' Uses non-short-circuit And, so both version and edition are always evaluated. This
            ' page receives Nothing instead of Me as its fourth argument.
            If GetMMCProductVersion("") > 8 And GetCylaTiaEdition(HostAddress) >= CylaTiaEdition.Pro Then
                propertyPageCollection.Add(New GenericPropertyPage("Auth Policies", New ppgAuthPolicy, ContextParams, Nothing, Nothing))
            End If
        End If

    End Sub
#End Region

#Region " Status Functions "
    ''' <summary>
    ''' The stored integer status goes through the same helper SetItemStatus uses for the opposite
    ''' direction.
    ''' </summary>
    Protected Overrides Function GetItemStatus(ByVal Item As Object) As ItemStatus
        Dim oMailbox As Mailbox = CType(Item, Mailbox)
        Return GetCylaTiaStatusFromItemStatus(oMailbox.Status)
    End Function

    ''' <summary>
    ''' Applies a status in two writes: the mailbox record, then the login record named
    ''' mailbox@postoffice. Success needs both to return 1. Example: enabling with EditMailbox
    ''' returning 1 but GetLogin failing shows an error, restores the old status, rewrites the
    ''' mailbox with it, and returns the inverted status so the row keeps its previous state.
    ''' </summary>
    Protected Overrides Function SetItemStatus(ByVal Item As Object, ByVal Status As ItemStatus) As ItemStatus
        ' Change the status of this connector.
        Dim oMailbox As Mailbox = CType(Item, Mailbox)
        Dim mbOldStatus As Integer = oMailbox.Status
        oMailbox.Status = GetCylaTiaStatusFromItemStatus(Status)

        Dim rc As ItemStatus = Status
        Dim bSuccess As Boolean = False
        Dim bMailboxEdited As Boolean = False
        ' If this first write fails, no message is shown here, and bMailboxEdited stays False so
        ' no rollback write is attempted.
        If oMailbox.EditMailbox(oMailbox.Postoffice, oMailbox.MailboxName, oMailbox.RedirectAddress, oMailbox.RedirectStatus, oMailbox.Status, oMailbox.Limit, oMailbox.Size) = 1 Then
            bMailboxEdited = True
            Using ip As New Login
                ip.Host = Me.HostAddress
                ip.SetHost()

                ip.Account = oMailbox.Postoffice
                ip.Description = ""
                ip.Password = ""
                ip.Rights = ""
                ip.Status = -1
                ' Example: mailbox "bob" in post office "sales" gives the login user name
                ' "bob@sales".
                ip.UserName = oMailbox.MailboxName & "@" & oMailbox.Postoffice
                If ip.GetLogin = 1 Then
                    ' Every argument except the status is taken from ip as it stands after
                    ' GetLogin, so only the status changes.
                    If ip.EditLogin(ip.UserName, oMailbox.Status, ip.Password, ip.Account, ip.Description, ip.LoginAttempts, ip.LastAttempt, ip.LastSuccessfulLogin, ip.Rights) = 1 Then
                        bSuccess = True
                    Else
                        MessageBox.Show("Failed to change the status of the mailbox login configuration.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show("Failed to retrieve the mailbox login configuration.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Using
        End If

        If bSuccess = False Then
            oMailbox.Status = mbOldStatus
            If bMailboxEdited Then oMailbox.EditMailbox(oMailbox.Postoffice, oMailbox.MailboxName, oMailbox.RedirectAddress, oMailbox.RedirectStatus, oMailbox.Status, oMailbox.Limit, oMailbox.Size)
            rc = InvertItemStatus(Status)
        End If

        Return rc
    End Function

    ''' <summary>
    ''' The status child node for an item is identified by the mailbox name.
    ''' </summary>
    Protected Overrides Function GetItemStatusScopeNodeDisplayName(ByVal Item As Object) As String
        Dim oMailbox As Mailbox = CType(Item, Mailbox)
        Return oMailbox.MailboxName
    End Function

    Protected Overrides Sub OnDelete(ByVal status As Microsoft.ManagementConsole.SyncStatus)
        MyBase.OnDelete(status)
        Dim Progress As New Progress(status)
        Progress.Initialise("Deleting Selected Mailboxes", "Waiting for user confirmation")
        Dim Mailboxes As ArrayList = Me.SelectedItems
        ' Example messages: one item gives "...delete the 'bob' mailbox? This will delete all
        ' messages for this mailbox."; three items give "...delete the 3 selected mailboxes? ...
        ' these mailboxes."
        Dim msg As String = "Are you sure you wish to delete the "
        If Mailboxes.Count > 1 Then
            msg &= String.Format("{0} selected mailboxes?", Mailboxes.Count)
        Else
            msg &= "'" & Me.SelectionData.DisplayName & "' mailbox?"
        End If
        msg &= " This will delete all messages for " & IIf(Mailboxes.Count > 1, "these mailboxes.", "this mailbox.")

        If ShowMessageboxForConsole(Me.SnapIn.Console, msg, "Confirm Mailbox Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then
            Progress.Initialise("Deleting Selected Mailboxes", -1, "")
            Dim FailedMailboxes As New List(Of Mailbox)

            For Each oMailbox As Mailbox In Mailboxes
                Try
                    ' Entries with an empty post office or mailbox name are skipped without error
                    ' and are not counted as failures, so RemoveSelectedItems still drops them
                    ' from the list.
                    If Not String.IsNullOrEmpty(oMailbox.Postoffice) Then
                        If Not String.IsNullOrEmpty(oMailbox.MailboxName) Then
                            DeleteMailbox(oMailbox.Postoffice, oMailbox.MailboxName)
                            If Me.DynamicChildrenScopeNode IsNot Nothing Then
                                Me.DynamicChildrenScopeNode.RemoveStatusChildNode(oMailbox.MailboxName)
                            End If
                        End If
                    End If
                Catch ex As System.Exception
                    MessageBox.Show("Error deleting mailbox. Error:" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    FailedMailboxes.Add(oMailbox)
                End Try
                ' Progress advances for every mailbox, whether it was deleted, skipped or failed.
                Progress.Increment(oMailbox.MailboxName)
            Next

            ' All selected rows are removed first, then failed ones are re-added one by one;
            ' AddMailbox re-sorts after each.
            Me.RemoveSelectedItems()
            For Each oFailed As Mailbox In FailedMailboxes
                Me.AddMailbox(oFailed)
            Next
        End If

        ' Runs even when the user answers No, closing the progress shown before the prompt.
        Progress.Complete("")
    End Sub
#End Region

#Region " PopulateImplementation "
    ''' <summary>
    ''' List changes are marshalled through SnapIn.Invoke rather than made directly, and Progress is
    ''' updated throughout.
    ''' </summary>
    Protected Overrides Sub PopulateImplementation()
        'Populating the mailboxes in the selected postoffice.
        Me.Progress.Initialise("Loading Mailboxes", -1, "")

        Dim aryMailboxes As New List(Of Mailbox)
        Dim oMailbox As Mailbox

        ' One Mailbox object acts as the enumeration cursor. Before FindFirstMailbox and before
        ' each FindNextMailbox, only the post office is set and the other fields are reset to ""
        ' or -1, with Size set to -2 or -3 depending on the display method.
        Using Mailbox As New Mailbox
            Mailbox.Host = HostAddress
            Mailbox.SetHost()
            Mailbox.Postoffice = PostOfficeName
            Mailbox.MailboxName = ""
            Mailbox.RedirectAddress = ""
            Mailbox.RedirectStatus = -1
            Mailbox.Limit = -1
            If gMailboxDisplayMethod <> CylaTia.Administration.DisplaySetting.SemiSizer Then
                Mailbox.Size = -2
            Else
                Mailbox.Size = -3
            End If
            Mailbox.Status = -1

            If Mailbox.FindFirstMailbox() = 1 Then
                Do
                    ' The cursor's fields are overwritten by each FindNextMailbox and the object
                    ' is disposed at End Using, so each entry is copied first.
                    oMailbox = CloneMailboxStruct(Mailbox)
                    aryMailboxes.Add(oMailbox)

                    ' On shutdown the method returns before any row is added and without
                    ' completing the progress.
                    If Me.ShuttingDown Then Exit Sub

                    Me.Progress.Increment(Mailbox.MailboxName)
                    Mailbox.Postoffice = PostOfficeName
                    Mailbox.MailboxName = ""
                    Mailbox.RedirectAddress = ""
                    Mailbox.RedirectStatus = -1
                    Mailbox.Limit = -1
                    Mailbox.Size = IIf(gMailboxDisplayMethod <> CylaTia.Administration.DisplaySetting.SemiSizer, -2, -3)
                    Mailbox.Status = -1
                Loop While Mailbox.FindNextMailbox() = 1
            End If
        End Using

        ' All enumerated mailboxes are added in a single call.
        Me.SnapIn.Invoke(New System.Action(Of List(Of Mailbox))(AddressOf AddMailboxes), New Object() {aryMailboxes})

        'Getting all mailbox disk sizes.
        If Not IsRemote(Me.HostAddress) And gMailboxDisplayMethod <> CylaTia.Administration.DisplaySetting.NoSize Then
            Me.Progress.Initialise("Calculating Mailbox Sizes", aryMailboxes.Count, "")

            Dim MailRoot As String = modConfig.GetMailRoot(HostAddress)
            Dim InboxPath As String, MailboxPath As String
            Dim Mailbox As String, MessageCount As String
            Dim oMailboxDirectory As DirectoryInfo
            Dim oInboxDirectory As DirectoryInfo

            For Each oMailbox In aryMailboxes
                MailboxPath = MailRoot + "\" + oMailbox.Postoffice + "\MAILROOT\" + oMailbox.MailboxName
                oMailboxDirectory = New DirectoryInfo(MailboxPath)

                ' These defaults stay for display methods other than ActualSize and SemiSizer.
                Mailbox = "-"
                MessageCount = "-"

                ' Check if the administrator wants to show the actual size of the mailbox.
                Select Case gMailboxDisplayMethod
                    Case CylaTia.Administration.DisplaySetting.ActualSize
                        ' ActualSize sums *.MAI files via GetDirectorySize. The inbox count is the
                        ' number of *.MAI files directly in the "inbox" subfolder, converted
                        ' implicitly to a string.
                        Mailbox = GetDirectorySize(MailboxPath, "*.MAI")
                        oInboxDirectory = New DirectoryInfo(oMailboxDirectory.FullName + "\inbox")
                        If oInboxDirectory.Exists Then
                            MessageCount = oInboxDirectory.GetFiles("*.MAI").Length
                        Else
                            MessageCount = "-"
                        End If

                    Case CylaTia.Administration.DisplaySetting.SemiSizer
                        ' SemiSizer reuses the Size returned during enumeration. The count comes
                        ' from the cached Inbox status and stays "N/A" when that lookup does not
                        ' return 1 or throws.
                        Mailbox = oMailbox.Size
                        MessageCount = "N/A"

                        ' Get the information for the inbox.
                        Dim inboxFolderStatus As CylaTia.MailFolders.IFOLDERSTATUSTYPE = Nothing
                        Try
                            If CylaTia.MailFolders.GetCachedStatus(oMailbox.Postoffice, oMailbox.MailboxName, "Inbox", inboxFolderStatus) = 1 Then
                                MessageCount = inboxFolderStatus.NumMessages
                            End If
                        Catch ex As Exception
                        End Try

                End Select

                ' One Invoke per mailbox, so rows fill in progressively as each size is found.
                Me.SnapIn.Invoke(New UpdateMailboxSizesSignature(AddressOf UpdateMailboxSizes), New Object() {oMailbox.MailboxName, Mailbox, MessageCount})

                If Me.ShuttingDown Then Exit Sub

                Me.Progress.Increment(oMailbox.MailboxName)
            Next
        End If

        Me.Progress.Complete("")
    End Sub

    ''' <summary>
    ''' Copies the eight fields shown; SetHost is not called on the copy.
    ''' </summary>
    Private Function CloneMailboxStruct(ByVal oMailbox As Mailbox) As Mailbox
        Dim Mailbox As New Mailbox
            Mailbox.Host = oMailbox.Host
            Mailbox.Limit = oMailbox.Limit
            Mailbox.MailboxName = oMailbox.MailboxName
            Mailbox.Postoffice = oMailbox.Postoffice
            Mailbox.RedirectAddress = oMailbox.RedirectAddress
            Mailbox.RedirectStatus = oMailbox.RedirectStatus
            Mailbox.Size = oMailbox.Size
            Mailbox.Status = oMailbox.Status
            Return Mailbox
    End Function

    ''' <summary>
    ''' Used to re-add mailboxes whose deletion failed, and it re-sorts by name after every insert.
    ''' </summary>
    Public Sub AddMailbox(ByVal oMailbox As Mailbox)
        Me.AddItem(oMailbox.MailboxName, GetRowDataForMailbox(oMailbox), oMailbox)
        Me.Sort(0, SortOrder.Ascending)
    End Sub

    ''' <summary>
    ''' Builds all item data first and adds it in one call. A shutdown during the loop returns
    ''' without adding anything.
    ''' </summary>
    Private Sub AddMailboxes(ByVal Mailboxes As List(Of Mailbox))
        Dim Items As New List(Of MmcDoubleClickListViewControl.ItemData)
        For Each oMailbox As Mailbox In Mailboxes
            Items.Add(New MmcDoubleClickListViewControl.ItemData(oMailbox.MailboxName, GetRowDataForMailbox(oMailbox), oMailbox))

            If Me.ShuttingDown Then Exit Sub
        Next

        Me.AddItems(Items)
        Me.Sort(0, SortOrder.Ascending)
    End Sub

    Private Function GetRowDataForMailbox(ByVal oMailbox As Mailbox) As List(Of Object)
        Dim sMailboxSize As String

        Dim ColumnData As New List(Of Object)
        ColumnData.Add(oMailbox.MailboxName)

        sMailboxSize = "-"
        ' Size and count start as "-" and are later replaced by UpdateMailboxSizes. They are "N/A"
        ' when sizes are never computed, which is the same condition PopulateImplementation tests.
        If gMailboxDisplayMethod = CylaTia.Administration.DisplaySetting.NoSize OrElse IsRemote(Me.HostAddress) Then sMailboxSize = "N/A"

        ColumnData.Add(sMailboxSize)
        ColumnData.Add(sMailboxSize)
        ' Any nonzero stored status counts as enabled.
        ColumnData.Add(Me.GetStatusString(Me.ItemStatusFromEnabledState(oMailbox.Status <> 0)))

        ' A limit of -1 is shown as "Unlimited"; any other value is shown as is.
        If oMailbox.Limit = -1 Then
            ColumnData.Add("Unlimited")
        Else
            ColumnData.Add(oMailbox.Limit)
        End If

        ' The friendly name is read from system option "2" under the key "postoffice/mailbox", for
        ' example "sales/bob", and then MIME-header decoded as UTF-8.
        Dim sTemp = SystemOption.GetSystemOption("2", oMailbox.Postoffice & "/" & oMailbox.MailboxName, "DisplayName", "", Me.HostAddress)
        ColumnData.Add(PriraTo.TransferEncoding.DecodeMIMEHeader(sTemp, "UTF-8", False, False))

        ' The redirect address is shown only when RedirectStatus is positive; otherwise the column
        ' is blank.
        If oMailbox.RedirectStatus > 0 Then
            ColumnData.Add(oMailbox.RedirectAddress)
        Else
            ColumnData.Add("")
        End If

        Return ColumnData
    End Function

    Public Sub UpdateMailboxSizes(ByVal MailboxName As String, ByVal Size As String, ByVal InboxMessageCount As String)
        Dim NewRowData As New List(Of Object)

        ' The Nothing at index 0 keeps the list aligned with the column order, so Size and the
        ' count land in columns 1 and 2.
        NewRowData.Add(Nothing)
        NewRowData.Add(Size)
        NewRowData.Add(InboxMessageCount)

        Me.UpdateItem(MailboxName, -1, NewRowData, Nothing)
    End Sub

    ''' <summary>
    ''' Matches UpdateMailboxSizes so PopulateImplementation can pass it to SnapIn.Invoke with three
    ''' string arguments.
    ''' </summary>
    Private Delegate Sub UpdateMailboxSizesSignature(ByVal MailboxName As String, ByVal Size As String, ByVal InboxMessageCount As String)
#End Region

#Region " Helper Functions "
    Private ReadOnly Property PostOfficeName() As String
        Get
            ' Assumes the view's scope node has a parent; its display name is used as the post
            ' office in paths, login names and property-page context.
            Return ScopeNode.Parent.DisplayName
        End Get
    End Property
#End Region
End Class
