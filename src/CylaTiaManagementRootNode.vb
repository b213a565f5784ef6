' Builds the root node of the console tree and the cluster-login flow that hangs off it. The
' constructor sets the name, icon and help topic, offers a "Connect to CylaTia Cluster..." action
' only for enterprise or premium installs, and, unless told not to, calls Configure to build the
' children. Configure adds the messaging-manager and servers children, adds an upgrade node for
' trial editions, and adds the dashboard view only where the server component is installed.
' Choosing the action goes through OnAction to ConnectToCluster, which logs in through
' DoClusterLogin and then registers the host with the servers child.
Imports Microsoft.ManagementConsole

Public Class CylaTiaManagementRootNode
    Inherits ScopeNodeBase

    Public MessagingManagerNode As MessagingManagerNode = Nothing
    Public ServersNode As ServersNode = Nothing
    Public Sub Configure()
        ' The empty-children guard makes Configure build the children and the view only once, so
        ' calling it again is harmless; a node built with bConfigure False stays empty until
        ' Configure is called.
        If Me.Children.Count = 0 Then
            Me.ServersNode = New ServersNode
            Me.MessagingManagerNode = New MessagingManagerNode(True)
            Me.Children.Add(Me.MessagingManagerNode)
            Me.Children.Add(Me.ServersNode)
            ' Only the trial edition of the current host gets the extra upgrade child, placed
            ' after the two fixed children.
            If modLicense.GetCylaTiaEdition(modRemoteAdmin.gHost) = CylaTiaEdition.Trial Then
                Children.Add(New UpgradeNode)
            End If

            Const APP_TITLE As String = "CylaTia Dashboard"
            If modLicense.ServerComponentIsInstalled Then
                Dim fvd As FormViewDescription = New FormViewDescription()
                With fvd
                    .DisplayName = APP_TITLE
                    .ViewType = GetType(DashboardView)
                    .ControlType = GetType(DashboardViewControl)
                    Me.ViewDescriptions.Add(fvd)
                End With
            End If
        End If
    End Sub
    Sub New(Optional bConfigure As Boolean = True)
        Me.DisplayName = "CylaTia Management"
        Try
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("CylaTiaManagement")
            Me.SelectedImageIndex = Me.ImageIndex
            Me.HelpTopic = "mehelp.chm::/cylatia.htm"
            ' Or is not short-circuiting, so both licence checks run even when the first is
            ' already true.
            If modLicense.IsEnterpriseInstalled(HostAddress) Or modLicense.IsPremiumInstalled(HostAddress) Then
                Me.ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Connect to CylaTia Cluster...", "Connect to a CylaTia server cluster for cluster administration", -1, "ConnectToCluster"))
            End If
            ' Any exception from Configure lands in the Catch below and is reported, leaving the
            ' node with whatever children were added before the failure.
            If bConfigure Then Configure()
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only when the login form fails; after a successful login it returns True
    ''' whether or not a server record had to be created.
    ''' </summary>
    Public Shared Function DoClusterLogin(ByVal SnapIn As BrateTecSnapIn) As Boolean
        If frmLogin.LoginToCluster(SnapIn) Then
            DoClusterLogin = True
            Dim Server As New Server
            With Server
                .Host = modRemoteAdmin.gHost : .SetHost()
                ' Set initial value of search fields to find any Server entry
                .Port = -1
                .Address = ""
                .DisplayName = ""
                .Status = -1
                ' A result of 0 means no server record matched, so the local host is registered as
                ' an active server and the cluster list is never empty after login.
                If .FindFirstServer() = 0 Then
                    ' Register local machine as a potential mail server 
                    .Port = -1
                    .Address = modRemoteAdmin.gHost
                    .DisplayName = modRemoteAdmin.gHost
                    .Status = ServerStatuses.stActive
                    .AddServer()
                End If
            End With
        Else
            Return False
        End If
    End Function
    Private Sub ConnectToCluster()
        Try
            If DoClusterLogin(Me.SnapIn) Then
                Try
                    ' Both child fields are still Nothing if Configure never ran; the empty Catch
                    ' swallows that and any AddServer failure, so a successful login is never
                    ' reported as an error.
                    Me.ServersNode.AddServer(HostAddress, HostAddress, False)
                    Me.MessagingManagerNode.DisplayName = "Messaging Manager [" & HostAddress & "]"
                Catch
                End Try
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Protected Overrides Sub OnAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        ' The tag compared here must match the tag string given to the action in the constructor.
        If action.Tag = "ConnectToCluster" Then
            ConnectToCluster()
        End If
    End Sub

End Class
