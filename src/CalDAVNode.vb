' Scope node labelled CalDAV/CardDAV that enables the Properties verb and shows one "General"
' property page backed by ppgCalDAV.
Imports System.Windows.Forms
Imports Microsoft.ManagementConsole

Public Class CalDAVNode
    Inherits ScopeNodeBase

    Public Sub New()
        MyBase.New(True)
        Try
            DisplayName = "CalDAV/CardDAV"
            ImageIndex = BrateTecSnapIn.GetIconIndex("Service")
            SelectedImageIndex = ImageIndex
            ' Or keeps whatever verbs the base constructor already enabled.
            EnabledStandardVerbs = EnabledStandardVerbs Or StandardVerbs.Properties
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try
    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Dim Params As New Dictionary(Of String, Object)

        Try
            ' The page receives the host address and the protocol name "CalDAV"; if building it
            ' throws, the error is reported and no page is added.
            Params.Add("host", HostAddress)
            Params.Add("Protocol", "CalDAV")

            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgCalDAV, Params, Nothing, Nothing))
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try
    End Sub
End Class
