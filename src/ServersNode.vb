' Builds the "Servers" branch of the MMC tree by listing configured mail servers as ServerNode
' children, and offers an action for registering a new cluster node. Expanding the node hands the
' MMC status object to a background thread. That thread clears the children, enumerates server
' records through a Server object and posts each result back to the snap-in thread as an AddServer
' call. AddServer keeps ServerNames and Children in the same sorted order, optionally asking for
' credentials first. Registry identities decide which records collapse into a single "localhost"
' entry.
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration
Public Class ServersNode
    Inherits ScopeNodeBase
    ''' <summary>
    ''' Cache for GetLocalIdentity; Nothing means the registry has not been read yet.
    ''' </summary>
    Private _LocalIdentity As String = Nothing
    Private PopulationStatus As AsyncStatus
    ''' <summary>
    ''' Sorted by name, and each key's index equals the position of its ServerNode in Children,
    ''' which is how AddServer finds where to insert.
    ''' </summary>
    Friend ServerNames As New SortedList(Of String, String)
    Public Shared ClusterUserName As String
    Public Shared ClusterPassword As String
    Public Sub Configure()
        ' Only runs while the node has no children, as in the constructor, so the Rename verb and
        ' the Add Cluster Node action are set up before any servers are listed.
        If Me.Children.Count = 0 Then
            Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Rename
            Me.ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Add Cluster Node", "Add a new server node to this management cluster", -1, "AddClusterNode"))
        End If
    End Sub
    Public Sub New()
        Try
            DisplayName = "Servers"
            ImageIndex = BrateTecSnapIn.GetIconIndex("Servers")
            SelectedImageIndex = ImageIndex
            Configure()
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Retrieves the email identity of this mail server
    ''' </summary>
    Public Function GetLocalIdentity() As String
        ' Read once and reused; if the registry read returns Nothing, the next call reads again.
        If (_LocalIdentity Is Nothing) Then _LocalIdentity = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\registration", "Identity", "", "")
        GetLocalIdentity = _LocalIdentity
    End Function
    ''' <summary>
    ''' Retrieve the email Identity for the specified host
    ''' </summary>
    ''' <param name="sHostName">Address of the host to check. Use "" for the LocalHost</param>
    Public Function GetRemoteIdentity(ByVal sHostName As Object) As String
        ' Retrieve the server license identity
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\registration", "Identity", "", sHostName)
    End Function
    Protected Overrides Sub OnExpand(ByVal status As AsyncStatus)
        Try
            'Enumerates all configured mail servers
            PopulateServersAsynchronously(status)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
    ' Populate servers on a background thread
    Protected Sub PopulateServersAsynchronously(ByVal status As AsyncStatus)
        ' Kept in a field because the worker thread reports progress and completion on it after
        ' this method has returned.
        Me.PopulationStatus = status
        ' Manual completion stops MMC from treating the expand as finished when OnExpand returns;
        ' PopulateServers must call Complete on every path, which both its Try and Catch branches
        ' do.
        Me.PopulationStatus.EnableManualCompletion()

        ' The worker does not change the tree directly; PopulateServers routes its changes through
        ' SnapIn.Invoke and BeginInvoke.
        Dim oThread As New Threading.Thread(AddressOf PopulateServers)
        oThread.Start()
    End Sub
    Private Delegate Sub AddServerDelegate(ByVal PostOfficeName As String, ByVal Address As String, ByVal bPrompt As Boolean)
    Private Delegate Sub ClearServersDelegate()

    Private Sub ClearServers()
        ServerNames.Clear()
        Me.Children.Clear()
    End Sub

    Private Sub PopulateServers(Optional ByVal bClear As Boolean = True)
        Try
            ' Invoke waits for the clear to run on the snap-in thread, so it is done before any
            ' AddServer call queued below by BeginInvoke.
            Me.SnapIn.Invoke(New ClearServersDelegate(AddressOf ClearServers), Nothing)
            Dim STD_PROGRESS_TICKS As Long = 5
            Me.PopulationStatus.Title = "Loading Servers..."
            Me.PopulationStatus.ReportProgress(0, STD_PROGRESS_TICKS, "Loading Servers...")

            ' Enumeration only runs when HostAddress is empty; otherwise the node completes with
            ' no children.
            If String.IsNullOrEmpty(HostAddress) Then
                If Not ServerComponentIsInstalled() Then
                    MessageBox.Show("You must connect to a CylaTia server for this", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    Dim oServer As New CylaTia.Administration.Server()
                    oServer.Host = HostAddress
                    oServer.SetHost()
                    ' The record fields are blanked before FindFirstServer, and again after each
                    ' record before FindNextServer; a return of 1 means a record was found.
                    oServer.Address = ""
                    oServer.DisplayName = ""
                    oServer.Port = -1
                    oServer.Status = -1
                    Dim bHasLocalProvider As Boolean = False
                    If oServer.FindFirstServer() = 1 Then
                        Do
                            Dim sIdentity As String = GetRemoteIdentity(oServer.Address)
                            If Not String.IsNullOrEmpty(sIdentity) Then
                                If sIdentity = "127.0.0.1" Or sIdentity = GetLocalIdentity Then
                                    If Not bHasLocalProvider Then
                                        bHasLocalProvider = True
                                        ' Only have one server added for the local machine
                                        Me.SnapIn.BeginInvoke(New AddServerDelegate(AddressOf AddServer), New Object() {"localhost", "localhost", False})
                                    End If
                                Else
                                    Me.SnapIn.BeginInvoke(New AddServerDelegate(AddressOf AddServer), New Object() {oServer.DisplayName, oServer.Address, False})
                                End If
                            Else
                                ' With no identity readable for the host, Prompt is True so
                                ' AddServer asks for credentials before adding it.
                                Me.SnapIn.BeginInvoke(New AddServerDelegate(AddressOf AddServer), New Object() {oServer.DisplayName, oServer.Address, True})
                            End If
                            oServer.Address = ""
                            oServer.DisplayName = ""
                            oServer.Port = -1
                            oServer.Status = -1
                        Loop While 1 = oServer.FindNextServer()
                        ' If no record was the local server but the server component is installed
                        ' here, a "localhost" entry is still added.
                        If Not bHasLocalProvider Then
                            If ServerComponentIsInstalled() Then
                                bHasLocalProvider = True
                                Me.SnapIn.BeginInvoke(New AddServerDelegate(AddressOf AddServer), New Object() {"localhost", "localhost", False})
                            End If
                        End If
                    Else
                        Me.SnapIn.BeginInvoke(New AddServerDelegate(AddressOf AddServer), New Object() {"localhost", "localhost", False})
                    End If
                End If
            End If
            Me.PopulationStatus.Complete("Servers Loaded.", True)
        Catch oException As Exception
            BrateTecSnapIn.ReportSnapInException(oException, Nothing)
            ' Completion is reported as failed so MMC stops waiting for the expand.
            Me.PopulationStatus.Complete("Unable to load servers.", False)
        End Try
    End Sub
    Public Sub AddServer(ByVal ServerName As String, ByVal Address As String, ByVal Prompt As Boolean)
        ' Each argument falls back to the other, e.g. ("", "mail1") becomes ("mail1", "mail1").
        If String.IsNullOrEmpty(Address) Then Address = ServerName
        If String.IsNullOrEmpty(ServerName) Then ServerName = Address
        Try
            Dim bOK As Boolean = True
            If Prompt Then
                Dim frmLogin As New frmLogin()
                frmLogin.HostName = ServerName
                frmLogin.Text = "Connect to " & ServerName
                ' Without a SnapIn no dialog is shown and the server is added as if the login
                ' succeeded.
                If Me.SnapIn IsNot Nothing Then
                    Me.SnapIn.Console.ShowDialog(frmLogin)
                    If frmLogin.Cancelled Then
                        bOK = False
                        ' Cancelling the login skips this node; answering Yes also deletes the
                        ' server record with this Address through a new Server object.
                        If MsgBox("Do you wish to remove this management node: " & ServerName & "?", MsgBoxStyle.YesNo, "Warning") = MsgBoxResult.Yes Then
                            Dim oServer As New Server
                            oServer.Host = ""
                            oServer.SetHost()
                            oServer.Address = Address
                            oServer.DisplayName = ""
                            oServer.Port = -1
                            oServer.Status = -1
                            oServer.RemoveServer()
                        End If
                    End If
                End If
            End If
            If bOK Then
                ' SortedList.Add throws on a name already present, so a duplicate is reported
                ' through the Catch and no second child is inserted. Example: with "alpha" and
                ' "gamma" listed, adding "beta" gives IndexOfKey 1 and the node lands between
                ' them.
                ServerNames.Add(ServerName, ServerName)
                Children.Insert(ServerNames.IndexOfKey(ServerName), New ServerNode(ServerName, Address))
            End If
        Catch oException As Exception
            BrateTecSnapIn.ReportSnapInException(oException, Nothing)
        End Try
    End Sub
    Protected Overrides Sub OnAction(ByVal action As Action, ByVal status As AsyncStatus)
        Try
            Select Case action.Tag
                Case "AddClusterNode"
                    Dim frmLogin As New frmLogin()
                    frmLogin.Text = "Add Cluster Node"
                    If Me.SnapIn IsNot Nothing Then Me.SnapIn.Console.ShowDialog(frmLogin)
                    If Not frmLogin.Cancelled Then
                        Dim sHostName As String = frmLogin.HostName
                        Dim sHostPort As String = frmLogin.HostPort
                        Dim iResult As Integer
                        iResult = 0
                        Dim oServer As New Server
                        oServer.Host = ""
                        oServer.SetHost()
                        oServer.Address = sHostName
                        oServer.DisplayName = sHostName
                        oServer.Port = -1
                        oServer.Status = -1
                        ' GetServer returning 1 means a record for this address already exists, so
                        ' a new one is only added otherwise.
                        If Not (oServer.GetServer() = 1) Then
                            ' CInt throws on a non-numeric port, which ends the action through the
                            ' Catch before anything is added.
                            oServer.Port = CInt(sHostPort)
                            oServer.Status = 1
                            iResult = oServer.AddServer()
                            If iResult <> 1 Then
                                MsgBox("Unable to add host")
                            End If
                            ' The child is queued to the snap-in thread without a login prompt,
                            ' using the host name as both name and address.
                            Me.SnapIn.BeginInvoke(New AddServerDelegate(AddressOf AddServer), New Object() {sHostName, sHostName, False})
                        Else
                            MsgBox("Unable to add host:" & sHostName & ". It already exists")
                        End If
                    End If
            End Select
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
End Class
