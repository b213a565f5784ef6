' Adds a Track Message node whose only view is a form pairing TrackMessageView with its own
' control.
Imports Microsoft.ManagementConsole

Public Class TrackMessageNode
    Inherits ScopeNodeBase

    Public Sub New()
        MyBase.New(True)
        Try
            Me.DisplayName = "Track Message"
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("TrackMessage")
            Me.SelectedImageIndex = Me.ImageIndex

            ' Clearing first ensures the tracking form is the node's only view.
            Me.ViewDescriptions.Clear()
            Dim oView As New FormViewDescription
            oView.DisplayName = "Track Message"
            oView.ViewType = GetType(TrackMessageView)
            oView.ControlType = GetType(TrackMessageViewControl)
            Me.ViewDescriptions.Add(oView)

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class
