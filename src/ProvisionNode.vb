' Shows provisioning as a scope node whose content depends on the edition reported for the global
' host. Standard gets a single HTML upgrade view, with the product version and edition placed in
' its query string. Other editions get the provisionable-services list and the Properties verb,
' and opening properties adds one page per service's provisioner.
Imports System.Windows.Forms
Imports Microsoft.ManagementConsole

Imports CylaTia.Administration
Imports CylaTia.Provision

Public Class ProvisionNode
    Inherits ScopeNodeBase

    Public Sub New()
        MyBase.New(True)
        DisplayName = "Provision"

        Try
            ImageIndex = GetIconIndex("Provisioning")
            SelectedImageIndex = ImageIndex

            If GetCylaTiaEdition(gHost) = CylaTiaEdition.Standard Then
                ' Existing descriptions are cleared so the upgrade page is the only view.
                ViewDescriptions.Clear()

                Dim descr As HtmlViewDescription
                descr = New HtmlViewDescription(New Uri(String.Format("http://www.cylatia.com/upgrade_standard.asp?page=provision&v={0}&e={1}", GetProductVersion, modLicense.GetCylaTiaEdition(gHost))))
                descr.DisplayName = "Upgrade"
                descr.ViewType = GetType(HtmlView)
                ViewDescriptions.Add(descr)
            Else
                ' Enabling Properties here is what lets the node reach OnAddPropertyPages.
                Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or EnabledStandardVerbs.Properties

                Dim descr2 As New FormViewDescription
                descr2.DisplayName = "Provisionable Services"
                descr2.ViewType = GetType(ProvisionServiceListView)
                descr2.ControlType = GetType(MmcDoubleClickListViewControl)
                ViewDescriptions.Add(descr2)
            End If
        Catch ex As Exception

            ReportSnapInException(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Each page is titled by the provisioner's short name and gets a dictionary holding the
    ''' provisioner under the key Provisioner. If a failure happens part way, the pages already
    ''' added stay, and the error is reported.
    ''' </summary>
    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Try
            Dim strParentPath As String = ""

            Dim Services As New ProvisionableServices
            Call Services.Load(1, Nothing, strParentPath, False)

            For Each Service As ProvisionableService In Services.Services
                Dim properties As New Dictionary(Of String, Object)
                properties.Add("Provisioner", Service.Provisioner)
                Dim page As New GenericPropertyPage(Service.Provisioner.ShortName, New ppgProvisionService, properties)
                propertyPageCollection.Add(page)
            Next
        Catch ex As Exception

            ReportSnapInException(ex)

        End Try
    End Sub

End Class
