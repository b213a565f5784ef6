' Shows keyed rows in a WinForms ListView hosted as an MMC form view, keeping every row's values
' in RowsData and the shown subset in FilteredRowsData or in the ListView's items. Callers add
' rows directly with AddItem/AddItems, or with AddItemToCache, which switches the ListView into
' virtual mode; there rows are built on demand by the RetrieveVirtualItem and CacheVirtualItems
' handlers from the dictionary position. Setting Filter rebuilds the shown subset, and Sort orders
' it through TypedListViewSorter, which reads the same RowsData instance. Public members called
' off the UI thread marshal themselves onto it through Invoke or BeginInvoke. Selection changes
' are copied into the form view's SelectionData, so Initialize must run before the user can
' select.
Imports Microsoft.ManagementConsole
Imports System.Windows.Forms

Partial Public Class MmcDoubleClickListViewControl
    Inherits System.Windows.Forms.UserControl
    Implements IFormViewControl

    ''' <summary>
    ''' Set only in Initialize; the selection, context-menu and image-loading code all dereference
    ''' it.
    ''' </summary>
    Private FormView As MmcDoubleClickListView = Nothing
    ''' <summary>
    ''' Holds the same dictionary instance as RowsData, so RowsData is only ever cleared, never
    ''' reassigned, or sorting would look up stale rows.
    ''' </summary>
    Private Sorter As TypedListViewSorter = Nothing
    ''' <summary>
    ''' Every row keyed by ItemKey, whether or not it passes the filter or is currently shown.
    ''' </summary>
    Private RowsData As Dictionary(Of String, ItemData) = Nothing
    ''' <summary>
    ''' In virtual mode with a non-empty Filter, the rows that pass it; its enumeration position is
    ''' the virtual index.
    ''' </summary>
    Private FilteredRowsData As Dictionary(Of String, ItemData) = Nothing
    ''' <summary>
    ''' Window of prebuilt virtual items; element i is the item for virtual index FirstVirtualItem +
    ''' i.
    ''' </summary>
    Private ListCache As ListViewItem() = Nothing
    Private FirstVirtualItem As Integer
    ''' <summary>
    ''' -1 means the registry has not been read yet; afterwards it is 1 or 0 and is never reread.
    ''' </summary>
    Private _TroubleshootingMode As Integer = -1
    Private ListIsInVirtualMode As Boolean = False
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Dock = DockStyle.Fill

        ' Both dictionaries exist from construction on, so later code only clears them.
        RowsData = New Dictionary(Of String, ItemData)()
        FilteredRowsData = New Dictionary(Of String, ItemData)()

        ' The image lists start empty; Initialize fills them from the snap-in so IconIndex values
        ' follow the snap-in's image order.
        List.SmallImageList = New ImageList()
        List.SmallImageList.ColorDepth = ColorDepth.Depth32Bit

        List.LargeImageList = New ImageList()
        List.LargeImageList.ColorDepth = ColorDepth.Depth32Bit
        List.LargeImageList.ImageSize = New System.Drawing.Size(32, 32)

        ' The sorter keeps this exact dictionary, which is why ClearItems clears it instead of
        ' replacing it.
        Sorter = New TypedListViewSorter(RowsData)
        List.ListViewItemSorter = Sorter
    End Sub

    Private Sub List_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List.Resize

    End Sub

    ''' <summary>
    ''' Serves one virtual item: from ListCache when the index lies in the cached window, otherwise
    ''' built from the row at that position in the filtered or full dictionary.
    ''' </summary>
    Private Sub List_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles List.RetrieveVirtualItem

        ' If we have the item request within our cache, return it...
        If (ListCache IsNot Nothing) AndAlso (e.ItemIndex >= FirstVirtualItem) AndAlso (e.ItemIndex < FirstVirtualItem + ListCache.Length) Then
            ' Example: FirstVirtualItem = 20 and ItemIndex = 23 gives ListCache(3).
            e.Item = ListCache(e.ItemIndex - FirstVirtualItem)
        Else

            ' A non-empty Filter means the view shows FilteredRowsData; an empty one means it
            ' shows all of RowsData.
            If (Filter.Length > 0) Then

                ' Otherwise, create a list item based on whether we are filtered or not.
                If (FilteredRowsData Is Nothing) OrElse (FilteredRowsData.Count = 0) Then
                    ' With nothing to show, the size is dropped to 0 and e.Item is left unset.
                    List.VirtualListSize = 0
                Else
                    ' Keys(e.ItemIndex) takes the key at that position in the dictionary's
                    ' enumeration order, which is the order the view presents in virtual mode.
                    e.Item = CreateListViewItemFromItemData(FilteredRowsData(FilteredRowsData.Keys(e.ItemIndex)))
                End If

            Else

                ' Otherwise, create a list item based on whether we are filtered or not.
                If RowsData Is Nothing OrElse RowsData.Count = 0 Then
                    List.VirtualListSize = 0
                Else
                    e.Item = CreateListViewItemFromItemData(RowsData(RowsData.Keys(e.ItemIndex)))
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Prebuilds the range the ListView is about to draw into ListCache, after first correcting
    ''' VirtualListSize to the count of the dictionary in use.
    ''' </summary>
    Private Sub List_CacheVirtualItems(ByVal sender As Object, ByVal e As System.Windows.Forms.CacheVirtualItemsEventArgs) Handles List.CacheVirtualItems

        ' Make sure the virtual list size is correct (this may change depending on the sort).
        If (Filter.Length = 0) Then
            ' The size follows RowsData without a filter and FilteredRowsData with one, since
            ' AddItemToCache may have left it at a placeholder of 1.
            If List.VirtualListSize <> RowsData.Count Then
                List.VirtualListSize = RowsData.Count
            End If
        ElseIf List.VirtualListSize <> FilteredRowsData.Count Then
            List.VirtualListSize = FilteredRowsData.Count
        End If

        ' If we already have this range, no need to do anything.
        If (ListCache IsNot Nothing) AndAlso (e.StartIndex >= FirstVirtualItem) AndAlso (e.EndIndex < FirstVirtualItem + ListCache.Length) Then
            Exit Sub
        End If

        ' Get everything that we need to handle the request.
        FirstVirtualItem = e.StartIndex
        ' EndIndex is inclusive, so the range needs FullCount + 1 items.
        Dim FullCount As Integer = e.EndIndex - e.StartIndex
        ' A VB array bound is the upper index, so this holds FullCount + 1 items; e.g. StartIndex
        ' 10, EndIndex 14 gives FullCount 4 and slots 0 to 4 for items 10 to 14.
        ListCache = New ListViewItem(FullCount) {}
        Dim Idx As Integer = 0

        If Filter.Length > 0 Then
            ' Create list view items for the range requested.
            If FilteredRowsData Is Nothing OrElse FilteredRowsData.Count = 0 Then
                List.VirtualListSize = 0
            Else
                ' Runs to FullCount inclusive to fill every slot of the array above.
                For Idx = 0 To FullCount
                    ListCache(Idx) = CreateListViewItemFromItemData(FilteredRowsData(FilteredRowsData.Keys(FirstVirtualItem + Idx)))
                Next Idx
            End If
        Else
            ' Create list view items for the range requested.
            If RowsData Is Nothing OrElse RowsData.Count = 0 Then
                List.VirtualListSize = 0
            Else
                For Idx = 0 To FullCount
                    ListCache(Idx) = CreateListViewItemFromItemData(RowsData(RowsData.Keys(FirstVirtualItem + Idx)))
                Next Idx
            End If
        End If

    End Sub

    Private Delegate Function GetSelectedItemsSignature() As ArrayList
    ''' <summary>
    ''' Returns the caller's Data object for each selected row; when called off the UI thread it
    ''' reruns itself on that thread through Invoke and returns that result.
    ''' </summary>
    Private Function GetSelectedItems() As ArrayList

        If List.InvokeRequired Then
            Return DirectCast(List.Invoke(New GetSelectedItemsSignature(AddressOf GetSelectedItems)), ArrayList)
        Else

            Dim ItemDatas As New ArrayList()

            ' Virtual lists do not expose SelectedItems reliably, so selection is read as
            ' positions and mapped back through the dictionary in use.
            If List.VirtualMode Then

                ' With no rows the result stays empty.
                If RowsData.Count > 0 Then

                    ' Get the indices directly from the listview; otherwise the view gets confused.
                    Dim Indices As ListView.SelectedIndexCollection = List.SelectedIndices

                    If Filter.Length > 0 Then

                        ' Filtered mode
                        For Each Index In Indices
                            ' Positions refer to the filtered dictionary whenever a filter is set,
                            ' matching what RetrieveVirtualItem showed.
                            ItemDatas.Add(FilteredRowsData(FilteredRowsData.Keys(CInt(Index))).Data)
                        Next

                    Else

                        ' Unfiltered list.
                        For Each Index In Indices
                            ItemDatas.Add(RowsData(RowsData.Keys(CInt(Index))).Data)
                        Next

                    End If

                End If

            Else
                ' Outside virtual mode each item's Tag holds its key, which leads back to its row.
                For Each ListItem As ListViewItem In List.SelectedItems
                    ItemDatas.Add(RowsData(CStr(ListItem.Tag)).Data)
                Next
            End If

            Return ItemDatas

        End If

    End Function
    Public ReadOnly Property SelectedItems() As ArrayList
        Get
            Return GetSelectedItems()
        End Get
    End Property
    Private Delegate Function GetSelectedKeysSignature() As List(Of String)
    ''' <summary>
    ''' Returns the key stored in each selected item's Tag, marshalled onto the UI thread like
    ''' GetSelectedItems.
    ''' </summary>
    Private Function GetSelectedKeys() As List(Of String)
        If List.InvokeRequired Then
            Return DirectCast(List.Invoke(New GetSelectedKeysSignature(AddressOf GetSelectedKeys)), List(Of String))
        Else
            Dim SelectedKeys As New List(Of String)
            For Each ListItem As ListViewItem In List.SelectedItems
                SelectedKeys.Add(CStr(ListItem.Tag))
            Next
            Return SelectedKeys
        End If
    End Function

    ''' <summary>
    ''' Reads the Administration/Troubleshooting registry flag once and caches it as 1 or 0; it
    ''' gates whether add failures are reported.
    ''' </summary>
    Public ReadOnly Property TroubleshootingMode() As Long
        Get
            If Me._TroubleshootingMode = -1 Then
                If CylaTiaRegistry.GetBooleanValue("Administration", "Troubleshooting", False) Then
                    _TroubleshootingMode = 1
                Else
                    _TroubleshootingMode = 0
                End If
            End If
            Return _TroubleshootingMode

        End Get
    End Property
    Public ReadOnly Property SelectedKeys() As List(Of String)
        Get
            Return GetSelectedKeys()
        End Get
    End Property

    ''' <summary>
    ''' Returns Data for every row, including rows hidden by the filter, in dictionary order.
    ''' </summary>
    Public ReadOnly Property Items() As ArrayList
        Get
            Dim ItemDatas As New ArrayList()
            For Each ItemData As ItemData In RowsData.Values
                ItemDatas.Add(ItemData.Data)
            Next
            Return ItemDatas
        End Get
    End Property

    ''' <summary>
    ''' Returns a cell's text for a key, or an empty string for an unknown key; marshalled through
    ''' Invoke off the UI thread.
    ''' </summary>
    Public Function GetCellText(ByVal ItemKey As String, ByVal ColumnIndex As Integer) As String
        Dim Text As String = String.Empty
        If List.InvokeRequired Then
            Text = CStr(List.Invoke(New GetCellTextSignature(AddressOf GetCellText), ItemKey, ColumnIndex))
        Else
            Dim TheItemData As ItemData = Nothing
            If RowsData.TryGetValue(ItemKey, TheItemData) Then
                Dim ListItem As ListViewItem = TheItemData.ListItem
                ' A row with no ListItem is not shown, so the text comes from its stored value
                ' instead.
                If ListItem Is Nothing Then
                    Text = TheItemData.RowData(ColumnIndex).ToString()
                ElseIf ColumnIndex = 0 Then
                    Text = ListItem.Text
                Else
                    ' Column N is SubItems(N), since SubItems(0) mirrors the item text.
                    Text = ListItem.SubItems(ColumnIndex).Text
                End If
            End If
        End If
        Return Text
    End Function

    Public Event ItemDoubleClicked(ByVal Item As Object)
    Public Event SelectionChanged()

    Private Delegate Sub VoidSub()

    ''' <summary>
    ''' BeginUpdate and EndUpdate are meant to be called in pairs around bulk changes to suspend
    ''' redrawing.
    ''' </summary>
    Public Sub BeginUpdate()
        If List.InvokeRequired Then
            List.Invoke(New VoidSub(AddressOf BeginUpdate))
        Else
            List.BeginUpdate()
        End If
    End Sub
    Public Sub EndUpdate()
        If List.InvokeRequired Then
            List.Invoke(New VoidSub(AddressOf EndUpdate))
        Else
            List.EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Returns the new column's index, which is the position in each row's RowData shown in that
    ''' column and the index Sort takes.
    ''' </summary>
    Public Function AddColumn(ByVal Name As String, ByVal Width As Integer, Optional ByVal TextAlign As HorizontalAlignment = HorizontalAlignment.Left) As Integer

        Dim Column As New ColumnHeader()
        Column.Text = Name
        Column.Width = Width
        Column.TextAlign = TextAlign
        Return List.Columns.Add(Column)

    End Function
    Public Function ItemExists(ByVal ItemKey As String) As Boolean
        Return RowsData.ContainsKey(ItemKey)
    End Function
    ''' <summary>
    ''' Rejects an empty RowData because column 0 becomes the item text.
    ''' </summary>
    Public Sub AddItem(ByVal ItemKey As String, ByVal IconIndex As Integer, ByVal RowData As List(Of Object), Optional ByVal ItemData As Object = Nothing)

        If RowData.Count = 0 Then
            Throw New ArgumentException("RowData is empty", "RowData")
        End If

        AddItem(New ItemData(ItemKey, IconIndex, RowData, ItemData))

    End Sub

    ''' <summary>
    ''' Same check as AddItem, then stores the row for virtual display.
    ''' </summary>
    Public Sub AddItemToCache(ByVal ItemKey As String, ByVal IconIndex As Integer, ByVal RowData As List(Of Object), Optional ByVal ItemData As Object = Nothing)

        If RowData.Count = 0 Then
            Throw New ArgumentException("RowData is empty", "RowData")
        End If

        AddItemToCache(New ItemData(ItemKey, IconIndex, RowData, ItemData))

    End Sub

    ''' <summary>
    ''' Stores the row for virtual display only; the ListView builds it later from its position when
    ''' asked.
    ''' </summary>
    Public Sub AddItemToCache(ByVal Item As ItemData)

        Try

            ' Just add to the cache, dont display
            RowsData.Add(Item.Key, Item)
            ' FilteredRowsData is kept only while a filter is set, since without one the view
            ' reads RowsData directly.
            If (Filter.Length > 0) AndAlso ItemPassesFilter(Item) Then
                FilteredRowsData.Add(Item.Key, Item)
            End If

            ' Setting virtual mode to true really slows down the performance of adding items to the list
            ' in certain situations (Changed from XP to Win7 on 7.1 SP1, who knows why).
            List.VirtualMode = True
            ' A placeholder size of 1 makes the ListView raise CacheVirtualItems, which then sets
            ' the real size.
            If (List.VirtualListSize = 0) Then
                List.VirtualListSize = 1
            End If

        Catch ex As Exception
            ' A duplicate key makes RowsData.Add throw, so the row is skipped; it is reported only
            ' in troubleshooting mode.
            If Me.TroubleshootingMode = 1 Then
                BrateTecSnapIn.ReportSnapInException(ex, Item.Key)
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Stores one row and, outside virtual mode, shows it at once if it passes the current filter.
    ''' </summary>
    Public Sub AddItem(ByVal Item As ItemData)

        Try
            RowsData.Add(Item.Key, Item)

            ' If in virtual mode, then don't add to the list
            If List.VirtualMode Then
                ' In virtual mode the row is served from RowsData by the virtual item events, so
                ' no ListViewItem is added here.
                Exit Sub
            End If

            ' A row failing the filter stays in RowsData with no ListItem; ApplyFilter shows it
            ' later if the filter changes.
            If (ItemPassesFilter(Item)) Then
                AddItemToList(Item)
            End If
        Catch ex As Exception
            If Me.TroubleshootingMode = 1 Then
                BrateTecSnapIn.ReportSnapInException(ex, Item.Key)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Stores each row, then adds all shown rows to the ListView in one AddRange rather than one at
    ''' a time.
    ''' </summary>
    Public Sub AddItems(ByVal Items As List(Of ItemData))

        Dim RowsToAdd As New List(Of ItemData)

        For Each i As ItemData In Items
            ' Each row has its own Try, so a duplicate key skips only that row and the rest are
            ' still added.
            Try
                RowsData.Add(i.Key, i)
                ' If in virtual mode, then don't add to the list
                If List.VirtualMode Then
                    Continue For
                End If
                If (ItemPassesFilter(i)) Then
                RowsToAdd.Add(i)
            End If
            Catch ex As Exception
                If Me.TroubleshootingMode = 1 Then
                    BrateTecSnapIn.ReportSnapInException(ex, i.Key)
                End If
            End Try
        Next

        ' Runs even in virtual mode, where RowsToAdd stays empty and nothing is added.
        AddItemsToList(RowsToAdd)
    End Sub
    Private Sub AddItemToList(ByVal Item As ItemData)
        List.Items.Add(CreateListViewItemFromItemData(Item))
    End Sub

    Private Delegate Sub AddItemsToListSignature(ByVal Items As List(Of ItemData))
    ''' <summary>
    ''' Builds ListViewItems for the given rows and adds them together, on the UI thread through
    ''' Invoke if needed.
    ''' </summary>
    Private Sub AddItemsToList(ByVal Items As List(Of ItemData))

        If List.InvokeRequired Then
            List.Invoke(New AddItemsToListSignature(AddressOf AddItemsToList), New Object() {Items})
        Else

            ' Upper bound Count - 1 sizes the array to exactly Count items; an empty list gives a
            ' zero-length array.
            Dim ListItems(Items.Count - 1) As ListViewItem
            Dim Idx As Integer = 0
            For Each i As ItemData In Items
                ListItems(Idx) = CreateListViewItemFromItemData(i)
                Idx += 1
            Next

            List.Items.AddRange(ListItems)

        End If

    End Sub

    ''' <summary>
    ''' Builds the display item for a row and records it on the row, so ListItem being set means the
    ''' row has a ListViewItem.
    ''' </summary>
    Private Function CreateListViewItemFromItemData(ByVal Item As ItemData) As ListViewItem

        Dim ListItem As New ListViewItem()
        ListItem.ImageIndex = Item.IconIndex
        ' RowData(0) is the item text; the loop below adds the remaining values as subitems in
        ' order.
        ListItem.Text = CStr(Item.RowData(0))

        ' Assign the list item to the item key so that we will
        ' always be able to retrieve the data from this list view item.
        ListItem.Tag = Item.Key

        Dim FirstRecord As Boolean = True
        For Each RowData As Object In Item.RowData
            ' The first value is already the item text, so it is skipped here.
            If Not FirstRecord Then
                ListItem.SubItems.Add(RowData.ToString())
            End If
            FirstRecord = False
        Next

        ' Later updates, removals and ApplyFilter all find the row's item through this reference.
        Item.ListItem = ListItem

        ' We always use the original list item as the data holder.
        If Item.Data Is Nothing Then
            ' Rows added without their own data report this ListViewItem as Data;
            ' RemoveItemFromList clears it again so a rebuilt item replaces it.
            Item.Data = ListItem
        End If

        Return ListItem

    End Function
    ''' <summary>
    ''' Updates a row in memory and, if shown, on screen; -1 keeps the icon, Nothing keeps the data
    ''' or the values, and a Nothing entry inside RowData keeps that column.
    ''' </summary>
    Public Sub UpdateItem(ByVal ItemKey As String, Optional ByVal IconIndex As Integer = -1, Optional ByVal RowData As List(Of Object) = Nothing, Optional ByVal ItemData As Object = Nothing)
        If List.InvokeRequired Then
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' A async call very important here to avoid the possibility
            ' that this call is made in the context of an MMC thread.
            ' An MMC thread like ActionsPane_SelectionChanged will
            ' always timeout if invoked from this thread.
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            List.BeginInvoke(New UpdateItemSignature(AddressOf UpdateItem), New Object() {ItemKey, IconIndex, RowData, ItemData})
        Else

            ' Indexing throws KeyNotFoundException for a key that was never added, so callers must
            ' pass a known key.
            Dim TheItemData As ItemData = RowsData(ItemKey)
            Dim ListItem As ListViewItem = TheItemData.ListItem

            ' Now update both the in-memory and physical representation as required.
            If ItemData IsNot Nothing Then
                TheItemData.Data = ItemData
            End If
            If IconIndex <> -1 Then
                TheItemData.IconIndex = IconIndex
                If ListItem IsNot Nothing Then
                    ListItem.ImageIndex = IconIndex
                End If
            End If
            If RowData IsNot Nothing Then
                Dim Idx As Integer = 0
                ' Example: RowData {Nothing, "5"} leaves column 0 alone and sets column 1 to "5"
                ' in both the row and its subitem.
                For Each RowDatum As Object In RowData
                    If RowDatum IsNot Nothing Then
                        TheItemData.RowData(Idx) = RowDatum
                        If ListItem IsNot Nothing Then
                            If Idx = 0 Then
                                ListItem.Text = RowDatum.ToString()
                            Else
                                ListItem.SubItems.Item(Idx).Text = RowDatum.ToString()
                            End If
                        End If
                    End If
                    ' Idx advances for skipped entries too, so each value stays aligned with its
                    ' column.
                    Idx += 1
                Next
            End If

        End If

    End Sub

    ''' <summary>
    ''' Selects exactly the listed keys and deselects every other shown row; Nothing selects every
    ''' row that has a ListItem.
    ''' </summary>
    Public Sub SelectItems(ByVal ItemKeys As List(Of String))

        Try
            For Each ItemDef As KeyValuePair(Of String, ItemData) In RowsData
                ' Rows with no ListItem, such as filtered-out rows, have nothing to select and are
                ' skipped.
                If ItemDef.Value.ListItem IsNot Nothing Then
                    ItemDef.Value.ListItem.Selected = (ItemKeys Is Nothing OrElse ItemKeys.Contains(ItemDef.Key))
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Selects one key and deselects everything else through SelectItems.
    ''' </summary>
    Public Sub SelectItem(ByVal ItemKey As String)
        Dim ItemKeys As New List(Of String)
        ItemKeys.Add(ItemKey)
        SelectItems(ItemKeys)
    End Sub

    ''' <summary>
    ''' Passing Nothing to SelectItems selects every shown row.
    ''' </summary>
    Public Sub SelectAll()
        SelectItems(Nothing)
    End Sub
    ''' <summary>
    ''' Removes a row by key from storage and from the view; the virtual branch also drops the
    ''' cached window since positions shift.
    ''' </summary>
    Public Sub RemoveItem(ByVal ItemKey As String)

        Dim ItemData As ItemData = Nothing
        If RowsData.TryGetValue(ItemKey, ItemData) Then
            ' Outside virtual mode the row leaves the view first, while its ItemData is still at
            ' hand, and only then leaves the dictionary. An unknown key does nothing.
            If List.VirtualMode Then
                RowsData.Remove(ItemKey)
                FilteredRowsData.Remove(ItemKey)
                ' Cached items hold positions that no longer match after a removal, so the window
                ' is rebuilt on the next draw.
                ListCache = Nothing
                If Filter.Length > 0 Then
                    List.VirtualListSize = FilteredRowsData.Count
                Else
                    List.VirtualListSize = RowsData.Count
                End If
            Else
                RemoveItemFromList(ItemData)
                RowsData.Remove(ItemKey)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Takes a row's item out of the ListView and clears ListItem so the row counts as not shown;
    ''' the row stays in RowsData.
    ''' </summary>
    Private Sub RemoveItemFromList(ByVal ItemData As ItemData)
        ' Data that is just the displayed ListViewItem is dropped with it, so a later
        ' CreateListViewItemFromItemData sets the new item as Data.
        If ItemData.Data Is ItemData.ListItem Then
            ItemData.Data = Nothing
        End If
        List.Items.Remove(ItemData.ListItem)
        ItemData.ListItem = Nothing
    End Sub

    Public Sub RemoveSelectedItems()

        ' KLUDGE: Occasionally, when removing items from a virtual list view, the last item
        ' is redrawn incorrectly and remains on the view.  Forcing the listview to draw
        ' itself helps to fix the bug.
        If List.VirtualMode Then
            List.Refresh()
        End If

        ' Keys are collected first because RemoveItem changes List.Items, which would alter
        ' SelectedItems while it was being enumerated.
        Dim ItemKeys As New List(Of String)
        For Each ListItem As ListViewItem In List.SelectedItems
            ItemKeys.Add(CStr(ListItem.Tag))
        Next

        For Each ItemKey In ItemKeys
            RemoveItem(ItemKey)
        Next

    End Sub

    Private Delegate Sub ClearItemsSignature()
    ''' <summary>
    ''' Empties the view and both dictionaries in one update, on the UI thread through Invoke if
    ''' needed.
    ''' </summary>
    Public Sub ClearItems()
        If List.InvokeRequired Then
            List.Invoke(New ClearItemsSignature(AddressOf ClearItems))
        Else
            List.BeginUpdate()
            If List.VirtualMode Then
                ' Selection is cleared before the size drops to 0 so no selected index points past
                ' the end of the list.
                List.SelectedIndices.Clear()
                List.VirtualListSize = 0
            End If
            ListCache = Nothing
            List.Items.Clear()
            RowsData.Clear()
            FilteredRowsData.Clear()
            List.EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Returns the index of the first column whose header text matches exactly, or -1 when none
    ''' does.
    ''' </summary>
    Private Function GetColumnIndexByName(ByVal ColumnName As String) As Integer
        Dim index As Integer = -1
        For Each col As ColumnHeader In List.Columns
            If col.Text = ColumnName Then
                index = col.Index
                Exit For
            End If
        Next
        Return index
    End Function
    Public Property View() As View
        Get
            Return List.View
        End Get
        Set(ByVal value As View)
            List.View = value
        End Set
    End Property
    Public Property SmallImageList() As ImageList
        Get
            Return List.SmallImageList
        End Get
        Set(ByVal value As ImageList)
            List.SmallImageList = value
        End Set
    End Property
    Public Property LargeImageList() As ImageList
        Get
            Return List.LargeImageList
        End Get
        Set(ByVal value As ImageList)
            List.LargeImageList = value
        End Set
    End Property
    ''' <summary>
    ''' True while the loading label is shown in place of the list.
    ''' </summary>
    Public Property LoadingMode() As Boolean
        Get
            Return GetLoadingMode()

        End Get
        Set(ByVal value As Boolean)
            SetLoadingMode(value)
        End Set
    End Property
    Public Property LoadingMessage() As String
        Get
            Return GetLoadingMessage()
        End Get
        Set(ByVal value As String)
            SetLoadingMessage(value)
        End Set
    End Property
    ''' <summary>
    ''' Marshals onto the control's thread when needed; the label's visibility is the loading state.
    ''' </summary>
    Private Function GetLoadingMode() As Boolean
        Dim bRet As Boolean = False
        If Me.InvokeRequired Then
            bRet = CBool(Me.Invoke(New GetLoadingModeSignature(AddressOf GetLoadingMode)))
        Else
            bRet = LoadingLabel.Visible
        End If

        Return bRet

    End Function
    Private Function GetLoadingMessage() As String
        Dim sRet As String = String.Empty
        If Me.InvokeRequired Then
            sRet = CStr(Me.Invoke(New GetLoadingMessageSignature(AddressOf GetLoadingMessage)))
        Else
            sRet = LoadingLabel.Text
        End If

        Return sRet

    End Function

    ''' <summary>
    ''' Shows the loading label and hides the list, or the reverse, so exactly one of them is
    ''' visible.
    ''' </summary>
    Private Sub SetLoadingMode(ByVal value As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetLoadingModeSignature(AddressOf SetLoadingMode), New Object() {value})
        Else
            LoadingLabel.Visible = value
            List.Visible = Not value
        End If
    End Sub
    Private Sub SetLoadingMessage(ByVal value As String)
        If Me.InvokeRequired Then
            Me.Invoke(New SetLoadingMessageSignature(AddressOf SetLoadingMessage), New Object() {value})
        Else
            LoadingLabel.Text = value
        End If
    End Sub

    Private Delegate Sub SetLoadingModeSignature(ByVal value As Boolean)
    Private Delegate Function GetLoadingModeSignature() As Boolean
    Private Delegate Sub SetLoadingMessageSignature(ByVal value As String)
    Private Delegate Function GetLoadingMessageSignature() As String
    ''' <summary>
    ''' Sorts by header text; an unknown name does nothing.
    ''' </summary>
    Public Sub Sort(ByVal ColumnName As String, Optional ByVal Order As SortOrder = SortOrder.Ascending)
        Dim idx As Integer = GetColumnIndexByName(ColumnName)
        If idx >= 0 Then
            Sort(idx, Order)
        End If
    End Sub
    Private Delegate Sub SortSignature(ByVal ColumnIndex As Integer, ByVal Order As SortOrder)
    ''' <summary>
    ''' Sorts the shown items by a column and moves the header arrow to it, on the UI thread through
    ''' Invoke if needed; failures are sent to ReportSnapInException.
    ''' </summary>
    Public Sub Sort(ByVal ColumnIndex As Integer, Optional ByVal Order As SortOrder = SortOrder.Ascending)

        If List.InvokeRequired Then
            List.Invoke(New SortSignature(AddressOf Sort), New Object() {ColumnIndex, Order})
        Else
            Try

                ' Only the upper bound is checked, so a column index past the last column does
                ' nothing.
                If (ColumnIndex < List.Columns.Count) Then

                    ' Remove the current arrow
                    Dim Image As ListViewExtensions.HorizontalImageAlignment = ListViewExtensions.HorizontalImageAlignment.Left
                    ' The old column's arrow is cleared only when the sort column changes; the
                    ' alignment is matched so the cleared header keeps its text position.
                    If Sorter.SortColumnIndex <> ColumnIndex Then
                        If List.Columns(Sorter.SortColumnIndex).TextAlign = HorizontalAlignment.Right Then
                            Image = ListViewExtensions.HorizontalImageAlignment.Right
                        End If
                        If Environment.OSVersion.Platform = PlatformID.Win32NT Then ListViewExtensions.SetColumnHeaderImage(List, Sorter.SortColumnIndex, Image, -1, True, Nothing, ListViewExtensions.WindowsArrow.None)
                    End If

                    ' Set the sorter parameters.
                    Sorter.SortColumnIndex = ColumnIndex
                    Sorter.Order = Order

                    ' Add the current arrow
                    List.Sort()
                    Dim Arrow As ListViewExtensions.WindowsArrow = ListViewExtensions.WindowsArrow.WIN_ARROW_UP
                    If Order = System.Windows.Forms.SortOrder.Descending Then
                        Arrow = ListViewExtensions.WindowsArrow.WIN_ARROW_DOWN
                    End If

                    Image = ListViewExtensions.HorizontalImageAlignment.Left
                    If List.Columns(ColumnIndex).TextAlign = HorizontalAlignment.Right Then
                        Image = ListViewExtensions.HorizontalImageAlignment.Right
                    End If

                    ' The header image is set only on Windows NT platforms.
                    If Environment.OSVersion.Platform = PlatformID.Win32NT Then ListViewExtensions.SetColumnHeaderImage(List, ColumnIndex, Image, 0, True, Nothing, Arrow)

                End If

            Catch ex As Exception
                BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Orders ListViewItems by the stored value of one column in each item's row, found through the
    ''' item's Tag key.
    ''' </summary>
    Private Class TypedListViewSorter
        Implements IComparer
        ' You can't sort datetimes and integers using a
        ' string comparison. We need to convert the values
        ' to the proper type and sort them using the default
        ' comparer.
        Private _SortColumnIndex As Integer = 0
        ''' <summary>
        ''' None until Sort is first called, and Compare returns 0 while it stays None.
        ''' </summary>
        Private _Order As SortOrder = System.Windows.Forms.SortOrder.None
        Private ReadOnly RowsData As Dictionary(Of String, ItemData) = Nothing

        Public Sub New(ByVal RowsData As Dictionary(Of String, ItemData))
            Me.RowsData = RowsData
        End Sub

        ''' <summary>
        ''' Compares two items by their rows' values in SortColumnIndex: numerically when both are
        ''' strings that parse as Double, by IComparable when the types match, otherwise as
        ''' case-insensitive text.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            Dim Result As Integer

            ' Sorting by None basically disables sorting
            If (Me.Order = System.Windows.Forms.SortOrder.None) Then
                Result = 0
            Else

                Dim ItemX As ListViewItem = DirectCast(x, ListViewItem)
                Dim ItemY As ListViewItem = DirectCast(y, ListViewItem)

                ' Every item being sorted must have a Tag key present in RowsData, or the lookup
                ' throws.
                Dim DataX As ItemData = RowsData(CStr(ItemX.Tag))
                Dim DataY As ItemData = RowsData(CStr(ItemY.Tag))

                Dim ValX As Object = DataX.RowData(SortColumnIndex)
                Dim ValY As Object = DataY.RowData(SortColumnIndex)

                ' Sort as per the specific column type. Maybe we should have the column
                ' header define the type
                If ValX.GetType() Is ValY.GetType() Then
                    Dim DoubleX As Double
                    Dim DoubleY As Double
                    ' Example: "10" and "9" compare as 10 > 9 here, while plain string comparison
                    ' would place "10" first.
                    If TypeOf ValX Is String AndAlso Double.TryParse(CStr(ValX), DoubleX) AndAlso Double.TryParse(CStr(ValY), DoubleY) Then
                        ' Double sort
                        Result = DoubleX.CompareTo(DoubleY)
                    ElseIf TypeOf ValX Is IComparable Then
                        ' Strings that do not both parse as numbers also land here and compare as
                        ' ordinary strings.
                        Dim Comp As IComparable = CType(ValX, IComparable)
                        Result = Comp.CompareTo(ValY)
                    End If
                Else
                    ' Values of different types are compared by their text, ignoring case.
                    Dim Comparer As New CaseInsensitiveComparer()
                    Result = Comparer.Compare(ValX.ToString(), ValY.ToString())
                End If

                ' If descending order, reverse the result.
                If Me.Order = System.Windows.Forms.SortOrder.Descending Then
                    ' Negating the result turns ascending into descending.
                    Result = -Result
                End If

            End If

            Return Result
        End Function
        Public Property SortColumnIndex() As Integer
            Get
                Return Me._SortColumnIndex
            End Get
            Set(ByVal value As Integer)
                Me._SortColumnIndex = value
            End Set
        End Property
        Public Property Order() As System.Windows.Forms.SortOrder
            Get
                Return Me._Order
            End Get
            Set(ByVal value As System.Windows.Forms.SortOrder)
                Me._Order = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One row: its key, icon index, column values, the caller's data object and the ListViewItem
    ''' currently showing it, which is Nothing while not shown.
    ''' </summary>
    Public Class ItemData
        Public ReadOnly Property Key() As String
            Get
                Return Me._Key
            End Get
        End Property
        Public Property IconIndex() As Integer
            Get
                Return Me._IconIndex
            End Get
            Set(ByVal value As Integer)
                Me._IconIndex = value
            End Set
        End Property
        Private _Key As String
        Private _IconIndex As Integer
        Public Sub New(ByVal Key As String, ByVal IconIndex As Integer, ByVal RowData As List(Of Object), ByVal ItemData As Object)
            _Key = Key
            Me.IconIndex = IconIndex
            Me.RowData = RowData
            Me.Data = ItemData
        End Sub
        ''' <summary>
        ''' Uses icon index 0.
        ''' </summary>
        Public Sub New(ByVal Key As String, ByVal RowData As List(Of Object), ByVal ItemData As Object)
            Me.New(Key, 0, RowData, ItemData)
        End Sub

        Public Property RowData() As List(Of Object)
            Get
                Return Me._RowData
            End Get
            Set(ByVal value As List(Of Object))
                Me._RowData = value
            End Set
        End Property
        Private _RowData As List(Of Object)

        Public Property Data() As Object
            Get
                Return Me._ItemData
            End Get
            Set(ByVal value As Object)
                Me._ItemData = value
            End Set
        End Property
        Private _ItemData As Object

        ''' <summary>
        ''' Set by CreateListViewItemFromItemData and cleared by RemoveItemFromList; GetCellText,
        ''' UpdateItem, SelectItems and ApplyFilter use it to tell whether the row is on screen.
        ''' </summary>
        Public Property ListItem() As ListViewItem
            Get
                Return _ListItem
            End Get
            Set(ByVal value As ListViewItem)
                _ListItem = value
            End Set
        End Property
        Private _ListItem As ListViewItem = Nothing

    End Class

    Private Delegate Function GetCellTextSignature(ByVal ItemKey As String, ByVal ColumnIndex As Integer) As String


    Private Delegate Sub UpdateItemSignature(ByVal ItemKey As String, ByVal IconIndex As Integer, ByVal RowData As List(Of Object), ByVal ItemData As Object)
    Private _Filter As String = ""
    Private _FilteringEnabled As Boolean = False
    ''' <summary>
    ''' Default height of the filter row; Initialize replaces it with the designer's height.
    ''' </summary>
    Private FilterDesignRowHeight As Integer = 32

    ''' <summary>
    ''' True when Filter is empty, or when the text of column 0 contains Filter case-insensitively
    ''' under the current culture; e.g. "ser" matches "Server01".
    ''' </summary>
    Private Function ItemPassesFilter(ByVal Item As ItemData) As Boolean

        ' Trying optimizing, this routine seems very slow.
        Dim IsUsingFilter As Boolean = Not String.IsNullOrEmpty(Filter)
        Dim PassesFilter As Boolean = False
            If IsUsingFilter Then
                PassesFilter = (Item.RowData(0).ToString().IndexOf(Filter, StringComparison.CurrentCultureIgnoreCase) >= 0)
            Else
                PassesFilter = True
            End If

        Return PassesFilter

    End Function
    ''' <summary>
    ''' Rebuilds FilteredRowsData from RowsData in one pass, then sizes the virtual list to the
    ''' match count.
    ''' </summary>
    Private Sub ApplyFilterToVirtualList()
        Dim count As Integer = 0

        List.BeginUpdate()
        ' Dropping the cached window makes the next draw rebuild items from the new filtered
        ' positions.
        ListCache = Nothing

        FilteredRowsData.Clear()

        For Each FullItemData As KeyValuePair(Of String, ItemData) In RowsData
            If ItemPassesFilter(FullItemData.Value) Then
                FilteredRowsData.Add(FullItemData.Key, FullItemData.Value)
                count += 1
            End If
        Next

        List.VirtualListSize = count
        ' Selected indices pointed into the old row set, so they are cleared.
        List.SelectedIndices.Clear()

        List.EndUpdate()

    End Sub

    ''' <summary>
    ''' Brings the view in line with the current Filter: virtual lists are recomputed; otherwise
    ''' only rows whose visibility changes are added or removed.
    ''' </summary>
    Private Sub ApplyFilter()

        If List.VirtualMode Then

            ApplyFilterToVirtualList()

        Else

        Dim AddRows As New List(Of ItemData)
        Dim RemoveRows As New List(Of ItemData)

        For Each FullItemData As ItemData In Me.RowsData.Values
            ' A row counts as shown when it has a ListItem.
            Dim IsVisibleAtTheMoment As Boolean = (FullItemData.ListItem IsNot Nothing)
            Dim ShouldBeVisible As Boolean = ItemPassesFilter(FullItemData)
            If ShouldBeVisible And Not IsVisibleAtTheMoment Then
                AddRows.Add(FullItemData)
            ElseIf (Not ShouldBeVisible) And (IsVisibleAtTheMoment) Then
                RemoveRows.Add(FullItemData)
            End If
        Next

        ' Removals run before additions; added rows get fresh items from AddItemToList.
        For Each Row In RemoveRows
            RemoveItemFromList(Row)
        Next
        For Each Row In AddRows
            AddItemToList(Row)
        Next

        End If

    End Sub

    ''' <summary>
    ''' Setting it applies the filter at once.
    ''' </summary>
    Public Property Filter() As String
        Get
            Return _Filter
        End Get
        Set(ByVal value As String)
            _Filter = value
            ApplyFilter()
        End Set
    End Property

    ''' <summary>
    ''' Shows or hides the filter bar by setting the first layout row's height to
    ''' FilterDesignRowHeight or 0.
    ''' </summary>
    Public Property FilteringEnabled() As Boolean
        Get
            Return _FilteringEnabled
        End Get
        Set(ByVal value As Boolean)
            _FilteringEnabled = value
            FilterLayout.Visible = _FilteringEnabled
            RootLayout.RowStyles.Item(0).Height = IIf(_FilteringEnabled, FilterDesignRowHeight, 0)
        End Set
    End Property
    ''' <summary>
    ''' Connects the control to its MMC form view and copies the snap-in's images into the image
    ''' lists created in the constructor.
    ''' </summary>
    Public Sub Initialize(ByVal view As FormView) Implements IFormViewControl.Initialize
        FormView = DirectCast(view, MmcDoubleClickListView)
        For Each Image In FormView.SnapIn.SmallImages
            List.SmallImageList.Images.Add(Image)
        Next
        For Each Image In FormView.SnapIn.LargeImages
            List.LargeImageList.Images.Add(Image)
        Next
        ' Reads the designer height of the filter row; if FilteringEnabled was set False before
        ' this, that row is already 0 and 0 is kept.
        FilterDesignRowHeight = CInt(RootLayout.RowStyles.Item(0).Height)
    End Sub

    ''' <summary>
    ''' Maps a virtual index to its key in whichever dictionary the view is showing.
    ''' </summary>
    Private Function GetVirtualRowKey(ByVal Index As Integer) As String
        If Filter.Length > 0 Then
            Return FilteredRowsData(FilteredRowsData.Keys(Index)).Key
        End If
        Return RowsData(RowsData.Keys(Index)).Key
    End Function

    ''' <summary>
    ''' Mirrors the list's selection into the form view's SelectionData and raises SelectionChanged.
    ''' </summary>
    Private Sub List_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles List.SelectedIndexChanged
        If List.VirtualMode Then
            Dim SelectedIndices As ListView.SelectedIndexCollection = List.SelectedIndices
            If SelectedIndices.Count = 0 Then
                FormView.SelectionData.Clear()
            Else
                ' The second argument flags a multiple selection.
                FormView.SelectionData.Update(SelectedItems, SelectedIndices.Count > 1, Nothing, Nothing)
                If SelectedIndices.Count = 1 Then
                    ' In virtual mode the display name is the key found at that position in
                    ' the shown rows.
                    FormView.SelectionData.DisplayName = GetVirtualRowKey(SelectedIndices(0))
                ElseIf SelectedIndices.Count > 1 Then
                    ' Example: three selected rows give the name "3 Selected Objects".
                    FormView.SelectionData.DisplayName = [String].Format("{0} Selected Objects", SelectedIndices.Count)
                End If
            End If
        Else
            If List.SelectedItems.Count = 0 Then
                FormView.SelectionData.Clear()
            Else
                FormView.SelectionData.Update(SelectedItems, List.SelectedItems.Count > 1, Nothing, Nothing)
                If List.SelectedItems.Count = 1 Then
                    ' Outside virtual mode a single selection is named by its item text.
                    FormView.SelectionData.DisplayName = List.SelectedItems(0).Text
                ElseIf List.SelectedItems.Count > 1 Then
                    FormView.SelectionData.DisplayName = [String].Format("{0} Selected Objects", List.SelectedItems.Count)
                End If
            End If
        End If

        RaiseEvent SelectionChanged()
    End Sub

    ''' <summary>
    ''' Right-click opens the form view's context menu at the screen position; RightClicked is True
    ''' only when the pointer is over an item that is selected.
    ''' </summary>
    Private Sub List_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles List.MouseUp
        If e.Button = MouseButtons.Right Then
            Dim RightClicked As Boolean = False
            ' Get the item we right-clicked on
            Dim item As ListViewItem = List.GetItemAt(e.X, e.Y)
            If item IsNot Nothing Then
                If item.Selected Then
                    RightClicked = True
                End If
            End If
            FormView.ShowContextMenu(List.PointToScreen(e.Location), RightClicked)
        End If
    End Sub

    ''' <summary>
    ''' Clicking a column sorts by it; only non-virtual lists are sorted here.
    ''' </summary>
    Private Sub List_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles List.ColumnClick
        If List.VirtualMode Then
            Exit Sub
        End If

        Dim Order As SortOrder = SortOrder.Ascending
        ' Clicking the current sort column flips its order; a different column starts ascending,
        ' e.g. column 2 ascending then click 2 gives descending, click 3 gives ascending.
        If e.Column = Sorter.SortColumnIndex Then
            If Sorter.Order = System.Windows.Forms.SortOrder.Ascending Then
                Order = System.Windows.Forms.SortOrder.Descending
            Else
                Order = System.Windows.Forms.SortOrder.Ascending
            End If
        End If
        Sort(e.Column, Order)
    End Sub

    ''' <summary>
    ''' Raises ItemDoubleClicked with the row's Data for the item under the pointer; clicks on empty
    ''' space are ignored.
    ''' </summary>
    Private Sub List_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles List.MouseDoubleClick
        Dim ListItem As ListViewItem = List.GetItemAt(e.X, e.Y)
        If ListItem IsNot Nothing Then
            Dim TheItemData As ItemData = Nothing
            If RowsData.TryGetValue(CStr(ListItem.Tag), TheItemData) Then
                RaiseEvent ItemDoubleClicked(TheItemData.Data)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The filter is applied only when the button is clicked or Enter is pressed, not while typing.
    ''' </summary>
    Private Sub FilterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterButton.Click
        Filter = FilterTextBox.Text
    End Sub

    Private Sub FilterTextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FilterTextBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            Filter = FilterTextBox.Text
        End If
    End Sub
    ''' <summary>
    ''' Range selections in a virtual list arrive here rather than in SelectedIndexChanged, so the
    ''' same update of SelectionData is repeated; SelectionChanged is not raised here.
    ''' </summary>
    Private Sub List_VirtualItemsSelectionRangeChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewVirtualItemsSelectionRangeChangedEventArgs) Handles List.VirtualItemsSelectionRangeChanged
        If List.VirtualMode Then
            Dim SelectedIndices As ListView.SelectedIndexCollection = List.SelectedIndices
            If SelectedIndices.Count = 0 Then
                FormView.SelectionData.Clear()
            Else
                FormView.SelectionData.Update(SelectedItems, SelectedIndices.Count > 1, Nothing, Nothing)
                If SelectedIndices.Count = 1 Then
                    FormView.SelectionData.DisplayName = GetVirtualRowKey(SelectedIndices(0))
                ElseIf SelectedIndices.Count > 1 Then
                    FormView.SelectionData.DisplayName = [String].Format("{0} Selected Objects", SelectedIndices.Count)
                End If

            End If
        End If

    End Sub

End Class
