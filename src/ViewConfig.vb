Imports System.Text
Imports CylaTia.Provision
Imports Microsoft.ManagementConsole

#Region "ViewBase"
''' <summary>
''' Site-binding list for the mobile web mail site; the base class loads the bindings of the
''' site type this class returns.
''' </summary>
Public Class MobileWebMailBindingsListView
    Inherits WebSiteBindingsListView

    Protected Overrides ReadOnly Property SiteType() As Web.WebApplication.WebSiteType
        Get
            Return Web.WebApplication.WebSiteType.MobileWebMail
        End Get
    End Property
End Class

Public Class PerformanceView
    Inherits FormView

    Private PerformanceControl As PerformanceViewControl = Nothing

    ''' <summary>
    ''' The hosted control is assigned through an implicit cast, so it must be a
    ''' PerformanceViewControl or this throws.
    ''' </summary>
    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)
        PerformanceControl = Me.Control
    End Sub
End Class

#End Region

Public Class ProvisionServiceListView
    Inherits MmcDoubleClickListView

    ''' <summary>
    ''' Refilled by every populate pass; row keys come from each service's Index.
    ''' </summary>
    Private ConfigServiceList As New modProvision.ProvisionableServices

    Public Sub New()
        MyBase.New()
        ItemStatusControlEnabled = True

        ' Rows show this icon when enabled and the disabled icon otherwise.
        EnabledIconIndex = CylaTia.Administration.Console.BrateTecSnapIn.GetIconIndex("Enabled")
        DisabledIconIndex = CylaTia.Administration.Console.BrateTecSnapIn.GetIconIndex("Disabled")

        PropertiesVerbEnabled = True
        DoubleClickOpensProperties = True
    End Sub

    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)

        ' Set up our columns.
        AddColumn("Service", 200, False, HorizontalAlignment.Left)
        ' The column order must match the order in which AddProvisioner fills rowData:
        ' service, status, installed, description.
        AddColumn("Status", 100, True, HorizontalAlignment.Left)
        AddColumn("Installed", 100, False, HorizontalAlignment.Left)
        AddColumn("Description", 200, False, HorizontalAlignment.Left)

        ' Populate the list view.
        PopulateAsynchronously(status)
    End Sub

    ''' <summary>
    ''' Called once per service on the snap-in thread. An exception is reported for that row
    ''' only, so the other services are still listed.
    ''' </summary>
    Protected Sub AddProvisioner(ByVal Service As modProvision.ProvisionableService)
        Try
            Dim rowData As New List(Of Object)

            rowData.Add(Service.Provisioner.ShortName)
            rowData.Add(Me.GetStatusString(Me.GetItemStatus(Service.Provisioner)))
            rowData.Add(IIf(Service.Provisioner.IsInstalled, "Installed", "Not Available"))
            rowData.Add(Service.Provisioner.DisplayName)

            AddItem(CStr(Service.Index), rowData, Service.Provisioner)
            ' Sorting after each add keeps the list ordered by service name while rows arrive
            ' one at a time.
            Sort(0, SortOrder.Ascending)
        Catch ex As System.Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Protected Overrides Sub PopulateImplementation()

        Progress.Initialise("Querying Provisionable Services", -1, String.Empty)

        Me.LoadingMode = True
        Me.LoadingMessage = "Querying provisionable services. This process may take several minutes."

        ' The query can take minutes. The old rows are cleared only after it returns, so the
        ' view is not left empty while the loading message shows.
        ConfigServiceList.Load(1, Nothing, String.Empty, False)

        Me.LoadingMode = False

        Me.Clear()

        For Each Service As modProvision.ProvisionableService In ConfigServiceList.Services
            ' Rows are added through BeginInvoke, so they are marshalled onto the snap-in
            ' thread. Because the call is asynchronous, some rows may appear after
            ' Progress.Complete has run.
            Me.SnapIn.BeginInvoke(New System.Action(Of modProvision.ProvisionableService)(AddressOf AddProvisioner), Service)
            Progress.Increment(Service.Provisioner.ShortName)
        Next

        Progress.Complete(String.Empty)
    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        ' You can support multiple selections by ensuring that CanSupportMultiSelect
        ' is set to true in the constructor. You can then retrieve all selected
        ' items as shown in the following code.
        Dim selection As ArrayList = Me.SelectedItems
        ' Property pages open only when exactly one row is selected. With no selection, or
        ' with several, nothing is shown.
        If selection.Count <> 1 Then Return

        Dim ContextItems As New Dictionary(Of String, Object)

        Dim ProvisionService As CylaTia.Provision.IProvision = selection.Item(0)

        ContextItems.Add("Provisioner", ProvisionService)

        propertyPageCollection.Add(New GenericPropertyPage(ProvisionService.Get_ShortName, New ppgProvisionService, ContextItems, Nothing, Nothing))
    End Sub

    Protected Overrides Function GetItemStatus(ByVal Item As Object) As ItemStatus
        Dim ProvisionService As CylaTia.Provision.IProvision = CType(Item, CylaTia.Provision.IProvision)

        ' Mandatory services always report NotApplicable, whatever their enabled flag says.
        If ProvisionService.IsMandatory Then
            Return ItemStatus.NotApplicable
        Else
            Return IIf(ProvisionService.IsEnabled, ItemStatus.Enabled, ItemStatus.Disabled)
        End If
    End Function

    Protected Overrides Function SetItemStatus(ByVal Item As Object, ByVal Status As ItemStatus) As ItemStatus
        Dim ProvisionService As CylaTia.Provision.IProvision = CType(Item, CylaTia.Provision.IProvision)

        ' Any status other than Enabled disables the service. The change is saved at once, and
        ' the requested status is returned without being read back.
        ProvisionService.SetStatus(Status = ItemStatus.Enabled)
        ProvisionService.SaveConfiguration()

        Return Status
    End Function
End Class

Public Class RefreshableHtmlView
    Inherits AsyncFormView

    ''' <summary>
    ''' This is Nothing until OnInitialize runs, so Url, DocumentText, Refresh and ShowMessage
    ''' throw if called before then.
    ''' </summary>
    Private HtmlControl As RefreshableHtmlViewControl = Nothing

    Public Property Url() As System.Uri
        Get
            Return HtmlControl.Url
        End Get
        Set(ByVal value As System.Uri)
            HtmlControl.Url = value
        End Set
    End Property

    Public Property DocumentText() As String
        Get
            Return HtmlControl.DocumentText
        End Get
        Set(ByVal value As String)
            HtmlControl.DocumentText = value
        End Set
    End Property


    Public Sub Refresh()
        HtmlControl.RefreshDocument()
    End Sub

    ''' <summary>
    ''' Shows a message.
    ''' </summary>
    ''' <param name="Title">The title.</param>
    ''' <param name="Message">The message.</param>
    Public Sub ShowMessage(ByVal Title As String, ByVal Message As String)
        Dim sb As New StringBuilder
        sb.AppendLine("<html><head><style>")
        sb.AppendLine("body { font-family: sans-serif; }")
        sb.AppendLine("</style></head>")
        ' Title and Message are inserted into the markup as they are, so any HTML they contain
        ' is rendered.
        sb.AppendLine(String.Format("<body><h1>{0}</h1><p>{1}</p></body></html>", Title, Message))
        Me.DocumentText = sb.ToString()
    End Sub

    ''' <summary>
    ''' Fired when the scope or result pane is being initialized. This is the first event in the view's lifetime, during which the view should perform any required initialization of items in the view.
    ''' </summary>
    ''' <param name="status">Indicates the success of the asynchronous operation.</param>
    ''' <remarks>Provides access to the IStatus status bar interface for asynchronously initializing a node or result pane.</remarks>
    Protected Overrides Sub OnInitialize(ByVal status As AsyncStatus)
        MyBase.OnInitialize(status)

        Me.HtmlControl = Me.Control
    End Sub
End Class

Public Class ServiceConnectionsView
    Inherits FormView

    Private ConnectionsControl As ServiceConnectionsViewControl = Nothing

    ''' <summary>
    ''' Fired when the scope or result pane is being initialized. This is the first event in the view's lifetime, during which the view should perform any required initialization of items in the view.
    ''' </summary>
    ''' <param name="status">Indicates the success of the asynchronous operation.</param>
    ''' <remarks>Provides access to the IStatus status bar interface for asynchronously initializing a node or result pane.</remarks>
    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)
        ConnectionsControl = Me.Control
        ' The scope node must be a ServiceConnectionsNode, because its connection settings are
        ' copied into the control.
        Dim sn As ServiceConnectionsNode = Me.ScopeNode
        ConnectionsControl.ServiceName = sn.ServiceName
        ConnectionsControl.ServiceDisplayName = sn.ServiceDisplayName
        ConnectionsControl.Protocol = sn.Protocol
        ConnectionsControl.WindowsServiceID = sn.WindowsServiceID
    End Sub

End Class
