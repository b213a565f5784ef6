' Service node for the "MERADMS" service, shown as "Management". It enables the Properties verb,
' adds a "Management Agents" list view, and adds a Logs child holding a "Debug" folder of
' ADMIN-Debug-*.log files. It also supplies an "Agents" property page bound to the host address.
Imports Microsoft.ManagementConsole

Public Class ManagementServiceNode
    Inherits ServiceNode
    Sub New()
        MyBase.New("Management Service", "MERADMS", False)
        Try
            Me.DisplayName = "Management"
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("Service")
            Me.SelectedImageIndex = Me.ImageIndex

            ' Turning on the Properties verb is what makes the console call OnAddPropertyPages,
            ' which supplies the Agents page.
            Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Properties

            Dim fvd2 As New FormViewDescription
            With fvd2
                .DisplayName = "Management Agents"
                .ViewType = GetType(ManagementServiceView)
                .ControlType = GetType(MmcDoubleClickListViewControl)
                Me.ViewDescriptions.Add(fvd2)
            End With

            Dim LogsNode As New LogsNode
            ' If no debug log path is known for the host, AddLogFolderChildNode adds nothing and
            ' the Logs node stays empty.
            LogsNode.AddLogFolderChildNode("Debug", GetRADebugLogPath(HostAddress), "ADMIN-Debug-*.log")
            Children.Add(LogsNode)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Try
            Dim Args As New Dictionary(Of String, Object)
            Args.Add("host", Me.HostAddress)
            ' The ppgServerAgents control receives the host through the "host" key; any error
            ' while building the page is reported instead of stopping the properties sheet.
            propertyPageCollection.Add(New GenericPropertyPage("Agents", New ppgServerAgents, Args, Nothing, Nothing))
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class
