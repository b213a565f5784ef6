' Adds a SyncML node to the snap-in tree with a Properties verb that opens a single General page
' for the node's host.
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration
Imports CylaTia

Public Class SyncMLNode

    Inherits ScopeNodeBase

    Public Sub New()
        MyBase.New(True)

        Try
            Me.DisplayName = "SyncML"
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("Service")
            Me.SelectedImageIndex = Me.ImageIndex

            MyBase.EnabledStandardVerbs = MyBase.EnabledStandardVerbs Or StandardVerbs.Properties

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Dim oConfig As New System.Collections.Generic.Dictionary(Of String, Object)

        Try
            oConfig.Add("host", Me.HostAddress)
            ' The page gets a "Protocol" key instead of the service registry keys the service
            ' nodes pass.
            oConfig.Add("Protocol", "SyncML")

            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgSyncML, oConfig, Nothing, Nothing))

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class
