' Builds the console node for the mail transfer agent service. It adds a Logs child with activity
' and debug folders and enables the Refresh and Properties verbs. Its property pages always
' include the general MTA options and add an archiving page only when the edition value is 200 or
' more.
Imports System
Imports System.Collections.Generic
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration

Public Class MTANode
    Inherits ServiceNode

    Public Sub New()
        '''' Need to create connector node
        MyBase.New("Mail Transfer Agent", "MEMTAS", False)

        Try
            '''' Basic configuration
            DisplayName = "MTA"

            ImageIndex = BrateTecSnapIn.GetIconIndex("Agent")
            SelectedImageIndex = ImageIndex

            ' We are a MMC list view not just a scope node
            Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Refresh Or StandardVerbs.Properties

            Dim LogsNode As LogsNode
            LogsNode = New LogsNode
            ' Each directory is resolved for this node's host, and each pattern selects log files
            ' by their prefix.
            LogsNode.AddLogFolderChildNode("Activity", modConfig.GetMTAActivityLogPath(Me.HostAddress), "MTA-Activity-*.log")
            LogsNode.AddLogFolderChildNode("Debug", modConfig.GetMTADebugLogPath(Me.HostAddress), "MTA-Debug-*.log")

            ' The Logs child is added only after both folders are registered, so a failing lookup
            ' leaves the node without it.
            Children.Add(LogsNode)


        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Dim ppgHost As New Dictionary(Of String, Object)

        Try
            '''''''''''' ADMIN PROPERTIES
            ppgHost.Add("host", Me.HostAddress)

            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgMTAOptions, ppgHost, Nothing, Nothing))

            ' Add a property page if it is in the archeiving property pages
            If modLicense.GetCylaTiaEdition(modRemoteAdmin.gHost) >= 200 Then
                propertyPageCollection.Add(New GenericPropertyPage("Archiving", New ppgArchiving, ppgHost, Nothing, Nothing))
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

End Class
