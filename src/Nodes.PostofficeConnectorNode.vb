' Builds the console node for the postoffice connector service, with Logs and Queues children and
' two property pages. The constructor points each child folder at directories that modConfig
' returns for this node's host. OnAddPropertyPages gives both pages one dictionary which, unlike
' the POP and SMTP nodes, also sets W3CLoggingSupported to False.
Imports Microsoft.ManagementConsole

Public Class PostOfficeConnectorNode
	Inherits ServiceNode

	Public Sub New()
		MyBase.New("Postoffice Connector", "MEPOCS", False)
           Try

               MyBase.DisplayName = "Postoffice"

               ImageIndex = GetIconIndex("Connector")

               SelectedImageIndex = Me.ImageIndex

               EnabledStandardVerbs = EnabledStandardVerbs Or StandardVerbs.Properties

               Dim Logs As New LogsNode
               Logs.AddLogFolderChildNode("Activity", modConfig.GetSFActivityLogPath(HostAddress), "POC-Activity-*.log")
               Logs.AddLogFolderChildNode("Debug", modConfig.GetSFDebugLogPath(HostAddress), "POC-Debug-*.log")
               Dim Queues As New QueuesNode
               ' Both queues use the connector directories looked up under "SF" and the mask
               ' *.mai, each with its own queue icon.
               Queues.AddQueueFolderChildNode("Inbound", modConfig.GetConnectorInboundDirectory("SF", HostAddress), "*.mai", GetIconIndex("InboundQueue"), False, False, False, False, False)
               Queues.AddQueueFolderChildNode("Outbound", modConfig.GetConnectorOutboundDirectory("SF", HostAddress), "*.mai", GetIconIndex("OutboundQueue"), False, False, False, False, False)
               ' Children are added only after both containers are built, so a failure while
               ' building either one leaves the node with neither.
               Children.Add(Logs)
               Children.Add(Queues)
           Catch ex As Exception
               ReportSnapInException(ex, Nothing)

           End Try

	End Sub

	Protected Overloads Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
           ' There is no Try here, so an exception while building pages goes to the caller instead
           ' of ReportSnapInException.
           Dim pparams As New Dictionary(Of String, Object)
           pparams.Add("host", MyBase.HostAddress)
           pparams.Add("ServiceRelativeRegistryPath", "connectors\sf")
           pparams.Add("ServiceDisplayName", "Postoffice")
           pparams.Add("W3CLoggingSupported", False)

           propertyPageCollection.Add(New GenericPropertyPage("General", New ppgPOGeneralv2, pparams, Nothing, Nothing))
           propertyPageCollection.Add(New GenericPropertyPage("Logging", New ppgLogging, pparams, Nothing, Nothing))

       End Sub
End Class
