' Defines the IMAP service node, which has a Logs folder for activity, debug and W3C logs and, on
' qualifying installations, a Connections child. Enabling the Properties verb lets the console
' call OnAddPropertyPages. That method builds General, Settings and Logging pages that share one
' parameter dictionary holding the host, the service's registry path and its display name.
Imports Microsoft.ManagementConsole

Public Class IMAPServiceNode
    Inherits ServiceNode
    Public Sub New()
        MyBase.New("IMAP Service", "MEIMAPS", False)
        Try
            DisplayName = "IMAP"
            ImageIndex = BrateTecSnapIn.GetIconIndex("Service")
            SelectedImageIndex = [ImageIndex]

            Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Properties

            'logs
            Dim LogsNode As New LogsNode
            ' Each log child gets a display name, a folder resolved for this host and a file
            ' pattern that picks out that log type.
            LogsNode.AddLogFolderChildNode("Activity", GetIMAPActivityLogPath(HostAddress), "IMAP-Activity-*.log")
            LogsNode.AddLogFolderChildNode("Debug", GetIMAPDebugLogPath(HostAddress), "IMAP-Debug-*.log")
            LogsNode.AddLogFolderChildNode("W3C", GetIMAPW3CLogDirectory(HostAddress), "ex*.log")

            Children.Add(LogsNode)

            ' Or evaluates both calls, and Connections is added when either the edition value
            ' exceeds 100 or the installed version is 8 or higher.
            If CInt(GetCylaTiaEdition(gHost)) > 100 Or GetInstalledProductVersion() >= 8 Then
                Children.Add(New ServiceConnectionsNode("Connections", "IMAP", "IMAP", "IMAP", "MEIMAPS"))
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Try
            Dim parameters As New Dictionary(Of String, Object)
            parameters.Add("host", HostAddress)
            parameters.Add("ServiceRelativeRegistryPath", "services\imap")
            parameters.Add("ServiceDisplayName", "IMAP")

            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgGeneralv2, parameters, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Settings", New ppgIMAPSettings, parameters, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Logging", New ppgLogging, parameters, Nothing, Nothing))
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
End Class
