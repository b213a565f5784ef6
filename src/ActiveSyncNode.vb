' Defines the ActiveSync scope node, whose Properties verb opens two pages, General and License,
' built in OnAddPropertyPages. Both pages receive the same dictionary, which carries the host
' address and the protocol name.
Imports Microsoft.ManagementConsole
Imports System.ComponentModel

Public Class ActiveSyncNode
    Inherits ScopeNodeBase

    Public Sub New()
        MyBase.New(True)

        ' Errors while setting up the node are reported through ReportSnapInException instead of
        ' escaping the constructor.
        Try
            Me.DisplayName = "ActiveSync"

            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("Service")
            Me.SelectedImageIndex = Me.ImageIndex

            Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Properties

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Dim props As New Dictionary(Of String, Object)

        Try
            props.Add("host", HostAddress)
            props.Add("Protocol", "ActiveSync")

            propertyPageCollection.Add(New GenericPropertyPage("General", New ActiveSyncGeneral, props, Nothing, Nothing))

            Dim licensePage As New ActiveSyncLicense()
            ' A failure while loading the icon is swallowed, so the License page is still added,
            ' just without that icon.
            Try
                Dim resources As New ComponentResourceManager(GetType(frmManage))
                licensePage.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
            Catch ex As Exception

            End Try

            propertyPageCollection.Add(New GenericPropertyPage("License", licensePage, props, Nothing, Nothing))

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class
