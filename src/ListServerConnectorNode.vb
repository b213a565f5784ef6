' Defines the list server connector node, with Logs and Queues children and General and Logging
' property pages. Its Logs folder covers activity and debug files only. Its page parameters mark
' W3C logging as unsupported, so the shared Logging page is told this connector has no W3C option.
Imports Microsoft.ManagementConsole

Public Class ListServerConnectorNode
    Inherits ServiceNode
    Public Sub New()
        MyBase.New("List Server", "MELCS", False)
        Try
            DisplayName = "List Server"
            ImageIndex = BrateTecSnapIn.GetIconIndex("Connector")
            SelectedImageIndex = [ImageIndex]

            Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Properties

            'logs
            Dim LogsNode As New LogsNode
            LogsNode.AddLogFolderChildNode("Activity", GetLSActivityLogPath(HostAddress), "LS-Activity-*.log")
            LogsNode.AddLogFolderChildNode("Debug", GetLSDebugLogPath(HostAddress), "LS-Debug-*.log")

            Dim Queues As New QueuesNode
            ' Both queues watch this connector's inbound or outbound directory on the host for
            ' *.mai files, each with its own queue icon.
            Queues.AddQueueFolderChildNode("Inbound", GetConnectorInboundDirectory("LS", HostAddress), "*.mai", BrateTecSnapIn.GetIconIndex("InboundQueue"), False, False, False, False, False)
            Queues.AddQueueFolderChildNode("Outbound", GetConnectorOutboundDirectory("LS", HostAddress), "*.mai", BrateTecSnapIn.GetIconIndex("OutboundQueue"), False, False, False, False, False)


            ' Logs is added before Queues, so it is the first child of this node.
            Children.Add(LogsNode)
            Children.Add(Queues)

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Try
            Dim parameters As New Dictionary(Of String, Object)
            parameters.Add("host", HostAddress)
            parameters.Add("ServiceRelativeRegistryPath", "connectors\ls")
            parameters.Add("ServiceDisplayName", "List Server")
            ' Set to False here, whereas the IMAP node sets no value for this key and does have a
            ' W3C log folder.
            parameters.Add("W3CLoggingSupported", False)

            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgListServerGeneral, parameters, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Logging", New ppgLogging, parameters, Nothing, Nothing))
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
End Class
