' Shows the mailing lists of one post office, whose name is read from the parent node's
' DisplayName. PopulateImplementation runs a FindFirstList/FindNextList search on a single List
' object. For each match it queues a copy onto the snap-in thread with BeginInvoke, where AddList
' turns it into a ListNode child. The "New List" action shows a NewItem dialog wrapping the
' ppgList page and, on OK, adds the new list and selects it in the attached list view.
Imports Microsoft.ManagementConsole

Public Class ListsNode
    Inherits AsyncDynamicChildrenNode
    Sub New()
        Try
            Me.DisplayName = "Lists"
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("Lists")
            Me.SelectedImageIndex = Me.ImageIndex
            Dim fvd As FormViewDescription = New FormViewDescription()
            With fvd
                .DisplayName = "Lists List"
                .ViewType = GetType(ListsListView)
                .ControlType = GetType(MmcDoubleClickListViewControl)
                Me.ViewDescriptions.Add(fvd)
            End With
            Me.ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("New List...", "Create a new list", BrateTecSnapIn.GetIconIndex("CreateNewList"), "NewList"))
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Private _ListsList As ListsListView
    Public ReadOnly Property ListsList() As ListsListView
        Get
            ' TryCast yields Nothing when no view is attached or the view is another type; NewList
            ' checks for that before using it.
            Return TryCast(Me.ListView, ListsListView)
        End Get
    End Property

    Private Sub NewList()
        Try
            Dim ppgList As New ppgList
            Dim Args As New Dictionary(Of String, Object)
            ' The page control receives the post office, an empty list name and the host through
            ' these dictionary keys.
            Args.Add("postoffice", Me.PostOfficeName)
            Args.Add("list", "")
            Args.Add("host", Me.HostAddress)
            Dim ctlProps As New NewItemPropertyPageControl(ppgList, Args)

            ' Configure the NewItem dialog to display the ppgList property page control with the PG, Host, and List name preset
            Dim NewListDlg As New NewItem("Create New List", ctlProps)
            NewListDlg.SplashImage = BrateTecSnapIn.LoadResourceImage("Images_NewListSplashImage.jpg")
            If NewListDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The new list is added only when the page produced a List and a ListsListView is
                ' attached; otherwise the dialog closes with no node added.
                If Not ppgList.List Is Nothing And Not (Me.ListsList Is Nothing) Then
                    AddList(ppgList.List)
                    Me.ListsList.SelectItem(ppgList.List.ListName)
                End If
            End If
            NewListDlg.Dispose()
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Private ReadOnly Property PostOfficeName() As String
        Get
            ' The node must sit under a parent; with no parent this throws, and the caller's Catch
            ' reports it.
            Dim ParentNode As ScopeNode = Me.Parent
            Return ParentNode.DisplayName
        End Get
    End Property

    Public Overrides Sub PerformAction(action As Microsoft.ManagementConsole.Action, status As Microsoft.ManagementConsole.AsyncStatus)
        If action.Tag = "NewList" Then
            Me.NewList()
        End If
    End Sub

    Protected Overrides Sub PopulateImplementation()
        Try
            ' Complete is called after the Try block, so the progress display finishes even when
            ' the search throws part-way.
            Me.Progress.Initialise("Loading Lists", -1, "")

            Dim ParentNode As ScopeNode = Me.Parent
            Dim List As New List
            ' Initialise list
            With List
                .Host = Me.HostAddress
                .SetHost()

                ' Initialise the search parameters to find all lists
                .AccountName = ParentNode.DisplayName
                .ListName = ""
                .ListStatus = -1
                .ListType = -1
                .ModeratorAddress = ""
                .Description = ""
                .HeaderAnnotation = ""
                .FooterAnnotation = ""
                .ListAddress = ""
                .HeaderAnnotationStatus = -1
                .FooterAnnotationStatus = -1

                ' A return of 1 means a match was loaded into the object's fields; any other value
                ' ends the search, as the loop condition also shows.
                If .FindFirstList() = 1 Then
                    Do
                        ' BeginInvoke queues AddList to run later, while the same List object is
                        ' overwritten by the next search, so each queued call needs its own clone.
                        Me.SnapIn.BeginInvoke(New Action(Of List)(AddressOf AddList), New Object() {CloneListStruct(List)})
                        Me.Progress.Increment(.ListName)

                        ' Reset the search parameters to find all lists
                        .AccountName = ParentNode.DisplayName
                        .ListName = ""
                        .ListStatus = -1
                        .ListType = -1
                        .ModeratorAddress = ""
                        .Description = ""
                        .HeaderAnnotation = ""
                        .FooterAnnotation = ""
                        .ListAddress = ""
                        .HeaderAnnotationStatus = -1
                        .FooterAnnotationStatus = -1
                    Loop Until .FindNextList() <> 1
                End If
            End With
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
        Me.Progress.Complete("")
    End Sub

    ''' <summary>
    ''' Copies every property the clone needs by hand into a new List on the same host; a property
    ''' missing here would be lost in the ListNode built from the copy.
    ''' </summary>
    Private Function CloneListStruct(List As List) As List
        Dim lst As New List
        With lst
            ' SetHost follows the Host assignment, the same order used before a search.
            .Host = List.Host : .SetHost()
            .Description = List.Description
            .AccountName = List.AccountName
            .ListName = List.ListName
            .ListType = List.ListType
            .ListStatus = List.ListStatus
            .HeaderAnnotationStatus = List.HeaderAnnotationStatus
            .HeaderAnnotation = List.HeaderAnnotation
            .FooterAnnotationStatus = List.FooterAnnotationStatus
            .FooterAnnotation = List.FooterAnnotation
            .ModeratorAddress = List.ModeratorAddress
            .ListAddress = List.ListAddress
            .SubscribeMessageFileStatus = List.SubscribeMessageFileStatus
            .SubscribeMessageFile = List.SubscribeMessageFile
            .UnsubscribeMessageFileStatus = List.UnsubscribeMessageFileStatus
            .UnsubscribeMessageFile = List.UnsubscribeMessageFile
            .SubjectSuffixStatus = List.SubjectSuffixStatus
            .SubjectSuffix = List.SubjectSuffix
            .SubjectPrefixStatus = List.SubjectPrefixStatus
            .SubjectPrefix = List.SubjectPrefix
            .Owner = List.Owner
            .HelpMessageFileStatus = List.HelpMessageFileStatus
            .HelpMessageFile = List.HelpMessageFile
            .RemovalMessageFileStatus = List.RemovalMessageFileStatus
            .RemovalMessageFile = List.RemovalMessageFile
            .ReplyToMode = List.ReplyToMode
            .MaxMessageSize = List.MaxMessageSize
            .PostingMode = List.PostingMode
            .SubScriptionMode = List.SubScriptionMode
            .AuthenticationMode = List.AuthenticationMode
            .Password = List.Password
            .DigestMode = List.DigestMode
            .DigestMailbox = List.DigestMailbox
            .DigestAnnotationMode = List.DigestAnnotationMode
            .DigestAttachmentMode = List.DigestAttachmentMode
            .DigestMessageSeparationMode = List.DigestMessageSeparationMode
            .DigestSchedulingStatus = List.DigestSchedulingStatus
            .DigestSchedulingMode = List.DigestSchedulingMode
            .DigestSchedulingInterval = List.DigestSchedulingInterval
            .FromAddressMode = List.FromAddressMode
        End With
        Return lst
    End Function

    ''' <summary>
    ''' Called from the UI thread, either directly after the new-list dialog or through the
    ''' BeginInvoke queue during population.
    ''' </summary>
    Public Sub AddList(ByVal List As List)
        Try
            Me.AddStatusNode(New ListNode(List), List)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class
