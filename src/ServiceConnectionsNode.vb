' Scope node for one service's connections. The constructor stores the service's name, display
' name, protocol and Windows service ID. It also registers a form view that pairs
' ServiceConnectionsView with ServiceConnectionsViewControl. The four properties are plain
' backing-field storage, so values set later replace those passed to the constructor.
Imports Microsoft.ManagementConsole
Public Class ServiceConnectionsNode
    Inherits ScopeNodeBase
    Public Sub New(ByVal DisplayName As String, ByVal ServiceName As String, ByVal ServiceDisplayName As String, ByVal Protocol As String, ByVal WindowsServiceID As String)
        ' True is the same base-constructor argument that ServiceNode passes as hideExpandIcon.
        MyBase.New(True)
        'initialize
        Try
            ' Me. is needed because the DisplayName parameter hides the inherited property of the
            ' same name; the same holds for the four properties assigned below.
            Me.DisplayName = DisplayName
            ImageIndex = BrateTecSnapIn.GetIconIndex("Connections")
            SelectedImageIndex = ImageIndex
            Me.ServiceName = ServiceName
            Me.ServiceDisplayName = ServiceDisplayName
            Me.Protocol = Protocol
            Me.WindowsServiceID = WindowsServiceID
            Dim postOfficeListDescription As New FormViewDescription()
            postOfficeListDescription.DisplayName = "Service Connections"
            postOfficeListDescription.ViewType = GetType(ServiceConnectionsView)
            postOfficeListDescription.ControlType = GetType(ServiceConnectionsViewControl)
            Me.ViewDescriptions.Add(postOfficeListDescription)
        Catch ex As Exception
            ' A failure reported here can leave the node without its view or with only some
            ' properties set.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
    Public Property ServiceName() As String
        Get
            Return _ServiceName
        End Get
        Set(ByVal Value As String)
            _ServiceName = Value
        End Set
    End Property
    Private _ServiceName As String
    Public Property ServiceDisplayName() As String
        Get
            Return _ServiceDisplayName
        End Get
        Set(ByVal Value As String)
            _ServiceDisplayName = Value
        End Set
    End Property
    Private _ServiceDisplayName As String
    Public Property Protocol() As String
        Get
            Return _Protocol
        End Get
        Set(ByVal Value As String)
            _Protocol = Value
        End Set
    End Property
    Private _Protocol As String
    Public Property WindowsServiceID() As String
        Get
            Return _WindowsServiceID
        End Get
        Set(ByVal Value As String)
            _WindowsServiceID = Value
        End Set
    End Property
    Private _WindowsServiceID As String
End Class
