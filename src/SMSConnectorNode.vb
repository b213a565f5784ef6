' Builds the SMS connector's node in the management console tree. The constructor names and icons
' the node, enables the Properties verb, and adds a logs child and a queues child whose folders
' are looked up for the node's host. OnAddPropertyPages fills one settings dictionary and hands
' that same dictionary to both the General page and the Logging page.
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Security.Principal

Imports Microsoft.ManagementConsole
Imports Microsoft.Win32
Imports CylaTia.Administration

Public Class SMSConnectorNode
    Inherits ServiceNode

    Public Sub New()
        ' The base ServiceNode receives the service's display name and the identifier "MESMSCS".
        ' HostAddress, used below for every folder lookup, is inherited from that base.
        MyBase.New("SMS Connector", "MESMSCS", False)

        Try
            Me.DisplayName = "SMS"
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("Connector")
            Me.SelectedImageIndex = Me.ImageIndex

            MyBase.EnabledStandardVerbs = MyBase.EnabledStandardVerbs Or StandardVerbs.Properties

            Dim oLogsNode As New LogsNode
            ' Each log folder is paired with a file mask, so Activity lists only files matching
            ' MESMSC-Activity-*.log, while W3C uses the generic ex*.log pattern.
            oLogsNode.AddLogFolderChildNode("Activity", modConfig.GetSMSActivityLogPath(Me.HostAddress), "MESMSC-Activity-*.log")
            oLogsNode.AddLogFolderChildNode("Debug", modConfig.GetSMSDebugLogPath(Me.HostAddress), "MESMSC-Debug-*.log")
            oLogsNode.AddLogFolderChildNode("W3C", modConfig.GetSMSW3CLogDirectory(Me.HostAddress), "ex*.log")

            Dim oQueuesNode As New QueuesNode
            ' Both queues list *.mai files and pass False for all five trailing flags, whereas the
            ' SMTP node turns some of them on for its queues.
            oQueuesNode.AddQueueFolderChildNode("Inbound", modConfig.GetConnectorInboundDirectory("SMS", Me.HostAddress), "*.mai", BrateTecSnapIn.GetIconIndex("InboundQueue"), False, False, False, False, False)
            oQueuesNode.AddQueueFolderChildNode("Outbound", modConfig.GetConnectorOutboundDirectory("SMS", Me.HostAddress), "*.mai", BrateTecSnapIn.GetIconIndex("OutboundQueue"), False, False, False, False, False)

            Me.Children.Add(oLogsNode)
            Me.Children.Add(oQueuesNode)

        Catch ex As Exception
            ' Children are attached only at the end of the block, so a failure in any earlier
            ' lookup leaves the node with no children and the error is reported, not thrown.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Dim oConfig As New System.Collections.Generic.Dictionary(Of String, Object)

        Try
            ' The pages read these three keys, so they locate settings under the connectors\sms
            ' registry path on this host.
            oConfig.Add("host", Me.HostAddress)
            oConfig.Add("ServiceRelativeRegistryPath", "connectors\sms")
            oConfig.Add("ServiceDisplayName", "SMS")

            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgSMSGeneral, oConfig, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Logging", New ppgLogging, oConfig, Nothing, Nothing))

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class
