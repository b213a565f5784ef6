' Groups the diagnose and services-status nodes under a System node.
Imports System
Imports Microsoft.ManagementConsole

Public Class SystemNode
    Inherits ScopeNodeBase

    Public Sub New()
        Me.DisplayName = "System"
        Try
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("System")
            Me.SelectedImageIndex = Me.ImageIndex

            Me.Children.Add(New DiagnoseNode)
            Me.Children.Add(New ServicesStatusNode)

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class
