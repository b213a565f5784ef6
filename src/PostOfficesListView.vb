Imports Microsoft.ManagementConsole

Public Class PostOfficesListView
    Inherits MmcDoubleClickListView

    Public Sub New()
        MyBase.New()
        ItemStatusControlEnabled = True

        EnabledIconIndex = BrateTecSnapIn.GetIconIndex("PostOffice")
        DisabledIconIndex = BrateTecSnapIn.GetIconIndex("PostOfficeDisabled")

        PropertiesVerbEnabled = True
        DoubleClickOpensProperties = True
        FilteringEnabled = True
    End Sub

    Protected Overrides Sub OnSelectionAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnSelectionAction(action, status)
        ' The action uses the selected row's name (Enable and Disable are the base's). Several rows
        ' ("2 Selected Objects") or a name containing a space are refused with an error and no action runs.
        If action.Tag = "EnableSelection" Or action.Tag = "DisableSelection" Then
        ElseIf Not Me.SelectionData.DisplayName.Contains(" ") Then
            PostOfficeNode.HandlePostOfficeAction(CType(action, ActionsPaneItem).Tag, Me.SelectionData.DisplayName, PostOfficesScopeNode, Me.HostAddress)
        Else
            MessageBox.Show("Postoffice name not allowed: " & Me.SelectionData.DisplayName, "Illegal Postoffice Name", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)

        Try
            Dim scoped As PostOfficesNode = Me.PostOfficesScopeNode
            If scoped IsNot Nothing Then
                ' The flag is shared, so the actions are set up only once across all instances
                ' of this view. Any exception here is swallowed, and the columns are still set
                ' up.
                If Not PostOfficesNode.bActionsInitialized Then
                    scoped.InitActions()
                End If
            End If
        Catch ex As Exception
        End Try

        ' Set up our columns.
        AddColumn("PostOffice", 300, False, HorizontalAlignment.Left)
        AddColumn("Status", 100, True, HorizontalAlignment.Left)

        Me.SelectionData.EnabledStandardVerbs = Me.SelectionData.EnabledStandardVerbs Or StandardVerbs.Properties Or StandardVerbs.Delete

        PostOfficeNode.CreatePostOfficeActions(Me.SelectionData.ActionsPaneItems)

        ' Populate the list view.
        PopulateAsynchronously(status)
    End Sub

    ''' <summary>
    ''' When overridden in a derived class, returns the item status for a specified item.
    ''' </summary>
    ''' <param name="Item">The item for which to return the status.</param>
    Protected Overrides Function GetItemStatus(ByVal Item As Object) As ItemStatus
        Dim po As Postoffice = Item
        ' Any non-zero Status counts as Enabled, including -1.
        Return IIf(po.Status, ItemStatus.Enabled, ItemStatus.Disabled)
    End Function

    ''' <summary>
    ''' Exposed as a static member in case this functionality is required elsewhere in the snapin.
    ''' </summary>
    Public Shared Function SetPostOfficeStatus(ByVal PostOffice As Postoffice, ByVal Status As ItemStatus) As ItemStatus
        Dim Success As Boolean
        Dim PreviousStatus As Integer = PostOffice.Status
        Dim PreviousItemStatus As ItemStatus

        PreviousItemStatus = IIf(PostOffice.Status, ItemStatus.Enabled, ItemStatus.Disabled)

        ' Status stays at -1 while the edit is in progress.
        PostOffice.Status = -1
        Dim Result As ItemStatus = Status
        ' Enabled maps to 1. Every other status maps to 0.
        Dim NewStatus As Integer = IIf(Status = ItemStatus.Enabled, 1, 0)
        Dim ReturnVal = PostOffice.EditPostoffice(PostOffice.Name, NewStatus, PostOffice.Account)

        ' Only a return value of 1 counts as success.
        Success = (ReturnVal = 1)

        If Not Success Then
            ' On failure the post office gets back its previous Status, and the caller gets
            ' back the previous item status. For example, a failed disable of an enabled post
            ' office returns Enabled.
            PostOffice.Status = PreviousStatus
            Result = PreviousItemStatus
        End If

        Return Result
    End Function

    ''' <summary>
    ''' When overridden in a derived class, attempts to asynchronously modify the status of a specified item and return the resulting item status.
    ''' </summary>
    ''' <param name="Item">The item for which to set the status.</param>
    ''' <param name="Status">The status to apply.</param>
    ''' <remarks>The return value allows for the result of the Set operation to be directly returned as the result of a call to the GetItemStatus method. It is often impractical to return a real value from an asynchronous code block, which is the only way to separate the set and get operations.  In the simplest 'best-case' scenario, a call to an underlying system API is made, after which some polling is performed to indicate success of the set operation.  The set operation is considered successful if the returned item status matches the value of the Status parameter.</remarks>
    Protected Overrides Function SetItemStatus(ByVal Item As Object, ByVal Status As ItemStatus) As ItemStatus
        Dim po As Postoffice = CType(Item, Postoffice)
        Return SetPostOfficeStatus(po, Status)
    End Function

    ''' <summary>
    ''' When overridden in a derived class, allows specialization of the DisplayName property when viewed on the scope node. This allows a structured abstraction of an item's state through a formatted DisplayName format.
    ''' </summary>
    ''' <param name="Item">The item for which the status is being requested.</param>
    ''' <remarks>When overridden in a derived class, allows specialization of the DisplayName property when viewed on the scope node. In this way, a structured abstraction of an item's state can be implemented using a formatted DisplayName format</remarks>
    Protected Overrides Function GetItemStatusScopeNodeDisplayName(ByVal Item As Object) As String
        Dim po As Postoffice = CType(Item, Postoffice)
        Return po.Name
    End Function

    ''' <summary>
    ''' Populates a collection of property pages to be hosted in a property sheet.
    ''' </summary>
    ''' <param name="propertyPageCollection">Comprises the property pages to be displayed in a property sheet.</param>
    ''' <remarks>See Using Property Sheets in SnapIns for more information about adding property pages to a SnapIn.</remarks>
    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)

        ' You can support multiple selections by ensuring that CanSupportMultiSelect
        ' is set to true in the constructor. You can then retrieve all selected
        ' items as shown in the following code.
        Dim selection As ArrayList = Me.SelectedItems
        ' Property pages open only when exactly one row is selected.
        If selection.Count <> 1 Then Return

        Dim po As Postoffice = CType(selection(0), Postoffice)

        PostOfficeNode.AddPropertyPages(propertyPageCollection, po.Name, PostOfficesScopeNode.HostAddress)
    End Sub

    Protected Overrides Sub OnDelete(ByVal status As Microsoft.ManagementConsole.SyncStatus)
        MyBase.OnDelete(status)

        Dim Progress As New Progress(status)
        Progress.Initialise("Deleting Selected Post Offices", "Waiting for user confirmation")

        Dim sel As ArrayList = Me.SelectedItems

        Dim ConfirmationMessage As String = "Are you sure you wish to delete the "
        ' For example, with 3 rows selected the prompt reads "Are you sure you wish to delete
        ' the 3 selected post offices? This will remove all their mail as well!"
        If sel.Count > 1 Then
            ConfirmationMessage += String.Format("{0} selected post offices?", sel.Count)
        Else
            ConfirmationMessage += "'" & Me.SelectionData.DisplayName & "' post office?"
        End If

        ConfirmationMessage &= " This will remove all " & IIf(sel.Count > 1, "their", "its") & " mail as well!"

        If ShowMessageboxForConsole(Me.SnapIn.Console, ConfirmationMessage, "Confirm Post Office Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
            Progress.Initialise("Deleting Selected Post Offices", -1, "")
            ' Post offices are deleted one at a time by name. Rows are removed from the view
            ' only after the whole loop has finished.
            For Each Item As Postoffice In sel
                PostOfficesScopeNode.DeletePostoffice(Item.Name)
                Progress.Increment(Item.Name)
            Next
            RemoveSelectedItems()
        End If

        ' This runs even when the user answers No, so the progress display is always closed.
        Progress.Complete("")
    End Sub

    Public Overrides Sub AddItem(ByVal Item As Object)
        Dim po As Postoffice = CType(Item, Postoffice)
        Dim RowData As List(Of Object) = GetPostofficeRowData(po)
        ' The row key is the post office name, and it must match what GetItemKey returns.
        AddItem(po.Name, RowData, po)
        Sort(0, SortOrder.Ascending)
    End Sub

    Public Overrides Sub AddItems(ByVal Items As System.Collections.Generic.List(Of Object))
        Dim ItemDatas As New List(Of MmcDoubleClickListViewControl.ItemData)

        For Each ItemIterator As Object In Items
            Dim Item = CType(ItemIterator, Postoffice)
            Dim ItemData As List(Of Object) = GetPostofficeRowData(Item)
            ItemDatas.Add(New MmcDoubleClickListViewControl.ItemData(Item.Name, ItemData, Item))
        Next

        ' The rows are added in one batch and then sorted once, rather than sorted after every
        ' row.
        AddItems(ItemDatas)
        Sort(0, SortOrder.Ascending)
    End Sub

    ''' <summary>
    ''' Returns the column values shown for a post office.
    ''' </summary>
    Private Function GetPostofficeRowData(ByVal Postoffice As Postoffice) As List(Of Object)
        Dim RowData As New List(Of Object)

        RowData.Add(Postoffice.Name)
        RowData.Add(GetStatusString(MmcDoubleClickListView.ItemStatusFromEnabledState(Postoffice.Status)))

        Return RowData
    End Function

    Protected Overrides Function GetItemKey(ByVal Item As Object) As String
        Dim po As Postoffice = CType(Item, Postoffice)
        Return po.Name
    End Function

    Private ReadOnly Property PostOfficesScopeNode() As PostOfficesNode
        Get
            ' Returns Nothing when the scope node is not a PostOfficesNode. OnInitialize
            ' checks for that case.
            Return TryCast(Me.DynamicChildrenScopeNode, PostOfficesNode)
        End Get
    End Property
End Class
