' Builds the SMTP connector's node and its property sheet, with parts depending on the installed
' edition and product version. The constructor reads the edition for the global host once. It then
' adds log folders, inbound and outbound queues, extra queues for higher editions, and connection
' lists for editions above 100. OnAddPropertyPages builds one shared settings dictionary and adds
' a fixed run of pages. Some pages are inserted only for certain editions and versions.
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Security.Principal

Imports Microsoft.ManagementConsole
Imports Microsoft.Win32
Imports CylaTia.Administration
Imports CylaTia

Public Class SMTPConnectorNode
    Inherits ServiceNode

    Public Sub New()
        MyBase.New("SMTP Connector", "MESMTPCS", False)
        ' This edition lookup runs before the Try and uses the global gHost, not Me.HostAddress,
        ' so it decides every edition check below.
        Dim oEdition As CylaTia.CylaTiaEdition = GetCylaTiaEdition(gHost)

        Try
            Me.DisplayName = "SMTP"
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("Connector")
            Me.SelectedImageIndex = Me.ImageIndex

            MyBase.EnabledStandardVerbs = MyBase.EnabledStandardVerbs Or StandardVerbs.Properties

            Dim oLogsNode As New LogsNode
            oLogsNode.AddLogFolderChildNode("Activity", modConfig.GetSMTPActivityLogPath(Me.HostAddress), "SMTP-Activity-*.log")
            oLogsNode.AddLogFolderChildNode("Debug", modConfig.GetSMTPDebugLogPath(Me.HostAddress), "SMTP-Debug-*.log")
            oLogsNode.AddLogFolderChildNode("W3C", modConfig.GetSMTPW3CLogDirectory(Me.HostAddress), "ex*.log")

            Dim oQueuesNode As New QueuesNode
            ' Unlike the SMS node, both SMTP queues pass True in the first flag, and Outbound also
            ' sets the second and third.
            oQueuesNode.AddQueueFolderChildNode("Inbound", modConfig.GetSMTPInboundMessageQueue(Me.HostAddress), "*.mai", BrateTecSnapIn.GetIconIndex("InboundQueue"), True, False, False, False, False)
            oQueuesNode.AddQueueFolderChildNode("Outbound", modConfig.GetSMTPOutgoingMessageQueue(Me.HostAddress, ""), "*.mai", BrateTecSnapIn.GetIconIndex("OutboundQueue"), True, True, True, False, False)

            ' Campaigns and Priority are added only when the edition value is 300 or higher. They
            ' come from the same outbound-queue lookup given a suffix ("_Campaigns", "_Priority")
            ' instead of "", and they list every file (*.*) rather than only *.mai.
            If oEdition >= 300 Then
                oQueuesNode.AddQueueFolderChildNode("Campaigns", modConfig.GetSMTPOutgoingMessageQueue(Me.HostAddress, "_Campaigns"), "*.*", BrateTecSnapIn.GetIconIndex("OutboundQueue"), True, True, True, False, False)
                oQueuesNode.AddQueueFolderChildNode("Priority", modConfig.GetSMTPOutgoingMessageQueue(Me.HostAddress, "_Priority"), "*.*", BrateTecSnapIn.GetIconIndex("OutboundQueue"), True, True, True, False, False)
            End If

            Me.Children.Add(oLogsNode)
            Me.Children.Add(oQueuesNode)

            ' Editions strictly above 100 also get two connection-list children, one per
            ' direction, both bound to the "MESMTPCS" service.
            If oEdition > 100 Then
                Me.Children.Add(New ServiceConnectionsNode("Inbound Connections", "SMTP-IN", "SMTP Inbound", "SMTP", "MESMTPCS"))
                Me.Children.Add(New ServiceConnectionsNode("Outbound Connections", "SMTP-OU", "SMTP Outbound", "SMTP", "MESMTPCS"))
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Dim oConfig As New System.Collections.Generic.Dictionary(Of String, Object)

        Try
            oConfig.Add("host", Me.HostAddress)
            oConfig.Add("ServiceRelativeRegistryPath", "connectors\smtp")
            oConfig.Add("ServiceDisplayName", "SMTP")

            ' Pages are added in a fixed sequence, so the conditional pages land between their
            ' neighbours, not at the end. Every page receives the same oConfig instance.
            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgSMTPOptions, oConfig, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Inbound", New ppgInboundv2, oConfig, Nothing, Nothing))
            ' In VB, And binds tighter than Or, so this reads (Enterprise and version ≥ 2) or
            ' (Professional and version ≥ 3). For example, Enterprise on version 2 gets IP
            ' Blocking, but Professional on version 2 does not. Neither operator short-circuits,
            ' so all four calls always run.
            If IsEnterpriseInstalled(Me.HostAddress) And CylaTia.Administration.modConfig.GetProductVersion("") >= 2 Or IsProfessionalInstalled(Me.HostAddress) And CylaTia.Administration.modConfig.GetProductVersion("") >= 3 Then
                propertyPageCollection.Add(New GenericPropertyPage("IP Blocking", New ppgIPBlocklist, oConfig, Nothing, Nothing))
            End If

            ' Here the parentheses group the two editions, so Greylisting needs either edition
            ' plus product version 3 or later.
            If (IsEnterpriseInstalled(Me.HostAddress) Or IsProfessionalInstalled(Me.HostAddress)) And CylaTia.Administration.modConfig.GetProductVersion("") >= 3 Then
                propertyPageCollection.Add(New GenericPropertyPage("Greylisting", New ppgGreylisting, oConfig, Nothing, Nothing))
            End If

            propertyPageCollection.Add(New GenericPropertyPage("Outbound", New ppgOutbound, oConfig, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Relay", New ppgAuthentication, oConfig, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("DNS Blacklisting", New ppgDNSBlacklists, oConfig, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Smart Host", New ppgSmartHost, oConfig, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Logging", New ppgLogging, oConfig, Nothing, Nothing))
            ' SPF depends only on the edition, with no product version check.
            If IsEnterpriseInstalled(Me.HostAddress) Or IsProfessionalInstalled(Me.HostAddress) Then
                propertyPageCollection.Add(New GenericPropertyPage("Sender Policy Framework", New ppgSPF, oConfig, Nothing, Nothing))
            End If
            propertyPageCollection.Add(New GenericPropertyPage("Security", New ppgSecurityv2, oConfig, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Advanced SMTP", New ppgAdvSMTPOptions, oConfig, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Delivery", New ppgDelivery, oConfig, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Blocked Addresses", New ppgBlockedAddresses, oConfig, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Whitelist", New ppgWhitelist, oConfig, Nothing, Nothing))

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class
