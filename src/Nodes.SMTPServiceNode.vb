' Builds the console node for the SMTP service and its six property pages. The constructor sets
' the name, icon and Properties verb, and adds a Logs child with activity, debug and W3C folders.
' It adds a Connections child only on the Enterprise edition. Unlike the POP node, the log paths
' and the edition check here use gHost rather than this node's HostAddress. OnAddPropertyPages
' gives every page one dictionary with the host, the "services\smtp" registry path and the display
' name.
Imports Microsoft.ManagementConsole

Public Class SMTPServiceNode
	Inherits ServiceNode

	Public Sub New()
		MyBase.New("SMTP Service", MEServices.SMTP, False)

           Try

               MyBase.DisplayName = "SMTP"

               ImageIndex = GetIconIndex("Service")

               MyBase.SelectedImageIndex = Me.ImageIndex

               MyBase.EnabledStandardVerbs = MyBase.EnabledStandardVerbs Or Microsoft.ManagementConsole.StandardVerbs.Properties

               Dim Logs As New LogsNode
               ' The mask is built from the enum member's name, giving "SMTP-Activity-*.log" here
               ' and "SMTP-Debug-*.log" below.
               Logs.AddLogFolderChildNode("Activity", modConfig.GetSMTPActivityLogPath(gHost), MEActivityLogType.SMTP.ToString & "-Activity-*.log")
               Logs.AddLogFolderChildNode("Debug", modConfig.GetSMTPDebugLogPath(gHost), MEActivityLogType.SMTP.ToString & "-Debug-*.log")
               Logs.AddLogFolderChildNode("W3C", modConfig.GetSMTPW3CLogDirectory(gHost), "ex*.log")
               Me.Children.Add(Logs)

               ' Equality means only Enterprise qualifies, whereas the POP node accepts any
               ' edition above Standard.
               If modLicense.GetCylaTiaEdition = CylaTiaEdition.Enterprise Then
                   ' ToString and Enum.GetName both yield the member's name, so all four text
                   ' arguments are "SMTP".
                   Dim Connections As New ServiceConnectionsNode("Connections", MEServices.SMTP.ToString, MEServices.SMTP.ToString, MEServices.SMTP.ToString, [Enum].GetName(GetType(MEServices), MEServices.SMTP))
                   MyBase.Children.Add(Connections)
               End If
           Catch ex As Exception
               ' Reporting instead of rethrowing keeps the node usable even if a log path or
               ' license lookup fails.
               ReportSnapInException(ex)

           End Try

	End Sub

	Protected Overloads Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
           Try

               ' add property pages here'
               Dim pparams As New Dictionary(Of String, Object)
               pparams.Add("host", MyBase.HostAddress)
               pparams.Add("ServiceRelativeRegistryPath", "services\smtp")
               pparams.Add("ServiceDisplayName", "SMTP")

               propertyPageCollection.Add(New GenericPropertyPage("General", New ppgSMTPOptions, pparams))
               propertyPageCollection.Add(New GenericPropertyPage("Inbound", New ppgInboundv2, pparams))
               propertyPageCollection.Add(New GenericPropertyPage("Outbound", New ppgOutbound, pparams))
               propertyPageCollection.Add(New GenericPropertyPage("Anti-Spam", New ppgDNSBlacklists, pparams))
               propertyPageCollection.Add(New GenericPropertyPage("Domain Keys", New ppgDomainKeys, pparams))
               propertyPageCollection.Add(New GenericPropertyPage("Logging", New ppgLogging, pparams))

           Catch ex As Exception
               ReportSnapInException(ex)

           End Try
       End Sub
End Class
