' Defines a scope node for Exchange Web Services whose Properties verb opens a sheet with a
' General page and a License page, both configured from the host address and the protocol name
' "EWS".
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration.Console.BrateTecSnapIn

Public Class EWSNode
    Inherits ScopeNodeBase

    Public Sub New()
        MyBase.New(True)

        ' Setup errors are reported instead of thrown, so a failure here can leave the node
        ' without its icon or its Properties verb.
        Try

            DisplayName = "Exchange Web Services"
            ImageIndex = GetIconIndex("Service")
            SelectedImageIndex = ImageIndex

            EnabledStandardVerbs = EnabledStandardVerbs Or _
                                   StandardVerbs.Properties

        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Dim oParams As New Dictionary(Of String, Object)
        Try

            ' The same dictionary instance is given to both pages.
            oParams.Add("host", HostAddress)
            oParams.Add("Protocol", "EWS")
            propertyPageCollection.Add(New GenericPropertyPage("General", _
                                                                   New EWSGeneral(), _
                                                                   oParams, Nothing, Nothing))

            propertyPageCollection.Add(New GenericPropertyPage("License", _
                                                                   New EWSLicense(), _
                                                                   oParams, Nothing, Nothing))

        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try
    End Sub
End Class
