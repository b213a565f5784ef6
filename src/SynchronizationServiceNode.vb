' Builds the Synchronization service node. The constructor attaches a logs child with activity,
' debug and W3C folders for the host. OnAddPropertyPages shares one settings dictionary among the
' General, Logging and HTTPMail pages.
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration
Imports CylaTia

Public Class SynchronizationServiceNode

    Inherits ServiceNode

    Public Sub New()
        ' The base receives the service name and the identifier "MEHTTPS". HostAddress for the
        ' folder lookups comes from that base.
        MyBase.New("Synchronization Service", "MEHTTPS", False)

        Try
            Me.DisplayName = "Synchronization"
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("Service")
            Me.SelectedImageIndex = Me.ImageIndex

            Dim oLogsNode As New LogsNode
            oLogsNode.AddLogFolderChildNode("Activity", modConfig.GetHTTPMailActivityLogPath(Me.HostAddress), "HTTP-Activity-*.log")
            oLogsNode.AddLogFolderChildNode("Debug", modConfig.GetHTTPMailDebugLogPath(Me.HostAddress), "HTTP-Debug-*.log")
            oLogsNode.AddLogFolderChildNode("W3C", modConfig.GetHTTPMailW3CLogDirectory(Me.HostAddress), "ex*.log")
            Me.Children.Add(oLogsNode)

            MyBase.EnabledStandardVerbs = MyBase.EnabledStandardVerbs Or StandardVerbs.Properties
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Dim oConfig As New System.Collections.Generic.Dictionary(Of String, Object)

        Try
            oConfig.Add("host", Me.HostAddress)
            ' The registry path points at services\httpmail, which matches the HTTPMail log
            ' folders above.
            oConfig.Add("ServiceRelativeRegistryPath", "services\httpmail")
            oConfig.Add("ServiceDisplayName", "Synchronization")

            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgHTTPMailOptions, oConfig, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Logging", New ppgLogging, oConfig, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("HTTPMail", New ppgHTTPMail, oConfig, Nothing, Nothing))

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

End Class
