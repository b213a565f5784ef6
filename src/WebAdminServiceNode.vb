' Scope node for the web admin service, offering a site-bindings list view, two actions and
' property pages. PerformAction routes an action by its tag either to the host-header wizard or to
' the site-selection form, and only an accepted wizard triggers OnRefresh. Every property page
' shares one dictionary holding the host, and that host's edition decides whether a second page
' appears. Exceptions are reported through BrateTecSnapIn rather than propagated.
Imports CylaTia.Administration.Web.Servers

Public Class WebAdminServiceNode
    Inherits ListViewScopeNode

    Public Sub New()
        MyBase.New(True)

        DisplayName = "WebAdmin"

        ' Any exception below is reported and swallowed, so construction still completes with
        ' whatever icon, verbs, actions and views were set before the failure.
        Try
            ImageIndex = BrateTecSnapIn.GetIconIndex("Service")
            SelectedImageIndex = ImageIndex
            ' Refresh and Properties are OR-ed into the verbs the base constructor already enabled
            ' rather than replacing them; the Properties verb is what lets MMC build the sheet in
            ' OnAddPropertyPages.
            EnabledStandardVerbs = EnabledStandardVerbs Or Microsoft.ManagementConsole.StandardVerbs.Refresh Or Microsoft.ManagementConsole.StandardVerbs.Properties

            ' The last argument is the tag PerformAction matches on, so it must stay in step with
            ' the Case strings there.
            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("New Host Header...", "Create a new host header", -1, "NewHostHeader"))

            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Configure Sites...", "Configure webadmin for your existing websites", -1, "ConfigureSites"))

            'Bindings View
            Dim BindingsFormView = New Microsoft.ManagementConsole.FormViewDescription()
            BindingsFormView.DisplayName = "Site Bindings"
            BindingsFormView.ViewType = GetType(WebAdminBindingsListView)
            BindingsFormView.ControlType = GetType(MmcDoubleClickListViewControl)
            ViewDescriptions.Add(BindingsFormView)

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Returns early with an error box when Site.IISSupportMultipleSites reports False; otherwise
    ''' it runs the wizard preset with an empty website, gHost and the WebAdmin site type.
    ''' </summary>
    Private Sub NewHostHeader(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        Try
            If Site.IISSupportMultipleSites() = False Then
                MessageBox.Show("Host headers cannot be configured for the CylaTia Webadmin site under non-server versions of Microsoft Windows. Please use the Configure option under the webadmin properties to configure the webadmin virtual directories for your web site.", "Operating System Restriction", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            Dim propertyPageControl As New ppgWebmailSettings
            Dim ppgParameters As New Dictionary(Of String, Object)
            ppgParameters.Add("website", "")
            ppgParameters.Add("host", gHost)
            ppgParameters.Add("type", WebSiteBindingsListView.GetTypeNameForPpgWebmailSettings(Web.WebApplication.WebSiteType.WebAdmin))
            Dim ppgNewItemPropertyPageControl As New NewItemPropertyPageControl(propertyPageControl, ppgParameters)
            Dim o As New NewItem("Create New Host Header", ppgNewItemPropertyPageControl)
            o.SplashImage = BrateTecSnapIn.LoadResourceImage("Images_NewHostHeaderSplashImage.jpg")
            Dim Result = o.ShowDialog()
            ' Result is a plain enum value, so testing it after the dialog is disposed is fine.
            o.Dispose()
            If Result = DialogResult.OK Then
                OnRefresh(status)
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Tags other than the two registered in the constructor fall through the Select and do
    ''' nothing.
    ''' </summary>
    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        Select Case action.Tag
            Case "NewHostHeader"
                NewHostHeader(status)
            Case "ConfigureSites"
                ' Shown modally and then disposed; its result is ignored and no refresh follows.
                Dim frmConfigWebAdminSites As New frmSiteSelection
                frmConfigWebAdminSites.ShowDialog()
                frmConfigWebAdminSites.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' General is added first, and Features only when the edition of HostAddress is above 100, so
    ''' an edition of exactly 100 gets General alone. Both pages receive the same dictionary
    ''' instance.
    ''' </summary>
    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Dim ppgParameters As New Dictionary(Of String, Object)
        Try
            ppgParameters.Add("host", HostAddress)
            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgWebAdminAdvanced, ppgParameters, Nothing, Nothing))

            Dim Edition As CylaTiaEdition = GetCylaTiaEdition(HostAddress)
            If Edition > 100 Then
                propertyPageCollection.Add(New GenericPropertyPage("Features", New ppgWebAdminFeatures, ppgParameters, Nothing, Nothing))
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class
