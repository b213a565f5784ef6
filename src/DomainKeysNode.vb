' Provides the console node for the DKIM settings. It enables the standard Properties verb, and
' when MMC asks for property pages it supplies a single General page built on ppgDomainKeysSystem,
' passing the host address in a dictionary.
Imports Microsoft.ManagementConsole
Imports CylaTia
Imports Microsoft.VisualBasic
Public Class DomainKeysNode : Inherits ScopeNodeBase

    Public Sub New()
        MyBase.New(True)
        DisplayName = "Domain Keys (DKIM)"
        Try
            ImageIndex = BrateTecSnapIn.GetIconIndex("DomainKeys")
            SelectedImageIndex = ImageIndex
            EnabledStandardVerbs = EnabledStandardVerbs Or StandardVerbs.Properties
        Catch Ex As Exception
            BrateTecSnapIn.ReportSnapInException(Ex, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Errors while building the page are reported, and the collection is left without the page.
    ''' </summary>
    Protected Overloads Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)

        Try
            Dim vSysDicprops As New Dictionary(Of String, Object)
            vSysDicprops.Add("host", HostAddress)

            Dim sProperties As New GenericPropertyPage("General", New ppgDomainKeysSystem, vSysDicprops, Nothing, Nothing)
            propertyPageCollection.Add(sProperties)

        Catch Ex As Exception
            BrateTecSnapIn.ReportSnapInException(Ex, Nothing)
        End Try
    End Sub

End Class
