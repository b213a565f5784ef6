' Scope node that controls one Windows service through an Administration.Service object bound to
' the node's HostAddress and the given short name. Start and Stop actions are added to the actions
' pane. UpdateServiceStatus re-reads the service state after construction and after each action,
' so that only the applicable action is enabled.
Imports Microsoft.ManagementConsole
Public Class ServiceNode
    Inherits ScopeNodeBase
    Public Sub New(ByVal ServiceDescription As String, ByVal ServiceIdentifier As String, ByVal hideExpandIcon As Boolean)
        MyBase.New(hideExpandIcon)
        'initialize
        Try
            Me.DisplayName = ServiceDescription
            StartServiceAction = New Action("Start", String.Format("Start the {0}", ServiceDescription), -1, "Start")
            StopServiceAction = New Action("Stop", String.Format("Stop the {0}", ServiceDescription), -1, "Stop")
            Me.ActionsPaneItems.Add(StopServiceAction)
            Me.ActionsPaneItems.Add(StartServiceAction)

            'Setup the ancillary object to interface to the windows service
            Service = New Administration.Service
            Service.Host = Me.HostAddress
            Service.ShortName = ServiceIdentifier
            UpdateServiceStatus()
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
    Public Sub UpdateServiceStatus()
        Service.GetServiceStatus()
        ' Stop is enabled while the service reports Running or Status 2, and Start takes the
        ' opposite value, so exactly one of the two is enabled at any time.
        StopServiceAction.Enabled = Service.Running Or Service.Status = 2
        StartServiceAction.Enabled = Not StopServiceAction.Enabled
    End Sub

    Public ReadOnly Property ServiceCode() As String
        Get
            Return Service.ShortName
        End Get
    End Property
    ''' <summary>
    ''' Shadows hides any inherited member named Service; code reaching this node through a
    ''' base-class reference does not see this field.
    ''' </summary>
    Protected Shadows Service As Administration.Service
    Protected StartServiceAction, StopServiceAction As Action

    Protected Overrides Sub OnAction(ByVal action As Action, ByVal status As AsyncStatus)
        Try
            Select Case action.Tag
                Case "Start"
                    Service.StartService()
                    UpdateServiceStatus()
                Case "Stop"
                    Service.StopService()
                    UpdateServiceStatus()
            End Select
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
End Class
