' Builds the scope node that lists a post office's groups and lets the administrator create new
' ones. The constructor registers a Groups List form view and a New Group action, and
' PerformAction routes that action to NewGroup, which shows a property-page wizard and adds the
' created group. PopulateImplementation walks the groups with a single Group object and queues a
' copy of each onto the snap-in thread through SnapIn.BeginInvoke. AddGroup then wraps each group
' in a GroupNode. The post office name is read from the parent node's display name, so this node
' must sit directly under its post office.
Imports CylaTia.Administration
Imports CylaTia.Naming
Imports System.ComponentModel
Imports Microsoft.ManagementConsole

Public Class GroupsNode
    Inherits AsyncDynamicChildrenNode


    Public Sub New()
        Try
            DisplayName = "Groups"
            ImageIndex = BrateTecSnapIn.GetIconIndex("Groups")
            SelectedImageIndex = [ImageIndex]

            Dim GroupsListViewDescription As New FormViewDescription
            GroupsListViewDescription.DisplayName = "Groups List"
            GroupsListViewDescription.ViewType = GetType(GroupsListView)
            GroupsListViewDescription.ControlType = GetType(MmcDoubleClickListViewControl)
            ViewDescriptions.Add(GroupsListViewDescription)

            ' PerformAction matches the tag "NewGroup" to call NewGroup, so changing either string
            ' on its own leaves the action doing nothing.
            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("New Group...", "Create a new group", BrateTecSnapIn.GetIconIndex("CreateNewGroup"), "NewGroup"))
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
    Private Sub NewGroup()
        Try
            Dim cpgGroup As New ppgGroup
            Dim parameters As New Dictionary(Of String, Object)
            parameters.Add("postoffice", PostOfficeName)
            parameters.Add("group", "")
            parameters.Add("host", HostAddress)

            Dim ppcGroup As New NewItemPropertyPageControl(cpgGroup, parameters)
            Dim frmNewGroup As New NewItem("Create New Group", ppcGroup)
            frmNewGroup.SplashImage = BrateTecSnapIn.LoadResourceImage("Images_NewGroupSplashImage.jpg")

            ' The new group is read back from the page object after OK. It is added only when the
            ' page produced a group and the list view is currently shown; otherwise the node is
            ' left unchanged.
            If frmNewGroup.ShowDialog() = DialogResult.OK Then
                If Not cpgGroup.Group Is Nothing And Not GroupsList Is Nothing Then
                    AddGroup(cpgGroup.Group)
                End If
            End If
            frmNewGroup.Dispose()
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        If (action.Tag = "NewGroup") Then
            NewGroup()
        End If
    End Sub

    Protected Overrides Sub PopulateImplementation()
        Progress.Initialise("Loading Groups", -1, "")
        Try
            Using Group As New CylaTia.Administration.Group
                Group.Host = HostAddress
                Group.SetHost()
                Group.Postoffice = PostOfficeName
                Group.GroupFile = ""
                Group.GroupName = ""
                Group.RecipientAddress = ""
                Group.GroupStatus = -1
                ' The loop runs only when FindFirstGroup returns 1, and it continues while
                ' FindNextGroup returns 1.
                If Group.FindFirstGroup = 1 Then
                    Do
                        ' AddGroup is queued with a copy because this same Group object is reset
                        ' and refilled on the next pass and disposed when the Using block ends,
                        ' possibly before the queued call runs.
                        SnapIn.BeginInvoke(New Action(Of Administration.Group)(AddressOf AddGroup), CloneGroupStruct(Group))
                        Progress.Increment(Group.GroupName)

                        'reset parameters
                        Group.Postoffice = PostOfficeName
                        ' These are the same values set before FindFirstGroup, so each
                        ' FindNextGroup call starts from the same inputs as the first search.
                        Group.GroupFile = ""
                        Group.GroupName = ""
                        Group.RecipientAddress = ""
                        Group.GroupStatus = -1
                    Loop While Group.FindNextGroup = 1
                End If
            End Using
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

        Progress.Complete("")
    End Sub
    ''' <summary>
    ''' Copies each field into a fresh Group bound to the same host, so the copy stays valid after
    ''' the source changes or is disposed. If copying throws, the error is reported and the partly
    ''' filled copy is still returned.
    ''' </summary>
    Private Function CloneGroupStruct(ByVal Group As CylaTia.Administration.Group) As CylaTia.Administration.Group
        Dim clone As New CylaTia.Administration.Group
            Try
                clone.Host = Group.Host
                clone.SetHost()
                clone.Postoffice = Group.Postoffice
                clone.GroupFile = Group.GroupFile
                clone.GroupName = Group.GroupName

                clone.RecipientAddress = Group.RecipientAddress
                clone.GroupStatus = Group.GroupStatus

            Catch ex As Exception
                BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            End Try

            Return clone
    End Function

    Public Sub AddGroup(ByVal Group As Administration.Group)
        AddStatusNode(New GroupNode(Group), Group)
    End Sub

    Public ReadOnly Property GroupsList() As GroupsListView
        Get
            ' TryCast yields Nothing when no view is shown or the view is of another type, which
            ' is why callers test GroupsList for Nothing.
            Return TryCast(ListView, GroupsListView)
        End Get
    End Property

    Private ReadOnly Property PostOfficeName() As String
        Get
            Return Me.Parent.DisplayName
        End Get
    End Property
End Class
