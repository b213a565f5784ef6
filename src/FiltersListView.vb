' Lists the configured filters in an MMC result pane with an enabled or disabled status column,
' and offers manage, rename, order and delete actions plus an enable toggle through the base
' class's item status support. PopulateImplementation walks the filters with FindFirstFilter and
' FindNextFilter on one reused query object, copies each match with CloneFilterStruct and posts it
' to AddFilter on the snap-in's thread. Rows are keyed by FilterEntryID, which RenameFilter uses
' to update a row in place. Deletes and successful status toggles call modConfig.SetReload
' afterwards.
Imports CylaTia.Administration
Imports Microsoft.ManagementConsole

Public Class FiltersListView
    Inherits MmcDoubleClickListView

    ''' <summary>
    ''' Shared across views; a nonzero value makes the filter query and each clone carry a host.
    ''' </summary>
    Private Shared ProviderPlatform As New Configuration.Providers.Settings.MonitoredRegistryValue(
            "SOFTWARE\CylaTia\CylaTia\Providers",
            "Platform", 0)

    Private ManageFilterAction As Action = Nothing
    Private RenameFilterAction As Action = Nothing
    Private OrderFiltersAction As Action = Nothing

    ''' <summary>
    ''' Turns on the base class's enable/disable handling and looks up its two icons once per view.
    ''' </summary>
    Public Sub New()
        ' Make "Enable/Disable" functionality available in the right-click menu
        MyBase.New()
        Me.ItemStatusControlEnabled = True

        Me.EnabledIconIndex = BrateTecSnapIn.GetIconIndex("Enabled")
        Me.DisabledIconIndex = BrateTecSnapIn.GetIconIndex("Disabled")
    End Sub

    Protected Overrides Sub OnInitialize(ByVal status As AsyncStatus)
        MyBase.OnInitialize(status)

        'Add delete verb
        Me.SelectionData.EnabledStandardVerbs = Me.SelectionData.EnabledStandardVerbs Or StandardVerbs.Delete

        ManageFilterAction = New Action("Manage...", "Edit this filter", -1, "Manage")
        Me.SelectionData.ActionsPaneItems.Add(ManageFilterAction)

        RenameFilterAction = New Action("Rename...", "Rename this filter", -1, "Rename")
        Me.SelectionData.ActionsPaneItems.Add(RenameFilterAction)

        OrderFiltersAction = New Action("Order...", "Configure the priority order of all filters", -1, "Order")
        Me.SelectionData.ActionsPaneItems.Add(OrderFiltersAction)

        'Add columns
        AddColumn("Filter", 200, False, HorizontalAlignment.Left)
        AddColumn("Status", 200, True, HorizontalAlignment.Left)

        PopulateAsynchronously(status)
    End Sub

    Protected Overrides Sub OnSelectionAction(ByVal action As Action, ByVal status As AsyncStatus)
        MyBase.OnSelectionAction(action, status)

        Dim SelectedItemList As ArrayList = Me.SelectedItems
        Dim Filter As Filter = Nothing

        ' Filter stays Nothing unless exactly one item is selected; OnSelectionChanged enables
        ' Manage and Rename only for a single selection.
        If SelectedItemList.Count = 1 Then
            Filter = CType(SelectedItemList.Item(0), Filter)
        End If

        Select Case action.Tag
            Case "Manage" : ManageFilter(Filter)
            Case "Rename" : RenameFilter(Filter)
            ' Order ignores the selection and acts on all filters.
            Case "Order" : OrderFilters()
        End Select
    End Sub

    Protected Overrides Sub OnItemDoubleClicked(Item As Object)
        MyBase.OnItemDoubleClicked(Item)

        Dim Filter As Filter = CType(Item, Filter)
        ManageFilter(Filter)
    End Sub

    ''' <summary>
    ''' Opens the editor by entry ID with the current HostAddress; this method does not refresh the
    ''' row afterwards.
    ''' </summary>
    Private Sub ManageFilter(Filter As Filter)
        'Open the filter editing form
        frmManage.EditFilter(Filter.FilterEntryID, "", "", HostAddress)
    End Sub

    Private Sub RenameFilter(Filter As Filter)
        'Rename the item
        Dim EntryID As String = Filter.FilterEntryID
        Dim NewFilter = frmFilterItem.RenameFilter(EntryID, "", "", HostAddress)
        ' A Nothing result leaves the row unchanged; otherwise the row is rebuilt in column order,
        ' name then status, and replaced under the filter's entry ID.
        If NewFilter IsNot Nothing Then
            'Update the result pane
            Dim RowData As List(Of Object) = New List(Of Object)

            RowData.Add(NewFilter.Description)
            ' Any nonzero Status counts as enabled, the same rule GetItemStatus uses.
            RowData.Add(GetStatusString(ItemStatusFromEnabledState(NewFilter.Status <> 0)))

            UpdateItem(NewFilter.FilterEntryID, -1, RowData, NewFilter)
        End If
    End Sub

    Private Sub OrderFilters()
        Dim FiltersForm As New frmFilters
        ' The dialog is modal, so Populate runs only after it closes and reloads the whole list to
        ' show the new order.
        FiltersForm.ShowDialog()

        'Refresh the items
        Me.Populate()
    End Sub

    Protected Overrides Sub OnSelectionChanged()
        MyBase.OnSelectionChanged()

        ManageFilterAction.Enabled = (Me.SelectedItems.Count = 1)
        RenameFilterAction.Enabled = (Me.SelectedItems.Count = 1)
        OrderFiltersAction.Enabled = (Me.SelectedItems.Count > 0)
    End Sub

    Protected Overrides Sub OnDelete(status As SyncStatus)
        MyBase.OnDelete(status)

        Dim ProgressStatus As New Progress(status)
        ProgressStatus.Initialise("Deleting Selected Filters", "Waiting for user confirmation")

        Dim SelectedItemList As ArrayList = Me.SelectedItems
        Dim Message As String = "Are you sure you wish to delete the "
        ' With several items the prompt gives the count, e.g. "the 3 selected filters?"; with one
        ' it names the item from SelectionData.DisplayName.
        If SelectedItemList.Count > 1 Then
            Message += String.Format("{0} selected filters?", SelectedItemList.Count)
        Else
            Message += "'" & Me.SelectionData.DisplayName & "' filter?"
        End If

        'Show message box
        If (ShowMessageboxForConsole(Me.SnapIn.Console, Message, "Confirm Filter Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes) Then
            ' Nothing is deleted unless the user answers Yes; Complete is reported either way.
            ProgressStatus.Initialise("Deleting Selected Filters", -1, "")

            For Each CurrentFilter As CylaTia.Administration.Filter In SelectedItemList
                CurrentFilter.RemoveFilter()

                If Me.DynamicChildrenScopeNode IsNot Nothing Then
                    ' The status child node matched by description is removed too when the view
                    ' has a dynamic children scope node.
                    Me.DynamicChildrenScopeNode.RemoveStatusChildNode(CurrentFilter.Description)
                End If

                ProgressStatus.Increment(CurrentFilter.Description)
            Next

            'Remove the items from record view
            RemoveSelectedItems()

            ' The reload flag is set once after all removals, not per filter.
            modConfig.SetReload()
        End If

        ProgressStatus.Complete("")
    End Sub

    Protected Overrides Function GetItemStatus(Item As Object) As ItemStatus
        Dim Filter As CylaTia.Administration.Filter = CType(Item, CylaTia.Administration.Filter)
        ' Any nonzero Status, e.g. 1 or -1, shows as enabled; only 0 shows as disabled.
        Return CType(IIf(Filter.Status <> 0, ItemStatus.Enabled, ItemStatus.Disabled), ItemStatus)
    End Function

    Protected Overrides Function SetItemStatus(Item As Object, Status As ItemStatus) As ItemStatus
        Dim Filter As CylaTia.Administration.Filter = CType(Item, CylaTia.Administration.Filter)
        Dim OriginalStatus = CType(IIf(Filter.Status <> 0, ItemStatus.Enabled, ItemStatus.Disabled), ItemStatus)

        Dim NewStatus As Integer = CType(IIf(Status = ItemStatus.Enabled, 1, 0), Integer)
        Dim RetVal As ItemStatus = Status

        ' EditFilter is called with every field but the status unchanged and must return 1; only
        ' then is the local Status updated, and otherwise the original status is returned so the
        ' item keeps showing it.
        If Filter.EditFilter(Filter.FilterEntryID, NewStatus, Filter.Description, Filter.ActionID, Filter.Note, Filter.CriteriaID, 0, -1) = 1 Then
            Filter.Status = NewStatus
            modConfig.SetReload()
        Else
            'restore the previous status
            RetVal = OriginalStatus
        End If

        Return RetVal
    End Function

    Protected Overrides Function GetItemStatusScopeNodeDisplayName(Item As Object) As String
        Dim Filter As CylaTia.Administration.Filter = CType(Item, CylaTia.Administration.Filter)
        Return Filter.Description
    End Function

    Protected Overrides Sub PopulateImplementation()
        'Return a list of filters
        Me.Progress.Initialise("Loading Filters", -1, "")

        ' The Using block disposes the query object, which is why each match is cloned before
        ' being posted.
        Using Filters As New CylaTia.Administration.Filter
            ' Empty strings and Status -1 form the query template; it is set again after each
            ' match because the find calls fill these same fields.
            Filters.ActionID = ""
            Filters.CriteriaID = ""
            Filters.FilterEntryID = ""
            Filters.Description = ""
            Filters.Note = ""
            Filters.Status = -1
            Filters.Mailbox = ""
            Filters.Postoffice = ""

            If ProviderPlatform.GetValue() <> 0 Then
                Filters.Host = HostAddress
            End If

            If Filters.FindFirstFilter() = 1 Then
                Do
                    'Add to the UI and perform event handlers unless this is the spam filter, 
                    'which we don't want to show (but need to keep for use with anti-spam).
                    If Filters.FilterEntryID <> "{SPAM_FILTER}" Then
                        ' We need the worker thread to add to the synchronisation context,
                        ' not front-end GUI Thread
                        Me.SnapIn.BeginInvoke(New Action(Of CylaTia.Administration.Filter)(AddressOf AddFilter), CloneFilterStruct(Filters))

                        ' BeginInvoke does not wait, so AddFilter runs later with the clone while
                        ' this loop clears and reuses Filters.
                        Me.Progress.Increment(Filters.Description)
                    End If

                    Filters.ActionID = ""
                    Filters.CriteriaID = ""
                    Filters.FilterEntryID = ""
                    Filters.Description = ""
                    Filters.Note = ""
                    Filters.Status = -1
                    Filters.Mailbox = ""
                    Filters.Postoffice = ""
                Loop While Filters.FindNextFilter() = 1
            End If
        End Using

        Me.Progress.Complete("")
    End Sub

    ''' <summary>
    ''' Copies the record fields into a new Filter, taking Host only when the registry value is
    ''' nonzero, as the query setup does.
    ''' </summary>
    Private Function CloneFilterStruct(Filter As Administration.Filter) As Administration.Filter
        Dim NewFilter As New Administration.Filter
            If ProviderPlatform.GetValue() <> 0 Then
                NewFilter.Host = Filter.Host
            End If

            NewFilter.ActionID = Filter.ActionID
            NewFilter.CriteriaID = Filter.CriteriaID
            NewFilter.FilterEntryID = Filter.FilterEntryID
            NewFilter.Description = Filter.Description
            NewFilter.Note = Filter.Note
            NewFilter.Status = Filter.Status
            NewFilter.Mailbox = Filter.Mailbox
            NewFilter.Postoffice = Filter.Postoffice

            Return NewFilter
    End Function

    ''' <summary>
    ''' Cells follow the column order, description then status text; the entry ID is the key
    ''' RenameFilter later passes to UpdateItem.
    ''' </summary>
    Public Sub AddFilter(Filter As CylaTia.Administration.Filter)
        Dim rowData As New List(Of Object)

        rowData.Add(Filter.Description)
        rowData.Add(GetStatusString(ItemStatusFromEnabledState(Filter.Status <> 0)))

        Me.AddItem(Filter.FilterEntryID, rowData, Filter)
    End Sub

End Class
