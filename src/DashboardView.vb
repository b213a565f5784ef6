' Declares an MMC form view whose constructor adds nothing beyond the base.
Imports System.Windows.Forms
Imports Microsoft.ManagementConsole

Public Class DashboardView
        Inherits FormView

        Sub New()

        End Sub
    End Class
