' Lists the mailing lists of one post office in a console view with name, status and description
' columns, and handles actions, property pages, status toggles and deletion for the selection.
' OnInitialize builds the columns, the Delete verb and the list actions before asynchronous
' population, which feeds rows through AddItem or AddItems. ListName is the row key and also
' identifies the list to ListNode handlers, to status child nodes and to the server. The post
' office name comes from the parent scope node, and the host for property pages comes from the
' dynamic children node when it is a ListsNode.
Imports System.Windows.Forms

Public Class ListsListView
    Inherits MmcDoubleClickListView

    ''' <summary>
    ''' Same setup as the groups view: per-item status toggling with list icons, and double-click
    ''' opening the property pages.
    ''' </summary>
    Public Sub New()
        Me.ItemStatusControlEnabled = True
        Me.EnabledIconIndex = BrateTecSnapin.GetIconIndex("List")
        Me.DisabledIconIndex = BrateTecSnapin.GetIconIndex("ListDisabled")

        Me.PropertiesVerbEnabled = True
        Me.DoubleClickOpensProperties = True
    End Sub


    ''' <summary>
    ''' Only a single selected list is handled, and the actions-pane item's Tag string is passed to
    ''' ListNode as the action name.
    ''' </summary>
    Protected Overrides Sub OnSelectionAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnSelectionAction(action, status)

        Dim selectedItems As ArrayList = Me.SelectedItems

        If selectedItems.Count <> 1 Then Return

        Dim list As List = selectedItems.Item(0)

        ListNode.HandleListAction(CStr(CType(action, Microsoft.ManagementConsole.ActionsPaneItem).Tag), PostOfficeName, list.ListName, HostAddress)
    End Sub


    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)

        AddColumn("List Name", 200)
        AddColumn("Status", 100, True)
        AddColumn("Description", 300)

        SelectionData.EnabledStandardVerbs = SelectionData.EnabledStandardVerbs Or Microsoft.ManagementConsole.StandardVerbs.Delete

        ListNode.CreateListActions(Me.SelectionData.ActionsPaneItems)

        PopulateAsynchronously(status)
    End Sub


    ''' <summary>
    ''' Pages are built only for exactly one selected list, using ListsScopeNode's host address
    ''' rather than this view's own HostAddress.
    ''' </summary>
    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Dim selectedItems As ArrayList = Me.SelectedItems

        If selectedItems.Count <> 1 Then Return

        Dim list As List = selectedItems.Item(0)

        ListNode.AddPropertyPages(propertyPageCollection, PostOfficeName, list.ListName, Me, DynamicChildrenScopeNode, ListsScopeNode.HostAddress)
    End Sub

    ''' <summary>
    ''' Each selected list is deleted on the server by name and account, and its status child node
    ''' is removed. An exception shows its message and the loop continues, so one failure does not
    ''' stop the rest. Progress completes even when the user answers No.
    ''' </summary>
    Protected Overrides Sub OnDelete(ByVal status As Microsoft.ManagementConsole.SyncStatus)
        MyBase.OnDelete(status)

        Dim progress As Progress = New Progress(status)
        progress.Initialise("Deleting Selected Lists", "Waiting for user confirmation")

        Dim selectedItems As ArrayList = Me.SelectedItems

        Dim confirmationMessage As String = "Are you sure you wish to delete the "

        ' Two selected lists give a prompt ending '2 selected lists?', while a single list quotes
        ' the selection's display name.
        If selectedItems.Count > 1 Then
            confirmationMessage = confirmationMessage & String.Format("{0} selected lists?", selectedItems.Count)
        Else
            confirmationMessage = confirmationMessage & "'" & SelectionData.DisplayName & "' list?"
        End If

        If ShowMessageboxForConsole(Me.SnapIn.Console, confirmationMessage, "Confirm List Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Stop) = DialogResult.Yes Then
            progress.Initialise("Deleting Selected Lists", -1, "")
            For Each list As List In selectedItems
                Try
                    DeleteList(list.ListName, list.AccountName, Me.HostAddress)
                    If Not (DynamicChildrenScopeNode Is Nothing) Then
                        DynamicChildrenScopeNode.RemoveStatusChildNode(list.ListName)
                    End If

                Catch ex As System.Exception
                    MessageBox.Show("Error (DeleteList):" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End Try
                progress.Increment(list.ListName)
            Next
            RemoveSelectedItems()
        End If

        progress.Complete("")
    End Sub


    ''' <summary>
    ''' The stored ListStatus is converted to an integer and passed through
    ''' GetCylaTiaStatusFromItemStatus, the same mapping SetListStatus uses when writing.
    ''' </summary>
    Protected Overrides Function GetItemStatus(ByVal Item As Object) As Console.ItemStatus
        Return CType(MmcDoubleClickListView.GetCylaTiaStatusFromItemStatus(CType(CInt(CType(Item, List).ListStatus), Console.ItemStatus)), Console.ItemStatus)
    End Function

    ''' <summary>
    ''' Changes only the list's status, since every other field is passed back to EditList
    ''' unchanged. A result other than 1 counts as failure: the old ListStatus is restored and
    ''' InvertItemStatus of the requested status is returned instead.
    ''' </summary>
    Public Shared Function SetListStatus(ByVal List As List, ByVal Status As Console.ItemStatus) As Console.ItemStatus
        Dim oldValue As Integer = CInt(List.ListStatus)

        List.ListStatus = GetCylaTiaStatusFromItemStatus(Status)
        SetListStatus = Status

        If (List.EditList(List.Description, List.AccountName, List.ListName, List.ListType, List.ListStatus, _
            List.HeaderAnnotationStatus, List.HeaderAnnotation, List.FooterAnnotationStatus, List.FooterAnnotation, List.ModeratorAddress, _
            List.ListAddress, List.SubscribeMessageFileStatus, List.SubscribeMessageFile, List.UnsubscribeMessageFileStatus, List.UnsubscribeMessageFile, _
            List.SubjectSuffixStatus, List.SubjectSuffix, List.SubjectPrefixStatus, List.SubjectPrefix, _
            List.Owner, List.HelpMessageFileStatus, List.HelpMessageFile, List.RemovalMessageFileStatus, List.RemovalMessageFile, _
            List.ReplyToMode, List.MaxMessageSize, List.PostingMode, List.SubScriptionMode, List.AuthenticationMode, _
            List.Password, List.DigestMode, List.DigestMailbox, List.DigestAnnotationMode, _
            List.DigestAttachmentMode, List.DigestMessageSeparationMode, List.DigestSchedulingStatus, _
            List.DigestSchedulingMode, List.DigestSchedulingInterval, List.FromAddressMode) <> 1) Then

            List.ListStatus = oldValue
            SetListStatus = MmcDoubleClickListView.InvertItemStatus(Status)
        End If
    End Function

    Protected Overrides Function SetItemStatus(ByVal Item As Object, ByVal Status As Console.ItemStatus) As Console.ItemStatus
        Return SetListStatus(CType(Item, List), Status)
    End Function

    ''' <summary>
    ''' The list name is also the display name of the list's status scope node, which is the name
    ''' OnDelete removes.
    ''' </summary>
    Protected Overrides Function GetItemStatusScopeNodeDisplayName(ByVal Item As Object) As String
        Dim list As List = CType(Item, List)
        Return list.ListName
    End Function


    ''' <summary>
    ''' Re-sorts by name ascending after each single row.
    ''' </summary>
    Public Overrides Sub AddItem(ByVal Item As Object)
        Dim list As List = CType(Item, List)

        Dim data As List(Of Object) = GetListRowData(list)

        AddItem(list.ListName, data, list)

        Me.Sort(0, SortOrder.Ascending)
    End Sub

    ''' <summary>
    ''' Builds all rows before adding them in one call, then sorts once.
    ''' </summary>
    Public Overrides Sub AddItems(ByVal Items As System.Collections.Generic.List(Of Object))
        Dim listItems As New List(Of MmcDoubleClickListViewControl.ItemData)
        For Each item In Items
            Dim list As List = CType(item, List)
            Dim data As List(Of Object) = GetListRowData(list)

            listItems.Add(New MmcDoubleClickListViewControl.ItemData(list.ListName, data, list))
        Next

        AddItems(listItems)

        Me.Sort(0, SortOrder.Ascending)
    End Sub


    Private Function GetListRowData(ByVal List As List) As List(Of Object)
        Dim data As List(Of Object) = New List(Of Object)

        data.Add(List.ListName)
        ' Any nonzero ListStatus shows as enabled, so 0 gives the disabled text and 1 gives the
        ' enabled text.
        data.Add(GetStatusString(ItemStatusFromEnabledState(List.ListStatus <> 0)))
        data.Add(List.Description)

        Return data
    End Function

    Protected Overrides Function GetItemKey(ByVal Item As Object) As String
        Dim List As List = CType(Item, List)
        Return List.ListName
    End Function

    Private ReadOnly Property PostOfficeName() As String
        Get
            Dim node As Microsoft.ManagementConsole.ScopeNode = Me.ScopeNode.Parent
            Return node.DisplayName
        End Get
    End Property

    ''' <summary>
    ''' TryCast gives Nothing when the dynamic children node is missing or is not a ListsNode.
    ''' </summary>
    Private ReadOnly Property ListsScopeNode() As ListsNode
        Get
            Return TryCast(DynamicChildrenScopeNode, ListsNode)
        End Get
    End Property

End Class
