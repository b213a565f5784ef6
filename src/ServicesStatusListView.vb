' Shows every service on a host in an MMC result list, with a Running/Stopped status column and
' Start, Stop and Restart commands for the selection or for all listed services.
' PopulateImplementation walks the host's services through one reused Service record, and
' BeginInvoke hands a copy of each to AddService on the snap-in's thread. Restart of the selection
' and the all-services commands run on a new background thread. That thread stops each service,
' retries StartService, and reports each change through UpdateItemStatus and a shared Progress.
' RestartAction's Enabled flag is set by selection changes and status changes.
Imports Microsoft.ManagementConsole


Public Class ServicesStatusListView
    Inherits MmcDoubleClickListView


    ''' <summary>
    ''' The tag "Restart" is what OnSelectionAction matches, and DisplayName is reused in the
    ''' failure message box.
    ''' </summary>
    Private RestartAction As New Microsoft.ManagementConsole.Action("Restart", "Restart the selected services", -1, "Restart")

    Public Sub New()
        ' These strings fill the status column for the two settled states and for the in-progress
        ' starting and stopping states.
        ItemStatusControlEnabled = True

        EnabledIconIndex = BrateTecSnapIn.GetIconIndex("Enabled")
        DisabledIconIndex = BrateTecSnapIn.GetIconIndex("Disabled")
        EnabledString = "Running"
        DisabledString = "Stopped"
        EnablingString = "Starting"
        DisablingString = "Stopping"
    End Sub

    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)

        ' This renames the base class's enable and disable selection actions, so the pane reads
        ' Start and Stop instead.
        CType(Me.EnableSelectionAction, Microsoft.ManagementConsole.ActionsPaneExtendedItem).DisplayName = "Start"
        CType(Me.EnableSelectionAction, Microsoft.ManagementConsole.ActionsPaneExtendedItem).Description = "Start the selected services"

        CType(Me.DisableSelectionAction, Microsoft.ManagementConsole.ActionsPaneExtendedItem).DisplayName = "Stop"
        CType(Me.DisableSelectionAction, Microsoft.ManagementConsole.ActionsPaneExtendedItem).Description = "Stop the selected services"

        ' From here on, only OnSelectionChanged, OnSetSelectionStatus and SetItemStatus switch
        ' this action on or off.
        Me.SelectionData.ActionsPaneItems.Add(RestartAction)

        AddColumn("Service", 200, False, System.Windows.Forms.HorizontalAlignment.Left)
        AddColumn("Status", 200, True, System.Windows.Forms.HorizontalAlignment.Left)

        PopulateAsynchronously(status)
    End Sub

    Protected Overrides Sub OnSelectionChanged()
        MyBase.OnSelectionChanged()

        ' Restart is offered only when at least one selected service is running. With two stopped
        ' services and one running one selected, it is enabled; the loop ends at the first running
        ' service.
        RestartAction.Enabled = False


        For Each Service As Service In Me.SelectedItems
            If Service.Running Then
                RestartAction.Enabled = True
                Exit For
            End If
        Next
    End Sub


    Protected Overrides Sub OnSelectionAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnSelectionAction(action, status)

        If action.Tag = "Restart" Then
            Dim Progress As Progress = New Progress(status)

            ' The selection and its keys are copied before the thread starts, so later selection
            ' changes cannot reach the worker. RestartServices pairs the two lists by index, so
            ' they must stay in the same order.
            Dim Items As New ArrayList(SelectedItems)
            Dim Keys As New List(Of String)(SelectedKeys)
            Dim Thread As New Threading.Thread(Sub() RestartServices(Items, Keys, Progress))
            Thread.Start()
        End If
    End Sub

    ''' <summary>
    ''' This makes up to 10 start attempts and waits one second after each failure, so it gives up
    ''' after about ten seconds plus the start time. A service that is already running skips the
    ''' loop entirely. Each attempt first marks the item as starting, then puts it back to Stopped
    ''' if the start failed.
    ''' </summary>
    Private Sub StartService(ByVal Service As Service, ByVal ItemKey As String)
        Dim Count As Integer = 0

        While Count < 10 AndAlso Service.Running = False
            UpdateItemStatus(ItemKey, ItemStatus.Enabled, True)
            Service.StartService()

            Count += 1

            If Service.Running = False Then
                UpdateItemStatus(ItemKey, ItemStatus.Disabled)
                Threading.Thread.Sleep(TimeSpan.FromSeconds(1))
            End If
        End While
    End Sub

    ''' <summary>
    ''' Only running services are stopped, so a stopped service in the selection is simply started.
    ''' The result is always 1. Each failure opens a modal box that blocks this worker until it is
    ''' dismissed.
    ''' </summary>
    Private Function RestartServices(ByVal Services As ArrayList, ByVal ItemKeys As List(Of String), ByVal Progress As Progress) As Integer
        Progress.Initialise("Restarting", -1)
        Dim Count As Integer = 0
        Dim ItemKey As String

        For Each Service As Service In Services
            ' Count is the index into the copied keys, so it must rise exactly once per service.
            ItemKey = ItemKeys.Item(Count)

            If Service.Running Then
                UpdateItemStatus(ItemKey, ItemStatus.Disabled, True)

                Service.StopService()
            End If

            StartService(Service, ItemKey)

            ' This sets the final settled status after the start attempts, whatever their outcome.
            UpdateItemStatus(ItemKey, IIf(Service.Running, ItemStatus.Enabled, ItemStatus.Disabled))

            Count += 1

            Progress.Increment(Service.DisplayName)

            If Service.Running = False Then
                System.Windows.Forms.MessageBox.Show(String.Format("Failed to {0} {1}", RestartAction.DisplayName, Service.DisplayName), "Restarting Failure", _
                         Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Hand)
            End If
        Next

        Progress.Complete("Restarted")

        Return 1
    End Function

    ''' <summary>
    ''' This works on every item in the list, keyed by ShortName, the same key AddService
    ''' registered. StopService stops only, StartService starts only, and RestartService does both
    ''' in that order. It always returns 1.
    ''' </summary>
    Private Function ChangeAllServices(ByVal Change As ServicesStatusNode.ChangeServiceStatus, ByVal Progress As Progress) As Integer
        Dim Description As String = ServicesStatusNode.GetChangeServiceStatusDescription(Change)
        Progress.Initialise(String.Format("{0} All Services", Description))

        For Each ListItem As Object In Me.Items
            Dim ServiceEntry As Service = CType(ListItem, Service)
            Dim Node As ServiceNode

            If Change = ServicesStatusNode.ChangeServiceStatus.StopService Or Change = ServicesStatusNode.ChangeServiceStatus.RestartService Then
                UpdateItemStatus(ServiceEntry.ShortName, ItemStatus.Disabled, True)

                ServiceEntry.StopService()
            End If

            If Change = ServicesStatusNode.ChangeServiceStatus.StartService Or Change = ServicesStatusNode.ChangeServiceStatus.RestartService Then
                StartService(ServiceEntry, ServiceEntry.ShortName)
            End If

            UpdateItemStatus(ServiceEntry.ShortName, IIf(ServiceEntry.Running, ItemStatus.Enabled, ItemStatus.Disabled))
            ' This refreshes the matching scope node, if there is one, so it shows the new state.
            Node = GetServiceNode(ServiceEntry.ShortName)
            If Node IsNot Nothing Then
                Node.UpdateServiceStatus()
            End If

            Progress.Increment(ServiceEntry.DisplayName)
        Next

        Progress.Complete(String.Format("{0} All Services Completed", Description))
        Return 1
    End Function

    Private Sub ChangeAllServicesAsynchronously(ByVal Change As ServicesStatusNode.ChangeServiceStatus, ByVal Progress As Progress)
        ' The thread is neither joined nor tracked, so the caller returns at once and Progress
        ' reports completion.
        Dim Thread As New Threading.Thread(Sub() ChangeAllServices(Change, Progress))
        Thread.Start()
    End Sub

    Public Sub RestartAllServices(ByVal Progress As Progress)
        ChangeAllServicesAsynchronously(ServicesStatusNode.ChangeServiceStatus.RestartService, Progress)
    End Sub

    Public Sub StopAllServices(ByVal Progress As Progress)
        ChangeAllServicesAsynchronously(ServicesStatusNode.ChangeServiceStatus.StopService, Progress)
    End Sub

    Public Sub StartAllServices(ByVal Progress As Progress)
        ChangeAllServicesAsynchronously(ServicesStatusNode.ChangeServiceStatus.StartService, Progress)
    End Sub

    Protected Overrides Function GetItemStatus(ByVal Item As Object) As ItemStatus
        Dim ServiceStruct As Service = CType(Item, Service)

        Return CType(IIf(ServiceStruct.Running, ItemStatus.Enabled, ItemStatus.Disabled), ItemStatus)
    End Function

    ''' <summary>
    ''' A status change on the selection first disables Restart. SetItemStatus then re-enables it
    ''' for each item it leaves running.
    ''' </summary>
    Protected Overrides Sub OnSetSelectionStatus(ByVal Status As ItemStatus)
        RestartAction.Enabled = False
    End Sub

    ''' <summary>
    ''' Enabled starts the service and Disabled stops it; any other status does nothing. Restart's
    ''' Enabled ends up reflecting the last item processed. The value returned is the service's real
    ''' state, not the state requested.
    ''' </summary>
    Protected Overrides Function SetItemStatus(ByVal Item As Object, ByVal Status As ItemStatus) As ItemStatus
        Dim ServiceStruct As Service = CType(Item, Service)

        If Status = ItemStatus.Enabled Then
            ServiceStruct.StartService()
        ElseIf Status = ItemStatus.Disabled Then
            ServiceStruct.StopService()
        End If

        Dim Node As ServiceNode = GetServiceNode(ServiceStruct.ShortName)
        If Node IsNot Nothing Then
            Node.UpdateServiceStatus()
        End If

        RestartAction.Enabled = ServiceStruct.Running

        Return CType(IIf(ServiceStruct.Running, ItemStatus.Enabled, ItemStatus.Disabled), ItemStatus)
    End Function

    Protected Overrides Function GetItemStatusScopeNodeDisplayName(ByVal Item As Object) As String
        Dim ServiceStruct As Service = CType(Item, Service)

        Return ServiceStruct.DisplayName
    End Function

    ''' <summary>
    ''' One record serves as the enumeration cursor. FindFirstService and FindNextService return 1
    ''' while they find a service, and the loop ends on any other value.
    ''' </summary>
    Protected Overrides Sub PopulateImplementation()
        Progress.Initialise("Querying Services Status", -1, "")

        Dim ServiceStruct As New Service
        ServiceStruct.Host = HostAddress
        ServiceStruct.ShortName = ""
        ServiceStruct.DisplayName = ""
        ServiceStruct.Status = -1

        If ServiceStruct.FindFirstService = 1 Then
            Do
                ' A copy is sent because the record is overwritten by FindNextService before the
                ' queued AddService runs on the snap-in thread.
                Me.SnapIn.BeginInvoke(New Action(Of Service)(AddressOf AddService), CloneServiceStruct(ServiceStruct))

                Progress.Increment(ServiceStruct.DisplayName)

                ' The record is cleared to the same blank state it had before FindFirstService,
                ' ready for the next lookup.
                ServiceStruct.ShortName = ""
                ServiceStruct.DisplayName = ""
                ServiceStruct.Status = -1

            Loop Until ServiceStruct.FindNextService <> 1
        End If

        Progress.Complete("")
    End Sub

    ''' <summary>
    ''' This copies the four fields this class sets or reads from a record.
    ''' </summary>
    Private Function CloneServiceStruct(ByVal Service As Service) As Service
        Dim NewService As New Service
        NewService.ShortName = Service.ShortName
        NewService.DisplayName = Service.DisplayName
        NewService.Status = Service.Status
        NewService.Host = Service.Host

        Return NewService
    End Function

    Public Sub AddService(ByVal Service As Service)
        Dim Columns As New List(Of Object)
        Columns.Add(Service.DisplayName)
        Columns.Add(GetStatusString(ItemStatusFromEnabledState(Service.Running)))

        ' ShortName becomes the item key, which the later UpdateItemStatus calls and node lookups
        ' rely on.
        AddItem(Service.ShortName, Columns, Service)

        ' The list is re-sorted after every add, so it stays ordered by display name while items
        ' arrive.
        Sort(0, System.Windows.Forms.SortOrder.Ascending)
    End Sub

    Private ReadOnly Property ServicesNode() As ConnectorsNode
        Get
            ' Returns the second child (index 1) of this scope node's grandparent. If there is no
            ' grandparent, the result is Nothing.
            Dim Parent As ScopeNode = ScopeNode.Parent.Parent

            If Parent Is Nothing Then
                Return Nothing
            End If

            Return CType(Parent.Children.Item(1), ConnectorsNode)
        End Get
    End Property

    Private ReadOnly Property StatusNode() As ServicesStatusNode
        Get
            Return CType(ScopeNode, ServicesStatusNode)
        End Get
    End Property

    ''' <summary>
    ''' This is a linear search of that node's children for the ServiceNode whose ServiceCode equals
    ''' the given short name. It returns Nothing if there is no match or no ServicesNode.
    ''' </summary>
    Private Function GetServiceNode(ByVal ServiceCode As String) As ServiceNode
        Dim Node As ServiceNode = Nothing

        If ServicesNode Is Nothing Then
            Return Nothing
        End If

        For Each Child In ServicesNode.Children
            Dim ServiceNode As ServiceNode = TryCast(Child, ServiceNode)
            If ServiceNode IsNot Nothing AndAlso ServiceNode.ServiceCode = ServiceCode Then
                Node = ServiceNode
                Exit For
            End If
        Next

        Return Node
    End Function
End Class
