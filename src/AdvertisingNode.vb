' Defines the Advertising scope node. Its Properties verb opens a single General page, which is
' given a dictionary holding only the host address. Errors in the constructor or in page setup are
' reported through ReportSnapInException rather than thrown.
Imports Microsoft.ManagementConsole

Public Class AdvertisingNode
    Inherits ScopeNodeBase

    Public Sub New()
        MyBase.New(True)

        Try
            Me.DisplayName = "Advertising"

            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("Advertising")
            Me.SelectedImageIndex = Me.ImageIndex

            ' Or keeps any verbs the base class already enabled while adding Properties.
            Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Properties

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Try
            Dim props As New Dictionary(Of String, Object)
            props.Add("host", HostAddress)
            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgAdvertising, props, Nothing, Nothing))

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
End Class
