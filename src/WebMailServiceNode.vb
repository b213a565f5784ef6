' Scope node for the web mail service, building a site-bindings list view, a logs child, an
' optional skin catalogue child, two actions and a varying set of property pages. The constructor
' reads SkinCatalogue.Enabled twice: once for the base constructor argument and once to decide
' whether SkinCatalogueNode is added. PerformAction routes actions by tag to the host-header
' wizard or to the advanced site configuration form, and it refreshes only after an accepted
' wizard. All property pages share one dictionary, and edition, product version, license and
' installed web server decide which pages appear.
Imports CylaTia.Administration.Web.Servers

Public Class WebMailServiceNode
    Inherits ListViewScopeNode

    Public Sub New()
        ' The base receives True only when the skin catalogue is disabled, which is the opposite
        ' of the test that adds SkinCatalogueNode further down.
        MyBase.New(SkinCatalogue.Enabled = False)
        Try
            DisplayName = "WebMail"
            ImageIndex = BrateTecSnapIn.GetIconIndex("Service")

            SelectedImageIndex = ImageIndex
            EnabledStandardVerbs = EnabledStandardVerbs Or Microsoft.ManagementConsole.StandardVerbs.Refresh Or Microsoft.ManagementConsole.StandardVerbs.Properties

            ' Logging
            Dim LogScopeNode As New LogsNode
            ' The Activity folder path is resolved from HostAddress once, at construction, and the
            ' pattern Webmail-Activity-*.log is passed along with it.
            LogScopeNode.AddLogFolderChildNode("Activity", GetWebLogDirectory(HostAddress), "Webmail-Activity-*.log")
            Children.Add(LogScopeNode)

            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("New Host Header...", "Create a new host header", -1, "NewHostHeader"))

            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Configure Sites...", "Configure webmail for your existing websites", -1, "ConfigureSites"))
            Dim BindingsFormView = New Microsoft.ManagementConsole.FormViewDescription()
            BindingsFormView.DisplayName = "Site Bindings"
            BindingsFormView.ViewType = GetType(WebMailBindingsListView)
            BindingsFormView.ControlType = GetType(MmcDoubleClickListViewControl)
            ViewDescriptions.Add(BindingsFormView)

            If SkinCatalogue.Enabled Then
                Children.Add(New SkinCatalogueNode)
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as the web admin node but uses the Webmail site type; nothing is built
    ''' when multiple-site support is reported False.
    ''' </summary>
    Private Sub NewHostHeader(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        Try
            If Site.IISSupportMultipleSites() = False Then
                MessageBox.Show("Host headers cannot be configured for the CylaTia Webmail site under non-server versions of Microsoft Windows. Please use the Configure option under the webmail properties to configure the web mail virtual directories for your web site.", "Operating System Restriction", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            Dim propertyPageControl As New ppgWebmailSettings
            Dim ppgParameters As New Dictionary(Of String, Object)
            ppgParameters.Add("website", "")
            ppgParameters.Add("host", gHost)
            ppgParameters.Add("type", WebSiteBindingsListView.GetTypeNameForPpgWebmailSettings(Web.WebApplication.WebSiteType.Webmail))

            Dim NewItemControl As New NewItemPropertyPageControl(propertyPageControl, ppgParameters)
            Dim AddHostHeader As New NewItem("Create New Host Header", NewItemControl)

            AddHostHeader.SplashImage = BrateTecSnapIn.LoadResourceImage("Images_NewHostHeaderSplashImage.jpg")

            Dim Result = AddHostHeader.ShowDialog()
            If Result = DialogResult.OK Then
                OnRefresh(status)
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        Select Case action.Tag
            Case "NewHostHeader"
                NewHostHeader(status)
            Case "ConfigureSites"
                ' Using disposes the form even if ShowDialog throws; the dialog result is ignored
                ' and no refresh follows.
                Using frmConfigWebmailSites As New frmAdvSiteConfig
                    frmConfigWebmailSites.ShowDialog()
                End Using
        End Select
    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Dim ppgParameters As New Dictionary(Of String, Object)
        Try
            ppgParameters.Add("website", "")
            ppgParameters.Add("type", "")
            ppgParameters.Add("host", HostAddress)
            ' For example, an edition of 300 or more gets General, User and Site Options from the
            ' enterprise page types, while anything lower, such as 200, gets only
            ' ppgWebMailOptions as General.
            If GetCylaTiaEdition(HostAddress) >= 300 Then
                propertyPageCollection.Add(New GenericPropertyPage("General", New ppgEntAdvOptions3, ppgParameters, Nothing, Nothing))
                propertyPageCollection.Add(New GenericPropertyPage("User", New ppgEnterpriseOptionsv3, ppgParameters, Nothing, Nothing))
                propertyPageCollection.Add(New GenericPropertyPage("Site Options", New ppgEntAdvOptions, ppgParameters, Nothing, Nothing))
            Else
                propertyPageCollection.Add(New GenericPropertyPage("General", New ppgWebMailOptions, ppgParameters, Nothing, Nothing))
            End If


            ' In VB, And binds tighter than Or, so this reads as (enterprise installed And version
            ' >= 3) Or LicenseGranted(10500): a granted license alone adds Spam. And and Or do not
            ' short-circuit, so each call runs every time.
            If IsEnterpriseInstalled(HostAddress) = True And CylaTia.Administration.modConfig.GetProductVersion("") >= 3 Or modLicense.LicenseGranted(10500) Then
                propertyPageCollection.Add(New GenericPropertyPage("Spam", New ppgWebmailSpam, ppgParameters, Nothing, Nothing))
            End If

            ' Logging needs either an enterprise install or a product version of 2 or more; for
            ' example, version 2 without enterprise still shows it.
            If IsEnterpriseInstalled(HostAddress) = True Or CylaTia.Administration.modConfig.GetProductVersion("") >= 2 Then
                propertyPageCollection.Add(New GenericPropertyPage("Logging", New ppgWebMailLogging, ppgParameters, Nothing, Nothing))
            End If


            ' Advanced appears only when IIS is reported as installed.
            If WebServerManagement.IsServerTypeInstalled(WebServerManagement.WebServerType.IIS) Then
                propertyPageCollection.Add(New GenericPropertyPage("Advanced", New AdvancedWebMailProperties, ppgParameters, Nothing, Nothing))
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class
