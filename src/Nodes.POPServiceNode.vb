' Builds the console tree node for the POP service and supplies its property pages. The
' constructor sets the display name, icon and Properties verb. It adds a Logs child holding three
' log folders, and adds a Connections child only on editions above Standard. The console later
' calls OnAddPropertyPages when Properties is opened, and all three pages receive one dictionary
' naming the host, the service's relative registry path and its display name.
Imports Microsoft.ManagementConsole

Public Class POPServiceNode
	Inherits ServiceNode
	Public Sub New()
		MyBase.New("POP Service", "MEPOPS", False)
           Try
               MyBase.DisplayName = "POP"

               ImageIndex = GetIconIndex("Service")

               MyBase.SelectedImageIndex = Me.ImageIndex

               ' Enabling the Properties verb is what makes the console call OnAddPropertyPages
               ' for this node.
               MyBase.EnabledStandardVerbs = MyBase.EnabledStandardVerbs Or Microsoft.ManagementConsole.StandardVerbs.Properties

               ' Each folder pairs a directory that modConfig returns for this node's host with a
               ' file mask such as POP-Debug-*.log.
               Dim Logs As New LogsNode
               Logs.AddLogFolderChildNode("Activity", modConfig.GetPOPActivityLogPath(HostAddress), "POP-Activity-*.log")
               Logs.AddLogFolderChildNode("Debug", modConfig.GetPOPDebugLogPath(HostAddress), "POP-Debug-*.log")
               Logs.AddLogFolderChildNode("W3C", modConfig.GetPOPW3CLogDirectory(HostAddress), "ex*.log")
               Me.Children.Add(Logs)

               ' Any failure in this block is reported rather than thrown, so the node still
               ' exists but may lack the children that follow the failing step.
               If modLicense.GetCylaTiaEdition(gHost) > CylaTiaEdition.Standard Then
                   Dim Connections As New ServiceConnectionsNode("Connections", "POP", "POP", "POP", "MEPOPS")
                   MyBase.Children.Add(Connections)
               End If
           Catch ex As Exception
               ReportSnapInException(ex, Nothing)

           End Try

	End Sub

	Protected Overloads Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
           Try
               ' add property pages here

               Dim pparams As New Dictionary(Of String, Object)
               ' All pages get the same dictionary, so they share these three keys.
               pparams.Add("host", MyBase.HostAddress)
               pparams.Add("ServiceRelativeRegistryPath", "services\pop")
               pparams.Add("ServiceDisplayName", "POP")

               propertyPageCollection.Add(New GenericPropertyPage("General", New ppgPOPOptionsv2, pparams, Nothing, Nothing))
               propertyPageCollection.Add(New GenericPropertyPage("Advanced", New ppgPOPAdvanced, pparams, Nothing, Nothing))
               propertyPageCollection.Add(New GenericPropertyPage("Logging", New ppgLogging, pparams, Nothing, Nothing))
           Catch ex As Exception
               ReportSnapInException(ex, Nothing)
           End Try
	End Sub
End Class
