' Builds the console node for the POP retrieval connector service. It adds a Logs child with
' activity, debug and W3C folders and a Queues child that lists the inbound .mai queue. The
' General property page receives the host address.
Imports System
Imports System.Collections.Generic
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration

Public Class POPRetrievalConnectorNode
    Inherits ServiceNode

    Public Sub New()
        '''' Need to create connector node
        MyBase.New("POP Retrieval Connector", "MEPOPCS", False)

        Try
            '''' Basic configuration
            DisplayName = "POP Retrieval"

            ImageIndex = BrateTecSnapIn.GetIconIndex("Connector")
            SelectedImageIndex = ImageIndex

            ' We are a MMC list view not just a scope node
            Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Refresh Or StandardVerbs.Properties

            Dim LogsNode As LogsNode
            LogsNode = New LogsNode
            LogsNode.AddLogFolderChildNode("Activity", modConfig.GetPOPCActivityLogPath(Me.HostAddress), "POPC-Activity-*.log")
            LogsNode.AddLogFolderChildNode("Debug", modConfig.GetPOPCDebugLogPath(Me.HostAddress), "POPC-Debug-*.log")
            ' The W3C folder uses the pattern ex*.log, unlike the connector-prefixed patterns of
            ' the other two folders.
            LogsNode.AddLogFolderChildNode("W3C", modConfig.GetPOPCW3CLogDirectory(Me.HostAddress), "ex*.log")

            Dim QueuesNode As QueuesNode
            QueuesNode = New QueuesNode
            ' The inbound directory is resolved for the POP connector on this node's host.
            QueuesNode.AddQueueFolderChildNode("Inbound", modConfig.GetConnectorInboundDirectory("POP", Me.HostAddress), "*.mai", BrateTecSnapIn.GetIconIndex("InboundQueue"), False, False, False, False, False)


            ' Both children are added only after both were built, so a failing lookup leaves
            ' neither in place; they appear in this order.
            Children.Add(LogsNode)
            Children.Add(QueuesNode)


        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Try
            Dim ppgHost As New Dictionary(Of String, Object)

            '''''''''''' ADMIN PROPERTIES
            ppgHost.Add("host", Me.HostAddress)

            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgPOPGetOptions, ppgHost, Nothing, Nothing))

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

End Class
