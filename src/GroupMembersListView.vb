' Lists the addresses of one group's members in an MMC result pane and deletes selected members
' after confirmation. The scope node is the group and its grandparent is the post office; their
' display names form the query that PopulateImplementation walks with FindFirstGroupMember and
' FindNextGroupMember. Each match is copied and posted to AddGroupMember on the snap-in's thread,
' where rows are keyed by address.
Imports CylaTia.Administration
Imports Microsoft.ManagementConsole

Public Class GroupMembersListView
    Inherits MmcDoubleClickListView

    Public Sub New()
        Me.FilteringEnabled = True
    End Sub

    Protected Overrides Sub OnInitialize(ByVal status As AsyncStatus)
        MyBase.OnInitialize(status)

        'Add delete verb
        Me.SelectionData.EnabledStandardVerbs = Me.SelectionData.EnabledStandardVerbs Or StandardVerbs.Delete

        'Add columns
        AddColumn("Address", 400, False, HorizontalAlignment.Left)

        PopulateAsynchronously(status)
    End Sub

    Protected Overrides Sub PopulateImplementation()
        'Return a list of Group Members
        Me.Progress.Initialise("Loading Group Members", -1, "")

        Dim GroupNode As Microsoft.ManagementConsole.ScopeNode = Me.ScopeNode
        ' The post office is taken as the group node's grandparent, so the scope tree must keep
        ' that depth.
        Dim PostOfficeNode As Microsoft.ManagementConsole.ScopeNode = GroupNode.Parent.Parent

        Using GroupMember As New Administration.GroupMember
            GroupMember.Host = HostAddress
            GroupMember.SetHost()

            ' Postoffice, Mailbox and an empty Address form the query; they are set again after
            ' each match because the find calls fill these fields.
            GroupMember.Postoffice = PostOfficeNode.DisplayName
            GroupMember.Mailbox = GroupNode.DisplayName
            GroupMember.Address = ""
            If GroupMember.FindFirstGroupMember() = 1 Then
                Do
                    ' We need the worker thread to add to the synchronisation context,
                    ' not front-end GUI Thread
                    Me.SnapIn.BeginInvoke(New Action(Of Administration.GroupMember)(AddressOf AddGroupMember), CloneGroupMemberStruct(GroupMember))

                    ' BeginInvoke does not wait, so each member is cloned first: the query object
                    ' keeps changing and is disposed when the Using block ends.
                    Me.Progress.Increment(GroupMember.Address)

                    GroupMember.Postoffice = PostOfficeNode.DisplayName
                    GroupMember.Mailbox = GroupNode.DisplayName
                    GroupMember.Address = ""
                Loop While GroupMember.FindNextGroupMember() = 1
            End If
        End Using

        Me.Progress.Complete("")
    End Sub

    Private Function CloneGroupMemberStruct(GroupMember As Administration.GroupMember) As Administration.GroupMember
        ' The clone copies the host and calls SetHost itself, as the query object does before its
        ' first find.
        Dim NewGroupMember As New Administration.GroupMember()
            NewGroupMember.Host = GroupMember.Host
            NewGroupMember.SetHost()

            NewGroupMember.Address = GroupMember.Address
            NewGroupMember.Mailbox = GroupMember.Mailbox
            NewGroupMember.Postoffice = GroupMember.Postoffice

            Return NewGroupMember
    End Function

    Protected Overrides Sub OnDelete(status As SyncStatus)
        MyBase.OnDelete(status)

        Dim ProgressStatus As New Progress(status)
        ProgressStatus.Initialise("Deleting Selected Group Members", "Waiting for user confirmation")

        Dim SelectedItemList As ArrayList = Me.SelectedItems
        Dim Message As String = "Are you sure you wish to delete the "
        ' Several members are counted in the prompt, e.g. "the 4 selected group members?"; a
        ' single one is named from SelectionData.DisplayName.
        If SelectedItemList.Count > 1 Then
            Message += String.Format("{0} selected group members?", SelectedItemList.Count)
        Else
            Message += "'" & Me.SelectionData.DisplayName & "' group member?"
        End If

        'Show confirmation message
        If (ShowMessageboxForConsole(Me.SnapIn.Console, Message, "Confirm Group Member Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes) Then
            ProgressStatus.Initialise("Deleting Selected Group Members", -1, "")

            For Each CurrentGroupMember As GroupMember In SelectedItemList
                ' Each member is removed in turn, and its status child node, matched by address,
                ' goes too when the dynamic children scope node exists.
                CurrentGroupMember.RemoveGroupMember()

                If Me.DynamicChildrenScopeNode IsNot Nothing Then
                    Me.DynamicChildrenScopeNode.RemoveStatusChildNode(CurrentGroupMember.Address)
                End If

                ProgressStatus.Increment(CurrentGroupMember.Address)
            Next

            'Remove the items from record view
            RemoveSelectedItems()
        End If

        ProgressStatus.Complete("")
    End Sub

    Public Sub AddGroupMember(GroupMember As Administration.GroupMember)
        Dim rowData As New List(Of Object)

        rowData.Add(GroupMember.Address)

        Me.AddItem(GroupMember.Address, BrateTecSnapIn.GetIconIndex("GroupMember"), rowData, GroupMember)
        ' Re-sorts by the first column after every added member, so the list stays in address
        ' order as rows arrive.
        Me.Sort(0, SortOrder.Ascending)
    End Sub
End Class
