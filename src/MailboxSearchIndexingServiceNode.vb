' Service node for the "MEMIS" service, shown as "Search Indexing". It enables the Properties
' verb, adds a Logs child holding an "Activity" folder of MEMIS-*.log files, and supplies one
' General property page bound to the host address.
Imports Microsoft.ManagementConsole

Public Class MailboxSearchIndexingServiceNode
    Inherits ServiceNode
    Sub New()
        MyBase.New("Search Indexing Service", "MEMIS", False)
        Try
            Me.DisplayName = "Search Indexing"
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("Service")
            Me.SelectedImageIndex = Me.ImageIndex

            ' Turning on the Properties verb is what makes the console call OnAddPropertyPages
            ' below.
            Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Properties

            Dim LogsNode As New LogsNode
            LogsNode.AddLogFolderChildNode("Activity", GetMEMISLogPath(HostAddress), "MEMIS-*.log")
            Children.Add(LogsNode)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Try
            Dim Args As New Dictionary(Of String, Object)
            Args.Add("host", Me.HostAddress)
            ' The MEMISGeneral control receives the host through the "host" key of Args.
            propertyPageCollection.Add(New GenericPropertyPage("General", New MEMISGeneral, Args, Nothing, Nothing))
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class
