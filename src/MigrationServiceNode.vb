' Builds the console node for the migration service. It passes a service name and display text to
' the ServiceNode base, then adds a Queues child with three message folders. Its property pages
' share one dictionary naming the host, the relative registry path and the display name of the
' connector they edit.
Imports System
Imports System.Collections.Generic
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration

Public Class MigrationServiceNode
    Inherits ServiceNode

    Public Sub New()
        '''' Need to create connector node
        MyBase.New("Migration Service", "MEDMS", False)

        Try
            '''' Basic configuration
            DisplayName = "Migration"

            ImageIndex = BrateTecSnapIn.GetIconIndex("Service")
            SelectedImageIndex = ImageIndex

            '' We are a MMC list view not just a scope node
            Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Refresh Or StandardVerbs.Properties

            Dim QueuesNode As QueuesNode
            QueuesNode = New QueuesNode
            ' Queued and In Progress both list .mai files in the SMS connector's inbound
            ' directory, while Completed lists its outbound directory. Each directory is resolved
            ' for this node's host.
            QueuesNode.AddQueueFolderChildNode("Queued", modConfig.GetConnectorInboundDirectory("SMS", Me.HostAddress), "*.mai", BrateTecSnapIn.GetIconIndex("InboundQueue"), False, False, False, False, False)
            QueuesNode.AddQueueFolderChildNode("In Progress", modConfig.GetConnectorInboundDirectory("SMS", Me.HostAddress), "*.mai", BrateTecSnapIn.GetIconIndex("InboundQueue"), False, False, False, False, False)
            QueuesNode.AddQueueFolderChildNode("Completed", modConfig.GetConnectorOutboundDirectory("SMS", Me.HostAddress), "*.mai", BrateTecSnapIn.GetIconIndex("OutboundQueue"), False, False, False, False, False)
            ' The Queues child is added only after all three folders are registered, so a failing
            ' directory lookup leaves the node without it.
            Children.Add(QueuesNode)


        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Dim ppgHost As New Dictionary(Of String, Object)

        Try
            '''''''''''' ADMIN PROPERTIES
            ppgHost.Add("host", Me.HostAddress)

            ' Both pages below receive this same dictionary instance, with host, registry path and
            ' display name.
            ppgHost.Add("ServiceRelativeRegistryPath", "connectors\sms")
            ppgHost.Add("ServiceDisplayName", "SMS")

            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgSMSGeneral, ppgHost, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Logging", New ppgLogging, ppgHost, Nothing, Nothing))


        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

End Class
