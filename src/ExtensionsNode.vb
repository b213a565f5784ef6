' Builds the Extensions scope node, whose child nodes depend on the installed edition and on
' DomainKeys availability, and supplies a single General property page keyed by the host address.
Imports CylaTia.Administration
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration.Console.BrateTecSnapIn

Public Class ExtensionsNode
    Inherits ScopeNodeBase

    Public Sub New()

        DisplayName = "Extensions"

        Try

            ' The icon is looked up by the display name, "Extensions", set just above.
            ImageIndex = GetIconIndex(DisplayName)
            SelectedImageIndex = ImageIndex


            Children.Add(New MessageFilterNode())

            ' Or and And do not short-circuit, so all three checks run. The DomainKeys node is
            ' added for Enterprise or Professional only when DomainKeys is also available.
            If (IsEnterpriseInstalled(HostAddress) Or IsProfessionalInstalled(HostAddress)) And DomainKeysIsAvailable() Then
                Children.Add(New DomainKeysNode())
            End If

            ' Only disable advertising if standard is installed
            If (GetCylaTiaEdition(gHost) <> CylaTiaEdition.Standard) Then
                ' Added for every edition other than Standard.
                Children.Add(New AdvertisingNode)
            End If

            ' Allow server properties
            EnabledStandardVerbs = EnabledStandardVerbs Or StandardVerbs.Properties

        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try

    End Sub


    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Try

            Dim oParams As New Dictionary(Of String, Object)

            oParams.Add("host", HostAddress)
            ' The page receives only the host address in its parameter dictionary.
            propertyPageCollection.Add(New GenericPropertyPage("General", _
                                                                   New ppgGeneral(), _
                                                                   oParams, Nothing, Nothing))

        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try
    End Sub


End Class
