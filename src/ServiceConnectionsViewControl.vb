' Forwards four string properties (service name, display name, protocol and Windows service ID)
' straight to the embedded ConnectionsView control and keeps no state of its own.
' ServiceConnectionsView sets them from its scope node once the control exists. Docking to fill
' the view is done in Initialize, not in the constructor, and the passed view is otherwise
' ignored.
Partial Public Class ServiceConnectionsViewControl
    Implements Microsoft.ManagementConsole.IFormViewControl

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    '''<inheritdoc/>
    Public Sub Initialize(ByVal view As Microsoft.ManagementConsole.FormView) Implements Microsoft.ManagementConsole.IFormViewControl.Initialize
        Me.Dock = DockStyle.Fill
    End Sub

    Public Property ServiceName As String
        Get
            Return ConnectionsView.ServiceName
        End Get
        Set(value As String)
            ConnectionsView.ServiceName = value
        End Set
    End Property
    Public Property ServiceDisplayName As String
        Get
            Return ConnectionsView.ServiceDisplayName
        End Get
        Set(value As String)
            ConnectionsView.ServiceDisplayName = value
        End Set
    End Property

    Public Property Protocol As String
        Get
            Return ConnectionsView.Protocol
        End Get
        Set(value As String)
            ConnectionsView.Protocol = value
        End Set
    End Property
    Public Property WindowsServiceID As String
        Get
            Return ConnectionsView.WindowsServiceID
        End Get
        Set(value As String)
            ConnectionsView.WindowsServiceID = value
        End Set
    End Property
End Class
