' Represents one mailing list in the scope tree and drives its member view, actions and property
' pages. The constructor stores the list, which also sets the enabled state, and adds the member
' view plus create, import and optional export actions. PerformAction sends CreateNewListMember to
' the add-member prompt and every other tag to the shared HandleListAction, then refreshes the
' member view. CreateListActions, HandleListAction and AddPropertyPages are Shared and take all
' context as arguments, so they need no ListNode instance. The post office name comes from the
' grandparent node's display name.
Imports CylaTia.Administration
Imports CylaTia.Naming
Imports System.ComponentModel
Imports Microsoft.ManagementConsole

Public Class ListNode
    Inherits DynamicStatusNode
    Public Sub New(ByVal List As List)
        MyBase.New(List, True)
        Try
            DisplayName = List.ListName
            EnabledIconIndex = BrateTecSnapIn.GetIconIndex("List")
            DisabledIconIndex = BrateTecSnapIn.GetIconIndex("ListDisabled")
            ' Assigning through the property also sets Enabled from the list's status.
            Me.List = List

            EnabledStandardVerbs = EnabledStandardVerbs Or StandardVerbs.Properties

            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Create New List Member...", "Create new list member", BrateTecSnapIn.GetIconIndex("CreateNewListMember"), "CreateNewListMember"))
            ' Import is always added, while Export is added only under the registry condition in
            ' CreateListActions.
            CreateListActions(ActionsPaneItems)

            Dim ListMembersListViewDescription As New FormViewDescription
            ListMembersListViewDescription.DisplayName = "List Members"
            ListMembersListViewDescription.ViewType = GetType(ListMembersListView)

            ListMembersListViewDescription.ControlType = GetType(MmcDoubleClickListViewControl)
            ViewDescriptions.Add(ListMembersListViewDescription)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Public Shared Sub CreateListActions(ByVal ActionsPaneItems As ActionsPaneItemCollection)
        ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Import Members...", "Import members", -1, "ImportMembers"))

        ' Export is offered only when the current address-map provider in the registry is exactly
        ' "Tab Delimited Files", which matches the .TAB file path that ExportMembers builds.
        If CylaTia.CylaTiaRegistry.GetValue("Providers\Address Map", "Current Provider", Nothing) = "Tab Delimited Files" Then
            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Export Member List...", "Export members", -1, "ExportMembers"))
        End If
    End Sub

    Private Sub CreateNewListMember(ByVal PostOfficeName As String)
        Try

            Dim ListAddress As String
            Dim bError As Boolean = False
            ListAddress = String.Empty
            ' Cancelling the prompt or entering an empty address does nothing.
            If InputBox.GetInput("Add Member to List", "Enter e-mail address of new list member:", ListAddress) = True Then
                If Not String.IsNullOrEmpty(ListAddress) Then
                    If List.ListAddress.Equals("[SMTP:" & ListAddress & "]", StringComparison.InvariantCultureIgnoreCase) Then
                        MessageBox.Show("You may not add a list as a member of itself.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    ElseIf IsValidEmail(ListAddress) = True Then
                        Dim m As New ListMember
                        With m
                            .Host = HostAddress
                            .SetHost()
                            .AccountName = PostOfficeName
                            .Address = "[SMTP:" & ListAddress & "]"
                            .ListMemberType = 0
                            .ListName = List.ListName
                            .Status = 1
                            ' A result of 0 from AddListMember is treated as failure. Any other
                            ' result adds the member to the view when one is shown.
                            If .AddListMember() = 0 Then
                                MessageBox.Show("Could not add member to list.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ElseIf Not m Is Nothing And Not ListMembersList Is Nothing Then
                                ListMembersList.AddListMember(m)
                            End If
                        End With
                    Else
                        MessageBox.Show("Invalid e-mail address.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Public Shared Sub ImportMembers(ByVal PostOfficeName As String, ByVal ListName As String)
        Try
            CylaTia.Administration.Console.frmImportMembers.ImportMembers(ListName, PostOfficeName, True)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Public Shared Sub ExportMembers(ByVal PostOfficeName As String, ByVal ListName As String)
        Try
            ' For example, ConfigurationDirectory "C:\Config", post office "Sales" and list
            ' "News" give "C:\Config\postoffices\Sales\LISTS\News.TAB".
            Dim FileName As String = String.Format("{0}\postoffices\{1}\LISTS\{2}.TAB", CylaTia.CylaTiaConfiguration.ConfigurationDirectory.FullName, PostOfficeName, ListName)
            ExportTabFile(FileName)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Tags other than the two below fall through the Select without effect.
    ''' </summary>
    Public Shared Sub HandleListAction(ByVal ActionTag As String, ByVal PostOfficeName As String, ByVal ListName As String, ByVal Host As String)
        Try
            Select Case ActionTag
                Case "ImportMembers"
                    ImportMembers(PostOfficeName, ListName)
                Case "ExportMembers"
                    ExportMembers(PostOfficeName, ListName)
            End Select

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.PerformAction(action, status)
        With action
            Select Case .Tag

                Case "CreateNewListMember"
                    CreateNewListMember(PostOfficeName)
                Case Else
                    ' Every tag other than CreateNewListMember reaches HandleListAction, including
                    ' tags only the base class acts on, and HandleListAction ignores tags it does
                    ' not know. The member view is then repopulated so that imported members
                    ' appear.
                    HandleListAction(CType(action.Tag, String), PostOfficeName, List.ListName, HostAddress)
                    If Not ListMembersList Is Nothing Then
                        ListMembersList.Populate()
                    End If
            End Select
        End With
    End Sub
    Public Shared Sub AddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection, ByVal PostOfficeName As String, ByVal ListName As String, ByVal ListView As MmcDoubleClickListView, ByVal ChildrenScopeNode As AsyncDynamicChildrenNode, ByVal HostAddress As String)
        Try
            Dim parameters As New Dictionary(Of String, Object)
            parameters.Add("postoffice", PostOfficeName)
            parameters.Add("list", ListName)
            parameters.Add("host", HostAddress)

            ' The footer dictionary is a copy with "footer" set to True. This lets one page type,
            ' ppgListHeader, serve both the Header and Footer pages, while the shared parameters
            ' stay without that key.
            Dim footerparameters As New Dictionary(Of String, Object)(parameters)
            footerparameters.Add("footer", True)

            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgList, parameters, ListView, ChildrenScopeNode))
            propertyPageCollection.Add(New GenericPropertyPage("Options", New ppgListOptions, parameters, ListView, ChildrenScopeNode))
            propertyPageCollection.Add(New GenericPropertyPage("Header", New ppgListHeader, parameters, ListView, ChildrenScopeNode))
            propertyPageCollection.Add(New GenericPropertyPage("Footer", New ppgListHeader, footerparameters, ListView, ChildrenScopeNode))

            ' The Messages page appears only when the enterprise check passes for this host and
            ' the product version is above 2.
            If CylaTia.Administration.modLicense.IsEnterpriseInstalled(HostAddress) = True Then
                If CylaTia.Administration.modConfig.GetProductVersion("") > 2 Then
                    propertyPageCollection.Add(New GenericPropertyPage("Messages", New ppgMessages, parameters, ListView, ChildrenScopeNode))
                End If
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Try
            ' Supplies this node's context to the shared builder, passing DynamicParentNode as the
            ' children scope node.
            AddPropertyPages(propertyPageCollection, PostOfficeName, List.ListName, ListView, DynamicParentNode, HostAddress)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Protected Overrides Sub SetItemStatus(ByVal Enabled As Boolean)
        Try
            ' Maps the flag to ItemStatus.Enabled or ItemStatus.Disabled and passes it, with the
            ' list, to ListsListView.SetListStatus.
            ListsListView.SetListStatus(List, IIf(Enabled, ItemStatus.Enabled, ItemStatus.Disabled))
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Public Property List() As List
        Get
            Return _List
        End Get
        Private Set(ByVal value As List)
            _List = value
            ' A ListStatus of 0 disables the node, and any other value enables it.
            Enabled = Not (_List.ListStatus = 0)
        End Set

    End Property
    Private _List As List

    Private ReadOnly Property PostOfficeName() As String
        Get
            ' The list node sits two levels below its post office node, so the grandparent's
            ' display name is used.
            Return Me.Parent.Parent.DisplayName
        End Get
    End Property

    Private ReadOnly Property ListMembersList() As ListMembersListView
        Get
            ' CType returns Nothing when no view is shown, but it throws if the view is of another
            ' type, unlike the TryCast used in GroupsNode.
            Return CType(ListView, ListMembersListView)
        End Get
    End Property
End Class
