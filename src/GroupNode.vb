' Defines the scope node for one group, built on DynamicStatusNode so the group can be enabled and
' disabled, with a Group Members list view and actions to add, import and export members. The post
' office name is never stored; it is read each time from the node two levels up. Several members
' are Shared and take the post-office and group names as arguments, so the actions, their dispatch
' and the property page work without a GroupNode instance. Unmatched action tags flow through
' HandleGroupAction, after which the members list is repopulated.
Imports CylaTia.CylaTiaRegistry
Imports CylaTia.CylaTiaConfiguration
Imports System.ComponentModel
Imports CylaTia.Administration
Imports CylaTia.Core
Imports CylaTia.Store
Imports PriraTo.Core.Helper
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration.Console.BrateTecSnapIn

Public Class GroupNode
    Inherits DynamicStatusNode
    Private _Group As Group
    Public Sub New(ByVal Group As Group)
        ' The Group is passed on as the node's Item, and the expand icon is hidden.
        MyBase.New(Group, True)

        Try

            DisplayName = Group.GroupName


            ' Icon indices must be set before Group is assigned. The Group setter sets Enabled,
            ' which copies one of these indices into the image index.
            EnabledIconIndex = GetIconIndex("Group")
            DisabledIconIndex = GetIconIndex("GroupDisabled")

            Me.Group = Group
            EnabledStandardVerbs = EnabledStandardVerbs Or StandardVerbs.Properties
            ActionsPaneItems.Add(New Action("Create New Group Member...", _
                                        "Create new group member", _
                                        GetIconIndex("CreateNewGroupMember"), _
                                        "CreateNewGroupMember"))

            CreateGroupActions(ActionsPaneItems)


            Dim vwd As New FormViewDescription()
            vwd.DisplayName = "Group Members"
            vwd.ViewType = GetType(GroupMembersListView)
            vwd.ControlType = GetType(MmcDoubleClickListViewControl)
            ViewDescriptions.Add(vwd)

        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Public Shared Sub CreateGroupActions(ByVal ActionsPaneItems As ActionsPaneItemCollection)
        Try

            ActionsPaneItems.Add(New Action("Import Members...", _
                                       "Import members", _
                                       -1, _
                                       "ImportMembers"))

            ' Export is offered only when the current address-map provider is "Tab Delimited
            ' Files"; import is always offered.
            If GetValue("Providers\Address Map", "Current Provider", Nothing) = "Tab Delimited Files" Then
                ActionsPaneItems.Add(New Action("Export Member List...", _
                                           "Export members", _
                                           -1, _
                                           "ExportMembers"))

            End If

        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Private Sub CreateNewGroupMember(ByVal PostOfficeName As String)
        Try

            Dim bGroupHasAction As Boolean = False
            Dim sAddress As String
            sAddress = frmGroupMember.GetAddress(PostOfficeName, Group.GroupName, bGroupHasAction)

            ' An empty address only repopulates the list, and an address already in the group adds
            ' nothing. Otherwise the member is created and appended to the open list view, if
            ' there is one.
            If (sAddress <> String.Empty) Then
                If (GroupHasAddress(sAddress, Group.GroupName, PostOfficeName)) Then
                Else
                    Dim Member As GroupMember
                    Member = CreateGroupMember(sAddress, Group.GroupName, PostOfficeName)
                    If (Not Member Is Nothing And Not GroupMembersList Is Nothing) Then
                        GroupMembersList.AddGroupMember(Member)
                    End If

                End If
            Else
                If (Not GroupMembersList Is Nothing) Then
                    GroupMembersList.Populate()
                End If
            End If

        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Public Shared Sub ImportMembers(ByVal PostOfficeName As String, ByVal GroupName As String)
        Try
            frmImportMembers.ImportMembers(GroupName, PostOfficeName, False)
        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Public Shared Sub ExportMembers(ByVal PostOfficeName As String, ByVal GroupName As String)
        Try
            Dim FileName As String
            ' For example, ConfigurationDirectory D:\Cfg, post office Main and group Sales give
            ' D:\Cfg\postoffices\Main\GROUPS\Sales.TAB.
            FileName = String.Format("{0}\postoffices\{1}\GROUPS\{2}.TAB", ConfigurationDirectory.FullName, PostOfficeName, GroupName)

            ExportTabFile(FileName)
        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Public Shared Sub HandleGroupAction(ByVal ActionTag As String, ByVal PostOfficeName As String, ByVal GroupName As String, ByVal Host As String)
        Try

            ' Tags other than ImportMembers and ExportMembers are ignored.
            Select Case ActionTag
                Case "ImportMembers"
                    ImportMembers(PostOfficeName, GroupName)
                Case "ExportMembers"
                    ExportMembers(PostOfficeName, GroupName)

            End Select
        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try
    End Sub


    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        ' Enable and disable go to the base class, which updates the parent list and then calls
        ' SetItemStatus below. Every other tag, including ImportMembers and ExportMembers, goes to
        ' HandleGroupAction.
        Select Case action.Tag

            Case "CreateNewGroupMember"
                Me.CreateNewGroupMember(PostOfficeName)

            Case "DisableSelection", "EnableSelection"
                MyBase.PerformAction(action, status)

            Case Else
                HandleGroupAction(CType(action.Tag, String), PostOfficeName, Group.GroupName, HostAddress)
                ' The list is repopulated even for tags that HandleGroupAction ignores.
                If (Not Me.GroupMembersList Is Nothing) Then
                    ' Refresh the list after this change
                    Me.GroupMembersList.Populate()
                End If
        End Select


    End Sub


    ''' <summary>
    ''' The General page receives the post office, group and host in a dictionary, along with the
    ''' list view and children node passed in.
    ''' </summary>
    Public Shared Sub AddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection, ByVal PostOfficeName As String, ByVal GroupName As String, ByVal ListView As MmcDoubleClickListView, ByVal ChildrenScopeNode As AsyncDynamicChildrenNode, ByVal HostAddress As String)
        Dim oParams As New Dictionary(Of String, Object)
        Try
            oParams.Add("postoffice", PostOfficeName)
            oParams.Add("group", GroupName)
            oParams.Add("host", HostAddress)
            propertyPageCollection.Add(New GenericPropertyPage("General", _
                                                                New ppgGroup(), _
                                                                oParams, ListView, ChildrenScopeNode))
        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        ' Supplies this node's list view and its parent AsyncDynamicChildrenNode, so the parent
        ' must be of that type.
        AddPropertyPages(propertyPageCollection, PostOfficeName, Group.GroupName, ListView, DynamicParentNode, HostAddress)
    End Sub


    Protected Overrides Sub SetItemStatus(ByVal Enabled As Boolean)
        ' Persists the new state through GroupsListView. IIf returns Object, which is why the
        ' result is cast to ItemStatus.
        GroupsListView.SetGroupStatus(Group, CType(IIf(Enabled, ItemStatus.Enabled, ItemStatus.Disabled), ItemStatus))
    End Sub


    Public Property Group() As Group
        Get
            Return _Group
        End Get
        Private Set(ByVal value As Group)
            _Group = value
            ' Any status other than Enabled shows the group as disabled, and a Nothing group
            ' throws here.
            If (_Group.GroupStatus = GroupStatus.Enabled) Then
                Enabled = True
            Else
                Enabled = False
            End If

        End Set
    End Property

    Private ReadOnly Property PostOfficeName() As String
        Get
            ' We know the parent will be the group node.
            Dim ParentNode As ScopeNode
            ' For example, if the node two levels up is named Main, the post office name is Main.
            ' With no grandparent, this throws.
            ParentNode = Parent.Parent
            Return ParentNode.DisplayName
        End Get
    End Property


    Private ReadOnly Property GroupMembersList() As GroupMembersListView
        Get
            ' Returns Nothing when no view is showing, and CType throws for any other view type.
            Return CType(MyBase.ListView, GroupMembersListView)
        End Get
    End Property
End Class
