''' <summary>
''' Scope node for the XMPP service, which passes "XMPP Service", "MEXMPPS" and False to the
''' ServiceNode constructor before setting its display name, icon and verbs. It adds a logs child
''' whose Debug folder path is resolved from HostAddress at construction. Its property sheet has
''' four pages, Settings, Advanced, Roster and Logging. All four share one dictionary carrying the
''' host, the services\XMPP registry path, the display name and W3CLoggingSupported set to False.
''' Exceptions in the constructor or while adding pages are reported rather than propagated.
''' </summary>
Public Class XMPPServiceNode
    Inherits ServiceNode

    Public Sub New()
        MyBase.New("XMPP Service", "MEXMPPS", False)

        Try
            'the following statements need to be executed AFTER mybase.new call
            DisplayName = "XMPP"
            ImageIndex = BrateTecSnapIn.GetIconIndex("Service")

            SelectedImageIndex = ImageIndex
            EnabledStandardVerbs = EnabledStandardVerbs Or Microsoft.ManagementConsole.StandardVerbs.Refresh Or Microsoft.ManagementConsole.StandardVerbs.Properties

            Dim LogScopeNode As New LogsNode
            LogScopeNode.AddLogFolderChildNode("Debug", modConfig.GetXMPPDebugLogPath(HostAddress), "XMPP-Debug-*.log")
            Children.Add(LogScopeNode)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Dim ppgParameters As Dictionary(Of String, Object)
        Try
            ppgParameters = New Dictionary(Of String, Object)
            ppgParameters.Add("host", HostAddress)
            ppgParameters.Add("ServiceRelativeRegistryPath", "services\XMPP")
            ppgParameters.Add("ServiceDisplayName", "XMPP")
            ppgParameters.Add("W3CLoggingSupported", False)

            propertyPageCollection.Add(New GenericPropertyPage("Settings", New ppgXMPP, ppgParameters, Nothing, Nothing))

            propertyPageCollection.Add(New GenericPropertyPage("Advanced", New ppgXMPPRemote, ppgParameters, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Roster", New ppgXMPPRoster, ppgParameters, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Logging", New ppgLogging, ppgParameters, Nothing, Nothing))

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class
