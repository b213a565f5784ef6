' Builds the "Services and Connectors" scope node, adding one child per service or connector in a
' fixed order. Each child depends on the licensed edition of the current host, the installed
' product version, install checks, a registry setting or the beta flag. Every decision is made
' once, in the constructor, so licence or install changes take effect only when a new node is
' built.
Imports CylaTia.Administration.ApplicationSettings

Public Class ConnectorsNode
    Inherits ScopeNodeBase

    Public Sub New()
        DisplayName = "Services and Connectors"
        Try
            ImageIndex = BrateTecSnapIn.GetIconIndex("Services")
            SelectedImageIndex = ImageIndex

            ' The edition is read once, and the >= tests treat edition values as ordered, so a
            ' higher edition also gets everything a lower one does.
            Dim Edition As CylaTiaEdition = modLicense.GetCylaTiaEdition(gHost)
            Children.Add(New ListServerConnectorNode)

            If Edition >= CylaTiaEdition.Professional Then
                Children.Add(New POPRetrievalConnectorNode)
            End If

            Children.Add(New PostOfficeConnectorNode)

            If Edition >= CylaTiaEdition.Enterprise Then
                Children.Add(New SMSConnectorNode)
            End If

            Children.Add(New SMTPConnectorNode)

            If Edition >= CylaTiaEdition.Professional Then
                Children.Add(New ActiveSyncNode)

                ' CalDAV is only considered inside the Professional branch, and it also needs an
                ' Enterprise or Professional install and product version 3 or later.
                If (IsEnterpriseInstalled(HostAddress) Or IsProfessionalInstalled(HostAddress)) And Administration.GetProductVersion("") >= 3 Then
                    Children.Add(New CalDAVNode)
                End If
            End If

            If Edition >= CylaTiaEdition.Professional AndAlso modLicense.ShowBetaFeatures = 1 Then
                Children.Add(New EWSNode)
            End If

            ' Because of Or, IMAP appears for Professional and above, or for any edition once the
            ' installed version is 8 or more.
            If Edition >= CylaTiaEdition.Professional Or GetInstalledProductVersion() >= 8 Then
                Children.Add(New IMAPServiceNode)
            End If

            If Edition >= CylaTiaEdition.Enterprise Then
                Children.Add(New LDAPServiceNode)
            End If

            ' In VB, And binds tighter than Or, so this reads as Enterprise installed, or else
            ' Professional installed with version 3 or later.
            If IsEnterpriseInstalled(HostAddress) Or IsProfessionalInstalled(HostAddress) And Administration.GetProductVersion("") >= 3 Then
                Children.Add(New ManagementServiceNode)
            End If

            If Administration.GetProductVersion("") >= 11 Then
                Children.Add(New MigrationServiceNode)
            End If

            Children.Add(New POPServiceNode)

            If Edition >= CylaTiaEdition.Professional Then
                Children.Add(New SynchronizationServiceNode)
                Children.Add(New SyncMLNode)
            End If

            ' The value must be exactly 1; it defaults to 0 when absent.
            If CylaTiaRegistry.GetValue("Services\WEBMAIL\Options", "Mailbox Search Enabled", 0) = 1 Then
                Children.Add(New MailboxSearchIndexingServiceNode)
            End If

            If WebAdminIsInstalled() And (Edition >= CylaTiaEdition.Professional Or GetInstalledProductVersion() >= 9) Then
                Children.Add(New WebAdminServiceNode)
            End If

            If WebMailIsInstalled() Then
                Children.Add(New WebMailServiceNode)

                ' Mobile webmail needs webmail installed, an Enterprise install, a version
                ' strictly above 3 and IIS support for multiple sites.
                If (IsEnterpriseInstalled(HostAddress) And Administration.GetProductVersion("") > 3) And CylaTia.Administration.Web.Servers.Site.IISSupportMultipleSites Then
                    Children.Add(New MobileWebMailServiceNode)
                End If
            End If

            ' The version must be strictly greater than 9.
            If (Edition >= CylaTiaEdition.Professional) And GetInstalledProductVersion > 9 Then
                Children.Add(New XMPPServiceNode)
            End If

            Children.Add(New MTANode)

        Catch ex As Exception
            ' An exception stops the list at that point; children added before it remain.
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try
    End Sub

End Class
