' Builds the Performance console node, which shows a single form view rendered by the performance
' view control and adds no children or actions.
Imports System
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration

Public Class PerformanceNode
    Inherits ScopeNodeBase

    Public Sub New()
        '''' Basic configuration
        Me.DisplayName = "Performance"

        Try

            ImageIndex = BrateTecSnapIn.GetIconIndex("Performance")
            SelectedImageIndex = ImageIndex

            Dim lvdRules As New FormViewDescription
            lvdRules.DisplayName = "Performance Monitoring"
            lvdRules.ViewType = GetType(PerformanceView)
            lvdRules.ControlType = GetType(PerformanceViewControl)
            ViewDescriptions.Add(lvdRules)


        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

End Class
