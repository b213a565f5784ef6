' Lists the groups of one post office in a console list view with name, status and external
' address columns, and handles actions, property pages, status toggles and deletion for the
' selection. OnInitialize builds the columns, the Delete verb and the group actions, then starts
' asynchronous population, which feeds rows through AddItem or AddItems. GroupName is the row key
' and also identifies the group to GroupNode handlers, to status child nodes and to server calls,
' while the post office name comes from the parent scope node.
Imports System.Windows.Forms
Imports CylaTia.Provision

Public Class GroupsListView
    Inherits MmcDoubleClickListView

    ''' <summary>
    ''' Enables per-item status toggling with separate enabled and disabled group icons, and makes
    ''' double-click open the property pages.
    ''' </summary>
    Public Sub New()
        Me.ItemStatusControlEnabled = True
        Me.EnabledIconIndex = BrateTecSnapin.GetIconIndex("Group")
        Me.DisabledIconIndex = BrateTecSnapin.GetIconIndex("GroupDisabled")

        Me.PropertiesVerbEnabled = True
        Me.DoubleClickOpensProperties = True
    End Sub


    ''' <summary>
    ''' The actions-pane item's Tag string names the action, and it reaches GroupNode only when
    ''' exactly one group is selected.
    ''' </summary>
    Protected Overrides Sub OnSelectionAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnSelectionAction(action, status)

        Dim selectedItems As ArrayList = Me.SelectedItems

        If selectedItems.Count = 1 Then
            Dim Group As Group = CType(selectedItems.Item(0), Group)
            GroupNode.HandleGroupAction(CStr(CType(action, Microsoft.ManagementConsole.ActionsPaneItem).Tag), PostOfficeName, Group.GroupName, HostAddress)
        End If
    End Sub


    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)

        ' Column order matches the three values GetGroupRowData builds for each row.
        AddColumn("Group Name", 200)
        AddColumn("Status", 100, True)
        AddColumn("External Address", 200)

        SelectionData.EnabledStandardVerbs = SelectionData.EnabledStandardVerbs Or Microsoft.ManagementConsole.StandardVerbs.Delete

        GroupNode.CreateGroupActions(Me.SelectionData.ActionsPaneItems)

        PopulateAsynchronously(status)
    End Sub


    ''' <summary>
    ''' Pages are added only for a single selected group; with none or several selected, the
    ''' collection is left empty.
    ''' </summary>
    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Dim selectedItems As ArrayList = Me.SelectedItems

        If selectedItems.Count <> 1 Then Return

        Dim Group As Group = CType(selectedItems.Item(0), Group)

        GroupNode.AddPropertyPages(propertyPageCollection, PostOfficeName, Group.GroupName, Me, DynamicChildrenScopeNode, Me.HostAddress)
    End Sub


    Protected Overrides Function GetItemStatus(ByVal Item As Object) As Console.ItemStatus
        Return CType(MmcDoubleClickListView.GetCylaTiaStatusFromItemStatus(CType(CType(Item, Group).GroupStatus, Console.ItemStatus)), Console.ItemStatus)
    End Function

    ''' <summary>
    ''' Writes the requested status into the group, then saves all of its fields with EditGroup. Any
    ''' result other than 1 counts as failure: GroupStatus is restored to its old value and
    ''' InvertItemStatus of the requested status is returned instead. Being Shared, it needs no list
    ''' view instance.
    ''' </summary>
    Public Shared Function SetGroupStatus(ByVal Group As Group, ByVal Status As Console.ItemStatus) As Console.ItemStatus
        Dim oldValue As Integer = Group.GroupStatus

        Group.GroupStatus = MmcDoubleClickListView.GetCylaTiaStatusFromItemStatus(Status)

        SetGroupStatus = Status

        If (Group.EditGroup( _
                      Group.RecipientAddress, _
                      Group.Postoffice, _
                      Group.GroupName, _
                      Group.GroupFile, _
                      Group.GroupStatus) <> 1) Then

            Group.GroupStatus = oldValue
            SetGroupStatus = MmcDoubleClickListView.InvertItemStatus(Status)
        End If
    End Function

    Protected Overrides Function SetItemStatus(ByVal Item As Object, ByVal Status As Console.ItemStatus) As Console.ItemStatus
        Dim Group As Group = CType(Item, Group)
        Return SetGroupStatus(Group, Status)
    End Function

    Protected Overrides Function GetItemStatusScopeNodeDisplayName(ByVal Item As Object) As String
        Dim Group As Group = CType(Item, Group)
        Return Group.GroupName
    End Function

    ''' <summary>
    ''' Deletes the selected groups after a Yes/No prompt. Each group is deleted on the server, its
    ''' status child node is removed and progress advances; a failed or throwing delete shows a
    ''' message and the loop moves on to the next group. Progress is completed whether or not the
    ''' user confirmed.
    ''' </summary>
    Protected Overrides Sub OnDelete(ByVal status As Microsoft.ManagementConsole.SyncStatus)
        MyBase.OnDelete(status)

        Dim progress As Progress = New Progress(status)
        progress.Initialise("Deleting Selected Groups", "Waiting for user confirmation")

        Dim selectedItems As ArrayList = Me.SelectedItems

        Dim confirmationMessage As String

        confirmationMessage = "Are you sure you wish to delete the "

        ' With 3 groups selected the prompt ends '3 selected groups?'; with one it quotes the
        ' selection's display name instead.
        If selectedItems.Count > 1 Then
            confirmationMessage = confirmationMessage & String.Format("{0} selected groups?", selectedItems.Count)
        Else
            confirmationMessage = confirmationMessage & "'" & SelectionData.DisplayName & "' group?"
        End If

        If ShowMessageboxForConsole(Me.SnapIn.Console, confirmationMessage, "Confirm Group Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Stop) = DialogResult.Yes Then
            progress.Initialise("Deleting Selected Groups", -1, "")
            For Each Group As Group In selectedItems
                Try
                    If Not (ProvisionCylaTia.DeleteGroup(Group.GroupName, Group.Postoffice, HostAddress)) Then
                        MessageBox.Show("Could not delete group. Please try again.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    End If
                    If Not (DynamicChildrenScopeNode Is Nothing) Then
                        DynamicChildrenScopeNode.RemoveStatusChildNode(Group.GroupName)
                    End If

                Catch ex As System.Exception
                    MsgBox("Error deleting group. Error: " & Err.Description, MsgBoxStyle.Critical, "Error")
                End Try
                progress.Increment(Group.GroupName)
            Next
            RemoveSelectedItems()
        End If
        progress.Complete("")
    End Sub

    Public Overrides Sub AddItem(ByVal Item As Object)
        Dim group As Group = CType(Item, Group)

        Dim data As List(Of Object) = GetGroupRowData(group)

        AddItem(group.GroupName, data, group)

        Me.Sort(0, SortOrder.Ascending)
    End Sub

    ''' <summary>
    ''' Builds every row first and sorts once at the end, whereas AddItem re-sorts after each row.
    ''' </summary>
    Public Overrides Sub AddItems(ByVal Items As System.Collections.Generic.List(Of Object))
        Dim listItems As New List(Of MmcDoubleClickListViewControl.ItemData)
        For Each item In Items
            Dim Group As Group = CType(item, Group)
            Dim data As List(Of Object) = GetGroupRowData(Group)
            listItems.Add(New MmcDoubleClickListViewControl.ItemData(Group.GroupName, data, Group))
        Next
        AddItems(listItems)

        Me.Sort(0, SortOrder.Ascending)
    End Sub


    Private Function GetGroupRowData(ByVal Group As Group) As List(Of Object)
        Dim data As List(Of Object) = New List(Of Object)

        data.Add(Group.GroupName)
        ' Any nonzero GroupStatus shows as enabled, so 0 gives the disabled text and 1 gives the
        ' enabled text.
        data.Add(GetStatusString(ItemStatusFromEnabledState(Group.GroupStatus <> 0)))

        Dim externalAddress As String = GetSourceMapping("SF", Group.GroupName, Group.Postoffice)

        data.Add(externalAddress)
        Return data
    End Function

    ''' <summary>
    ''' The key is GroupName, the same value AddItem uses as the row text.
    ''' </summary>
    Protected Overrides Function GetItemKey(ByVal Item As Object) As String
        Dim Group As Group = CType(Item, Group)
        Return Group.GroupName
    End Function

    ''' <summary>
    ''' Its display name is what GroupNode handlers receive as the post office name.
    ''' </summary>
    Private ReadOnly Property PostOfficeName() As String
        Get
            Dim node As Microsoft.ManagementConsole.ScopeNode = Me.ScopeNode.Parent
            Return node.DisplayName
        End Get
    End Property

End Class
