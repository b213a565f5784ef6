<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCriteriaSPFMatch
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Text = "SPF result matches:"
        '
        'lblDescription
        '
        Me.lblDescription.Text = "SPF result matches"
        '
        'frmCriteriaSPFMatch
        '
        Me.Name = "frmCriteriaSPFMatch"
        Me.Text = "SPF Result matches"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
