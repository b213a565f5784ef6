Partial Public Class PerformanceViewControl
    Implements Microsoft.ManagementConsole.IFormViewControl

    Private FormView As PerformanceView = Nothing

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Dock = DockStyle.Fill
    End Sub

    '''<inheritdoc/>
    Public Sub Initialize(ByVal view As Microsoft.ManagementConsole.FormView) Implements Microsoft.ManagementConsole.IFormViewControl.Initialize
        Me.FormView = view
    End Sub
End Class
