Imports System.Collections.Generic
Imports Microsoft.ManagementConsole
Imports mmcDef = Microsoft.ManagementConsole

Imports Microsoft.ManagementConsole.Advanced

''' <summary>
''' Base list view for the console. It can show an item status column with matching icons and offer
''' Enable and Disable actions that run on a background thread. It can also open property sheets on
''' double-click and enable filtering, sorting and refresh. Most members forward to ListControl,
''' which is only set in OnInitialize, so they throw NullReferenceException if used before then.
''' </summary>
Public Class MmcDoubleClickListView
    Inherits CylaTia.Administration.Console.AsyncFormView


    Private ListControl As MmcDoubleClickListViewControl = Nothing
    Protected DisableSelectionAction As Microsoft.ManagementConsole.Action = Nothing
    Protected EnableSelectionAction As Microsoft.ManagementConsole.Action = Nothing

    Private StatusColumnIndex As Integer = -1
    Private DisplayNameColumnIndex As Integer = -1


    Private _PropertiesVerbEnabled As Boolean = False
    Private _DoubleClickOpensProperties As Boolean = False
    Private _FilteringEnabled As Boolean = False
    Private _ItemStatusControlEnabled As Boolean = False

    Public Property PropertiesVerbEnabled() As Boolean
        Get
            Return _PropertiesVerbEnabled
        End Get
        Set(ByVal value As Boolean)
            _PropertiesVerbEnabled = value
        End Set
    End Property

    Public Property DoubleClickOpensProperties() As Boolean
        Get
            Return _DoubleClickOpensProperties
        End Get
        Set(ByVal value As Boolean)
            _DoubleClickOpensProperties = value
        End Set
    End Property

    ''' <summary>
    ''' Sets or retrieves whether list view items can be filtered or not.
    ''' </summary>
    Public Property FilteringEnabled() As Boolean
        Get

            ' Once the control exists its value wins and is copied back into the field.
            If ListControl IsNot Nothing Then
                _FilteringEnabled = ListControl.FilteringEnabled
            End If

            Return _FilteringEnabled
        End Get
        Set(ByVal value As Boolean)
            _FilteringEnabled = value

            If ListControl IsNot Nothing Then
                ListControl.FilteringEnabled = value
            End If
        End Set
    End Property

    Public Property ItemStatusControlEnabled() As Boolean
        Get
            Return _ItemStatusControlEnabled
        End Get
        Set(ByVal value As Boolean)
            _ItemStatusControlEnabled = value
        End Set
    End Property

    Protected Property EnabledIconIndex As Integer = -1
    Protected Property EnabledString As String = "Enabled"
    Protected Property DisabledIconIndex As Integer = -1
    Protected Property DisabledString As String = "Disabled"
    Protected Property NotApplicableIconIndex As Integer = -1
    Protected Property NotApplicableString As String = "Not Applicable"
    Protected Property EnablingString As String = "Enabling"
    Protected Property DisablingString As String = "Disabling"

    ''' <summary>
    ''' Returns the status string for list view items, given an item status.
    ''' </summary>
    Protected Function GetStatusString(ByVal Status As ItemStatus) As String
        Select Case Status
            Case ItemStatus.Enabled
                Return EnabledString
            Case ItemStatus.Disabled
                Return DisabledString
            Case ItemStatus.NotApplicable
                Return NotApplicableString
            Case Else
                ' Unknown values fall back to the not-applicable text.
                Return NotApplicableString
        End Select
    End Function

    ''' <summary>
    ''' Returns the status change string for list view items, given an item status.
    ''' </summary>
    ''' <param name="Status">The status to return the string for.</param>
    Protected Function GetStatusChangingString(ByVal Status As ItemStatus) As String
        Select Case Status
            Case ItemStatus.Enabled
                Return EnablingString
            Case ItemStatus.Disabled
                Return DisablingString
            Case ItemStatus.NotApplicable
                Return NotApplicableString
            Case Else
                ' Unknown values fall back to the not-applicable text.
                Return NotApplicableString
        End Select
    End Function

    Public ReadOnly Property Items() As ArrayList
        Get
            Return ListControl.Items
        End Get
    End Property

    Public ReadOnly Property SelectedItems() As ArrayList
        Get
            Return ListControl.SelectedItems
        End Get
    End Property

    ''' <summary>
    ''' Returns a list of the keys for the selected items in the list view.
    ''' </summary>
    Public ReadOnly Property SelectedKeys() As List(Of String)
        Get
            Return ListControl.SelectedKeys
        End Get
    End Property

    ''' <summary>
    ''' This function is called back when an item is double clicked in the list.
    ''' </summary>
    ''' <param name="Item">The item object that was double clicked.</param>
    Protected Overridable Sub OnItemDoubleClicked(ByVal Item As Object)
        If Me.DoubleClickOpensProperties Then
            ' The sheet title is built from the selection's display name.
            Me.SelectionData.ShowPropertySheet(String.Format("{0} Properties", Me.SelectionData.DisplayName))
        End If
    End Sub
    ''' <summary>
    ''' This function is called back when an item selection changes.
    ''' </summary>
    Protected Overridable Sub OnSelectionChanged()
        ' The two actions only exist if this flag was True when OnInitialize ran. Turning it on
        ' later leaves them Nothing here.
        If Me.ItemStatusControlEnabled = True Then
            Me.DisableSelectionAction.Enabled = False
            Me.EnableSelectionAction.Enabled = False

            For Each Item As Object In Me.SelectedItems
                Dim Status As ItemStatus = Me.GetItemStatus(Item)

                Select Case Status
                    Case ItemStatus.Enabled
                        Me.DisableSelectionAction.Enabled = True
                    Case ItemStatus.Disabled
                        Me.EnableSelectionAction.Enabled = True
                    Case ItemStatus.NotApplicable
                        'ntd.
                End Select

                ' Once both actions are enabled, no later item can change either one, so the scan
                ' stops.
                If (Me.DisableSelectionAction.Enabled = True) And (Me.EnableSelectionAction.Enabled = True) Then Exit For
            Next
        End If

        ' Properties is offered only when exactly one item is selected.
        If Me.PropertiesVerbEnabled = True And Me.SelectedItems.Count = 1 Then
            Me.SelectionData.EnabledStandardVerbs = Me.SelectionData.EnabledStandardVerbs Or StandardVerbs.Properties
        Else
            Me.SelectionData.EnabledStandardVerbs = Me.SelectionData.EnabledStandardVerbs And Not StandardVerbs.Properties
        End If
    End Sub

    ''' <summary>
    ''' Handles actions
    ''' </summary>
    Protected Overrides Sub OnSelectionAction(ByVal action As mmcDef.Action, ByVal status As mmcDef.AsyncStatus)
        MyBase.OnSelectionAction(action, status)

        If Me.ItemStatusControlEnabled Then

            ' These tags must match the ones given to the actions in OnInitialize.
            If action.Tag = "DisableSelection" Or action.Tag = "EnableSelection" Then

                Dim NewStatus As ItemStatus = IIf(action.Tag = "EnableSelection", ItemStatus.Enabled, ItemStatus.Disabled)

                ' This hook runs on the calling thread before the worker starts.
                Me.OnSetSelectionStatus(NewStatus)

                'Launch a thread to change the status of the items.
                Dim Progress As New Progress(status)
                ' The selection is copied when the action fires, before the new thread starts.
                ' SetItemsStatus pairs the two lists by position, so they must describe the same
                ' selection in the same order.
                Dim ActionItems As New ArrayList(Me.SelectedItems)
                Dim ActionKeys As New List(Of String)(Me.SelectedKeys)
                Dim Thread As New System.Threading.Thread(Sub() Me.SetItemsStatus(ActionItems, ActionKeys, NewStatus, Progress))
                Thread.Start()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles actions for item properties/tasks
    ''' </summary>
    Protected Overrides Sub OnAction(ByVal action As mmcDef.Action, ByVal status As mmcDef.AsyncStatus)

        MyBase.OnAction(action, status)

        Try
            Me.ListViewScopeNode.PerformAction(action, status)

        Catch ex As Exception
            ' Errors from the scope node action are reported and not rethrown.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Protected Overridable Sub OnSetSelectionStatus(ByVal Status As ItemStatus)

    End Sub

    Private Function SetItemsStatus(ByVal Items As ArrayList, _
                                    ByVal ItemKeys As List(Of String), _
                                    ByVal Status As ItemStatus, _
                                    ByVal Progress As Progress) As Integer

        Progress.Initialise(GetStatusChangingString(Status), -1, "")

        ' Set the text on all the items to state they are being changed.
        Me.DisableSelectionAction.Enabled = False
        Me.EnableSelectionAction.Enabled = False

        ' One list is shared by every item in the loop. ProcessStatusColumnData leaves an
        ' Enabling, Disabling or Not Applicable cell as it is, so the list is still valid on later
        ' passes.
        Dim RowData As List(Of Object) = GetItemStatusUpdateRowData(Status, True)

        Dim i As Integer = 0
        For Each Item As Object In Items
            ' ItemKeys must have at least as many entries as Items, in matching order, or this
            ' index goes out of range.
            Dim itemKey As String = ItemKeys(i)
            ' The changing text is shown before SetItemStatus runs, because a derived
            ' SetItemStatus may take time.
            UpdateItem(itemKey, , RowData)

            ' SetItemStatus returns the status the item actually ended in. A value other than the
            ' one requested is treated as a failure further down.
            Dim finalStatus As ItemStatus = Me.SetItemStatus(Item, Status)
            UpdateItemStatus(itemKey, finalStatus)

            Dim ScopeNodeDisplayName As String = GetItemStatusScopeNodeDisplayName(Item)

            ' An empty name falls back to the text in the item's first column.
            If String.IsNullOrEmpty(ScopeNodeDisplayName) Then
                ScopeNodeDisplayName = ListControl.GetCellText(itemKey, 0)
            End If

            If Me.DynamicChildrenScopeNode IsNot Nothing Then
                Me.DynamicChildrenScopeNode.UpdateStatusChildNode(ScopeNodeDisplayName, finalStatus)
            End If


            ' Both actions were turned off before the loop so they cannot be started again while
            ' it runs. Each action comes back on if at least one processed item ended in the state
            ' that action can reverse.
            If finalStatus = ItemStatus.Enabled Then
                Me.DisableSelectionAction.Enabled = True
            ElseIf finalStatus = ItemStatus.Disabled Then
                Me.EnableSelectionAction.Enabled = True
            End If

            i += 1

            Progress.Increment(ScopeNodeDisplayName)

            ' The message box is shown from the worker thread and blocks it until dismissed. Later
            ' items wait, and each failure gets its own box.
            If finalStatus <> Status Then
                'Failed to set status
                Dim FailedAction As Microsoft.ManagementConsole.Action = Me.EnableSelectionAction
                If Status = ItemStatus.Disabled Then FailedAction = Me.DisableSelectionAction

                MessageBox.Show(String.Format("Failed to {0} {1}", FailedAction.DisplayName, ScopeNodeDisplayName), _
                                String.Format("{0} Failure", GetStatusChangingString(Status)), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Next

        Progress.Complete(GetStatusString(Status))

        ' Always returns 1, whatever the failures.
        Return 1
    End Function

    ''' <summary>
    ''' Returns a list of the row data to use to set a particular status.
    ''' </summary>
    ''' <param name="Status">The status to update the items with.</param>
    Private Function GetItemStatusUpdateRowData(ByVal Status As ItemStatus, Optional ByVal Changing As Boolean = False) As List(Of Object)
        Dim RowData As New List(Of Object)

        ' With no status column the list is empty. Otherwise it is padded with Nothing up to the
        ' status cell. For example, a status column at index 2 with Disabled gives {Nothing,
        ' Nothing, "Disabled"}.
        If Me.StatusColumnIndex >= 0 Then

            For i = 0 To Me.StatusColumnIndex - 1
                RowData.Add(Nothing)
            Next

            If Changing Then
                RowData.Add(GetStatusChangingString(Status))
            Else
                RowData.Add(GetStatusString(Status))
            End If
        End If

        Return RowData
    End Function

    ''' <summary>
    ''' Returns the status for the given item.
    ''' </summary>
    ''' <param name="Item">The item to return the status for.</param>
    ''' <remarks>Derived classes override this function to return the status of their items;
    ''' the default returns Enabled.</remarks>
    Protected Overridable Function GetItemStatus(ByVal Item As Object) As ItemStatus
        ' With this default every item reads as Enabled, so only Disable is offered.
        Return ItemStatus.Enabled
    End Function

    ''' <summary>
    ''' Sets the status for the given item. 
    ''' </summary>
    ''' <param name="Item">The item to set the status for.</param>
    ''' <param name="Status">The status to set for the items.</param>
    ''' <remarks>See the remarks for GetItemStatus.</remarks>
    Protected Overridable Function SetItemStatus(ByVal Item As Object, ByVal Status As ItemStatus) As ItemStatus
        ' This default reports every change as successful.
        Return Status
    End Function
    ''' <summary>
    ''' Returns the display name used to find the scope node to update its status when a 
    ''' scope node item status change occurs that this scope node is dynamic.
    ''' </summary>
    ''' <remarks>The default behaviour used the ListItemName of the item to find the scope node.</remarks>
    Protected Overridable Function GetItemStatusScopeNodeDisplayName(ByVal Item As Object) As String
        ' The empty default makes SetItemsStatus use the first column's text.
        Return ""
    End Function

    ''' <summary>
    ''' Adds one column to the end of the list view.
    ''' </summary>
    ''' <param name="Name">The name of the column.</param>
    ''' <param name="Width">The width of the column.</param>
    ''' <param name="TextAlign">The alignment of the column text.</param>
    Public Sub AddColumn(ByVal Name As String, ByVal Width As Integer, ByVal TextAlign As System.Windows.Forms.HorizontalAlignment)
        AddColumn(Name, Width, False, TextAlign)
    End Sub

    ''' <summary>
    ''' Used to refresh the contents of the list view.
    ''' </summary>
    Public Sub RefreshList()
    End Sub

    ''' <summary>
    ''' Adds one column to the end of the list view.
    ''' </summary>
    ''' <param name="Name">The name of the column.</param>
    ''' <param name="Width">The width of the column.</param>
    ''' <param name="StatusColumn">Whether the column will be used to show the item status.</param>
    ''' <param name="TextAlign">The alignment of the column text.</param>
    Public Sub AddColumn(ByVal Name As String, ByVal Width As Integer, Optional ByVal StatusColumn As Boolean = False, Optional ByVal TextAlign As System.Windows.Forms.HorizontalAlignment = HorizontalAlignment.Left)

        Dim Index As Integer = Me.ListControl.AddColumn(Name, Width, TextAlign)

        ' Only the most recent column flagged as a status column is tracked.
        If StatusColumn = True Then Me.StatusColumnIndex = Index
    End Sub

    Private Sub ProcessStatusColumnData(ByRef RowData As List(Of Object), ByRef IconIndex As Integer)
        ' Normalises the status cell and picks the row icon. A Nothing cell is left alone. "Not
        ' Applicable" gets the not-applicable icon. "Enabled" gets the enabled icon. "Enabling"
        ' and "Disabling" keep their text but get the disabled icon. Any other text, or a value
        ' that is not a string, is rewritten to DisabledString with the disabled icon. An icon
        ' index of -1 keeps the caller's icon.
        If StatusColumnIndex <> -1 And (RowData.Count > StatusColumnIndex) Then
            If RowData(StatusColumnIndex) Is Nothing Then Exit Sub      'Don't process the column data, so just exit the sub.

            Dim Enabled As Boolean = False
            Dim [Enabling] As Boolean = False
            Dim [NotApplicable] As Boolean = False


            Dim sRowStatus As String
            sRowStatus = TryCast(RowData(StatusColumnIndex), String)


            ' Matching uses the current string properties, so a derived class must change them
            ' before adding items.
            [NotApplicable] = (sRowStatus = NotApplicableString)

            If Not sRowStatus Is Nothing And Not [NotApplicable] Then
                Enabled = (sRowStatus = EnabledString Or sRowStatus = EnablingString)
                [Enabling] = (sRowStatus = EnablingString Or sRowStatus = DisablingString)
            End If


            If NotApplicable Then
                RowData(StatusColumnIndex) = NotApplicableString
                If NotApplicableIconIndex <> -1 Then IconIndex = NotApplicableIconIndex

            Else

                If Not Enabled And Not [Enabling] Then
                    RowData(StatusColumnIndex) = DisabledString
                End If

                If Enabled And Not [Enabling] Then
                    If EnabledIconIndex <> -1 Then IconIndex = EnabledIconIndex
                Else
                    If DisabledIconIndex <> -1 Then IconIndex = DisabledIconIndex
                End If
            End If
        End If
    End Sub

    Public Function ItemExists(ByVal Item As Object) As Boolean
        Return ItemExists(GetItemKey(Item))
    End Function

    ''' <summary>
    ''' Throws unless overridden, and ItemExists(Object) depends on it.
    ''' </summary>
    Protected Overridable Function GetItemKey(ByVal Item As Object) As String
        Throw New NotImplementedException("This method is not supported by this list view (see the remarks for the method).")
    End Function

    Public Function ItemExists(ByVal ItemKey As String) As Boolean
        Return ListControl.ItemExists(ItemKey)
    End Function

    ''' <summary>
    ''' Sets the control to dissable updating
    ''' </summary>
    Public Sub BeginUpdate()
        ListControl.BeginUpdate()
    End Sub

    ''' <summary>
    ''' Resumes control updates - 
    ''' Note: the control will auto resume control updates during async initialise.
    ''' </summary>
    ''' <remarks>Applications will need to call this sub after starting an UI update
    ''' inside OnInitialise or OnRefresh.</remarks>
    Public Sub EndUpdate()
        ListControl.EndUpdate()
    End Sub

    ''' <summary>
    ''' Used to add a new item to the lisr view. This class will call the derived classes
    ''' GetRowData function during this call to get the sub item data.
    ''' </summary>
    ''' <param name="Item">The item to display in the dialog.</param>
    Public Overridable Sub AddItem(ByVal Item As Object)
        Throw New NotImplementedException("This method is not supported by this list view (see the remarks for the method).")
    End Sub

    Public Overridable Sub AddItems(ByVal Items As List(Of Object))
        Throw New NotImplementedException("This method is not supported by this list view (see the remarks for the method).")
    End Sub


    ''' <summary>
    ''' Adds an item to the list view along with row data.
    ''' </summary>
    Public Sub AddItem(ByVal ItemKey As String, ByVal IconIndex As Integer, ByVal RowData As List(Of Object), Optional ByVal ItemData As Object = Nothing)
        Me.ProcessStatusColumnData(RowData, IconIndex)
        Me.ListControl.AddItem(ItemKey, IconIndex, RowData, ItemData)
    End Sub

    ''' <summary>
    ''' Adds an item to the list view cache.
    ''' </summary>
    Public Sub AddItemToCache(ByVal ItemKey As String, ByVal IconIndex As Integer, ByVal RowData As List(Of Object), Optional ByVal ItemData As Object = Nothing)
        Me.ProcessStatusColumnData(RowData, IconIndex)
        Me.ListControl.AddItemToCache(ItemKey, IconIndex, RowData, ItemData)
    End Sub

    Public Sub AddItem(ByVal ItemKey As String, ByVal RowData As List(Of Object), Optional ByVal ItemData As Object = Nothing)
        ' Icon 0 is used unless the status column replaces it.
        Me.AddItem(ItemKey, 0, RowData, ItemData)
    End Sub

    Public Sub AddItems(ByVal Items As List(Of MmcDoubleClickListViewControl.ItemData))
        For Each Item As MmcDoubleClickListViewControl.ItemData In Items
            Me.ProcessStatusColumnData(Item.RowData, Item.IconIndex)
        Next

        ' Status cells are normalised before the batch so the control receives the final text and
        ' icons.
        Me.BeginUpdate()
        Me.ListControl.AddItems(Items)
        Me.EndUpdate()
    End Sub

    Public Sub UpdateItem(ByVal ItemKey As String, _
                          Optional ByVal IconIndex As Integer = -1, _
                          Optional ByVal RowData As List(Of Object) = Nothing, _
                          Optional ByVal ItemData As Object = Nothing)
        If RowData IsNot Nothing Then
            Me.ProcessStatusColumnData(RowData, IconIndex)
        End If

        Me.ListControl.UpdateItem(ItemKey, IconIndex, RowData, ItemData)
    End Sub

    ''' <summary>
    ''' Updates an item with a new status
    ''' </summary>
    ''' <param name="ItemKey">The item key to update.</param>
    ''' <param name="Status">The new status.</param>
    ''' <param name="Changing">True while the status is changing.</param>
    Public Sub UpdateItemStatus(ByVal ItemKey As String, ByVal Status As ItemStatus, _
                                Optional ByVal Changing As Boolean = False)
        Dim RowData As List(Of Object) = GetItemStatusUpdateRowData(Status, Changing)

        ' Passing -1 leaves the icon to ProcessStatusColumnData.
        UpdateItem(ItemKey, , RowData)
    End Sub

    Public Sub SelectItems(ByVal ItemKeys As List(Of String))
        ListControl.SelectItems(ItemKeys)
    End Sub

    Public Sub SelectItem(ByVal ItemKey As String)
        ListControl.SelectItem(ItemKey)
    End Sub

    Public Sub SelectAll()
        ListControl.SelectAll()
    End Sub

    Public Sub ShowItemProperties(ByVal ItemKey As String)
        SelectItem(ItemKey)
        Me.SelectionData.ShowPropertySheet(String.Format("{0} Properties", Me.SelectionData.DisplayName))
    End Sub

    Public Sub RemoveItem(ByVal ItemKey As String)
        ListControl.RemoveItem(ItemKey)
    End Sub

    Public Sub RemoveSelectedItems()
        ListControl.RemoveSelectedItems()
    End Sub

    ''' <summary>
    ''' Used to clear the lisr view.
    ''' </summary>
    Public Overrides Sub Clear()
        ListControl.ClearItems()
    End Sub

    ''' <summary>
    ''' Attempts to set the list view sort to sort on, sort according to the column by the parameter.
    ''' </summary>
    ''' <param name="ColumnIndex">The suggested column index used to sort the contents.</param>
    ''' <param name="Order">The suggested order used to sort the contents.</param>
    ''' <remarks>If there is an unsafe sort index then a PopulateComplete will be called after the items have been sorted.</remarks>
    Public Sub Sort(ByVal ColumnIndex As Integer, Optional ByVal Order As SortOrder = SortOrder.Ascending)
        ListControl.Sort(ColumnIndex, Order)
    End Sub

    Public Sub Sort(ByVal ColumnName As String, Optional ByVal Order As SortOrder = SortOrder.Ascending)
        ListControl.Sort(ColumnName, Order)
    End Sub

    Public Property LoadingMode() As Boolean
        Get
            Return ListControl.LoadingMode
        End Get
        Set(ByVal value As Boolean)
            ListControl.LoadingMode = value
        End Set
    End Property

    Public Property LoadingMessage() As String
        Get
            Return ListControl.LoadingMessage
        End Get
        Set(ByVal value As String)
            ListControl.LoadingMessage = value
        End Set
    End Property

    Public Property ListViewMode() As System.Windows.Forms.View
        Get
            Return ListControl.View
        End Get
        Set(ByVal value As System.Windows.Forms.View)
            ListControl.View = value
        End Set
    End Property

    Public Property SmallImageList() As System.Windows.Forms.ImageList
        Get
            Return ListControl.SmallImageList
        End Get
        Set(ByVal value As System.Windows.Forms.ImageList)
            ListControl.SmallImageList = value
        End Set
    End Property

    Public Property LargeImageList() As System.Windows.Forms.ImageList
        Get
            Return ListControl.LargeImageList
        End Get
        Set(ByVal value As System.Windows.Forms.ImageList)
            ListControl.LargeImageList = value
        End Set
    End Property

    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)

        MyBase.OnInitialize(status)

        If Me.ListViewScopeNode IsNot Nothing Then
            ' The scope node's action pane items move to this view and are cleared from the node.
            ' A later view on the same node gets none of them.
            Me.ListViewScopeNode.ListView = Me     'Store a reference to the list view in the scope node
            For Each Item As Object In Me.ListViewScopeNode.ActionsPaneItems
                Me.ActionsPaneItems.Add(Item)
            Next
            Me.ListViewScopeNode.ActionsPaneItems.Clear()
        End If



        'Setup the verbs for the listview
        Me.SelectionData.EnabledStandardVerbs = Me.SelectionData.EnabledStandardVerbs Or StandardVerbs.Refresh

        'Setup status actions
        If Me.ItemStatusControlEnabled Then
            Me.DisableSelectionAction = New Microsoft.ManagementConsole.Action("Disable", "Disable the selected items", -1, "DisableSelection")
            Me.EnableSelectionAction = New Microsoft.ManagementConsole.Action("Enable", "Enable the selected items", -1, "EnableSelection")

            Me.SelectionData.ActionsPaneItems.Add(Me.DisableSelectionAction)
            Me.SelectionData.ActionsPaneItems.Add(Me.EnableSelectionAction)
        End If

        'Extend the control
        ListControl = CType(Me.Control, MmcDoubleClickListViewControl)
        AddHandler Me.ListControl.ItemDoubleClicked, AddressOf Me.OnItemDoubleClicked
        AddHandler Me.ListControl.SelectionChanged, AddressOf Me.OnSelectionChanged


        ListControl.FilteringEnabled = _FilteringEnabled
    End Sub

    ''' <summary>
    ''' Handles when a refresh is required.
    ''' </summary>
    ''' <remarks>Wraps the MMC SnapIn refresh call with a call to populate this view asynchronously.</remarks>
    Protected Overrides Sub OnRefresh(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnRefresh(status)
        ' The view is repopulated after the base refresh has run.
        PopulateAsynchronously(status)
    End Sub

    ''' <summary>
    ''' Returns the scope node of this view as a list view scope node.
    ''' </summary>
    Protected ReadOnly Property ListViewScopeNode() As ListViewScopeNode
        Get
            Return TryCast(Me.ScopeNode, ListViewScopeNode)
        End Get
    End Property

    Protected ReadOnly Property HostAddress As String
        Get
            ' Used when the scope node is not a ListViewScopeNode.
            Dim sRet As String = gHost

            If Not Me.ListViewScopeNode Is Nothing Then
                sRet = Me.ListViewScopeNode.HostAddress
            End If

            Return sRet
        End Get
    End Property

    Public Shared Function GetItemStatusAsBoolean(ByVal Status As ItemStatus) As Boolean
        Select Case Status
            Case ItemStatus.Enabled
                Return True
            Case ItemStatus.Disabled
                Return False
            Case Else
                ' Not Applicable counts as False.
                Return False
        End Select
    End Function

    Public Shared Function InvertItemStatus(ByVal Status As ItemStatus) As ItemStatus
        Select Case Status
            Case ItemStatus.Enabled
                Return ItemStatus.Disabled
            Case ItemStatus.Disabled
                Return ItemStatus.Enabled
            Case Else
                ' Not Applicable is returned unchanged.
                Return Status
        End Select
    End Function

    ''' <summary>
    ''' Returns 1 only for Enabled. Disabled and Not Applicable both give 0.
    ''' </summary>
    Public Shared Function GetCylaTiaStatusFromItemStatus(ByVal Status As ItemStatus) As Integer
        If Status = ItemStatus.Enabled Then
            Return 1
        Else
            Return 0
        End If
    End Function

    Public Shared Function ItemStatusFromEnabledState(ByVal Enabled As Boolean) As ItemStatus
        If Enabled = True Then Return ItemStatus.Enabled Else Return ItemStatus.Disabled
    End Function

    ''' <summary>
    ''' Icon indexes are looked up once here, and derived classes may overwrite them. Any index left
    ''' at -1 keeps the icon the caller passed.
    ''' </summary>
    Public Sub New()
        Me.EnabledIconIndex = BrateTecSnapIn.GetIconIndex("Enabled")
        Me.DisabledIconIndex = BrateTecSnapIn.GetIconIndex("Disabled")
        Me.NotApplicableIconIndex = BrateTecSnapIn.GetIconIndex("NotApplicable")
    End Sub
End Class
