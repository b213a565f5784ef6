''' <summary>
''' Scope node whose only view is an MMC HTML view of a web upgrade page, replacing any inherited
''' view descriptions. The page address carries the product version and the edition for gHost as
''' query values, fixed once when the node is constructed.
''' </summary>
Public Class UpgradeNode
    Inherits ScopeNodeBase
    Public Sub New()
        MyBase.New(True)

        DisplayName = "Upgrade"
        ImageIndex = BrateTecSnapIn.GetIconIndex("Upgrade")
        SelectedImageIndex = ImageIndex

        ViewDescriptions.Clear()
        Dim UpgradeHTMLViewDescription = New Microsoft.ManagementConsole.HtmlViewDescription( _
            New System.Uri( _
                String.Format( _
                    "http://www.product-vendor.example/upgrade/product-upgrade.aspx?v={0}&e={1}", _
                    CylaTia.Administration.modConfig.GetProductVersion(""), _
                    GetCylaTiaEdition(gHost) _
            ) _
        ))
        UpgradeHTMLViewDescription.DisplayName = "Upgrade"
        UpgradeHTMLViewDescription.ViewType = GetType(Microsoft.ManagementConsole.HtmlView)
        ViewDescriptions.Add(UpgradeHTMLViewDescription)
    End Sub
End Class
