' Defines the LDAP service node, which adds no child nodes and offers a single General property
' page.
Imports Microsoft.ManagementConsole

Public Class LDAPServiceNode
    Inherits ServiceNode
    Public Sub New()
        MyBase.New("LDAP Service", "MELDAPS", True)
        Try
            DisplayName = "LDAP"
            ImageIndex = BrateTecSnapIn.GetIconIndex("Service")
            SelectedImageIndex = [ImageIndex]

            ' Adding the Properties verb is what makes the console request pages through
            ' OnAddPropertyPages below.
            Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Properties
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Try
            Dim parameters As New Dictionary(Of String, Object)
            ' Only the host is passed, with no registry path or display name as the other service
            ' nodes supply.
            parameters.Add("host", HostAddress)

            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgLDAPGeneral, parameters, Nothing, Nothing))
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
End Class
