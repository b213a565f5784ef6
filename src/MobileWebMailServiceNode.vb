' Builds the console node for mobile webmail, which shows site bindings in a double-click list
' view and offers a New Host Header action. PerformAction routes that action's tag to
' NewHostHeader. NewHostHeader wraps a webmail settings page in a new-item dialog and refreshes
' the node when the dialog is accepted. OnAddPropertyPages shows general and options pages that
' share one dictionary of website, type and host.
Imports System
Imports System.Collections.Generic
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration.Web.Servers

Public Class MobileWebMailServiceNode
    Inherits ListViewScopeNode

    Public Sub New()
        '''' Basic configuration
        MyBase.New(True)

        Try

            DisplayName = "Mobile WebMail"
            ImageIndex = BrateTecSnapIn.GetIconIndex("Service")
            SelectedImageIndex = ImageIndex

            ' We are a MMC list view not just a scope node
            Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Refresh Or StandardVerbs.Properties

            'ListView Options
            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("New Host Header...", "Create a new host header", -1, "NewHostHeader"))

            ' Need to allow for extensible views for more than one format.
            Dim lvdFilters As New FormViewDescription
            lvdFilters.DisplayName = "Site Bindings"
            lvdFilters.ViewType = GetType(MobileWebMailBindingsListView)
            lvdFilters.ControlType = GetType(MmcDoubleClickListViewControl)
            ViewDescriptions.Add(lvdFilters)

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Private Sub NewHostHeader(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        Try
            ' Without IIS multiple-site support, the user is shown an error telling them to use
            ' the webmail properties, and no dialog opens.
            If Not CylaTia.Administration.Web.Servers.Site.IISSupportMultipleSites() Then
                MessageBox.Show("Host headers cannot be configured for the CylaTia Webmail site under non-server versions of Microsoft Windows. " & _
                                "Please use the Configure option under the webmail properties to configure the web mail virtual directories for your web site.", "Operating System Restriction", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim frmNewItem As NewItem

            '''' Configure the page for new members
            Dim ppgWebSite As New ppgWebmailSettings

            Dim ppgHost As New Dictionary(Of String, Object)

            ppgHost.Add("website", "")
            ppgHost.Add("host", modRemoteAdmin.gHost)
            ' The type value is derived from the mobile webmail site type through the bindings
            ' list view helper, and the host comes from the global remote-admin host.
            ppgHost.Add("type", WebSiteBindingsListView.GetTypeNameForPpgWebmailSettings(Web.WebApplication.WebSiteType.MobileWebMail))

            Dim NewItemPropertyPageControl1 As NewItemPropertyPageControl = New NewItemPropertyPageControl(ppgWebSite, ppgHost)

            frmNewItem = New NewItem("Create New Host Header", NewItemPropertyPageControl1)
            Try
                frmNewItem.SplashImage = BrateTecSnapIn.LoadResourceImage("Images_NewHostHeaderSplashImage.jpg")

                ' Only an OK result refreshes the node so the new binding appears in the list; any
                ' other result returns with nothing refreshed.
                If (frmNewItem.ShowDialog() = DialogResult.OK) Then
                    Me.OnRefresh(status)

                Else
                    Return

                End If
            Finally
                ' The dialog is disposed in Finally, so it is released after OK, cancel, or an
                ' exception while showing it.
                frmNewItem.Dispose()
            End Try

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        ' Tags other than NewHostHeader are ignored.
        Select Case action.Tag
            Case "NewHostHeader"
                NewHostHeader(status)

        End Select

    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Try
            '''' WebMail
            '''' Create hashtable for new member and property page collection.
            Dim ppgHost As New Dictionary(Of String, Object)
            ppgHost.Add("website", "")
            ppgHost.Add("type", "mobilewebmail")
            ppgHost.Add("host", Me.HostAddress)


            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgWebmailSettings, ppgHost, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Options", New MobileWebmailOptions, ppgHost, Nothing, Nothing))

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

End Class
