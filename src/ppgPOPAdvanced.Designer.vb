<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgPOPAdvanced
#Region "Windows Form Designer generated code "
    Inherits GenericPropertyPageControl

    'Required by the Control Gallery
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()

        'This call is required by the Control Gallery.
        InitializeComponent()
    End Sub

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Control Gallery
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkAllowConcurrent As System.Windows.Forms.CheckBox
    Friend WithEvents txtWelcome As System.Windows.Forms.TextBox
    Friend WithEvents chkWelcome As System.Windows.Forms.CheckBox
    Friend WithEvents txtPOPTimeout As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Control Gallery
    'It can be modified using the Control Gallery.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAllowConcurrent = New System.Windows.Forms.CheckBox
        Me.txtWelcome = New System.Windows.Forms.TextBox
        Me.chkWelcome = New System.Windows.Forms.CheckBox
        Me.txtPOPTimeout = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkAllowConcurrent
        '
        Me.chkAllowConcurrent.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAllowConcurrent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllowConcurrent.Location = New System.Drawing.Point(16, 104)
        Me.chkAllowConcurrent.Name = "chkAllowConcurrent"
        Me.chkAllowConcurrent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAllowConcurrent.Size = New System.Drawing.Size(217, 17)
        Me.chkAllowConcurrent.TabIndex = 3
        Me.chkAllowConcurrent.Text = "Allow concurrent mailbox access"
        '
        'txtWelcome
        '
        Me.txtWelcome.AcceptsReturn = True
        Me.txtWelcome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWelcome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWelcome.Location = New System.Drawing.Point(32, 40)
        Me.txtWelcome.MaxLength = 0
        Me.txtWelcome.Name = "txtWelcome"
        Me.txtWelcome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWelcome.Size = New System.Drawing.Size(297, 20)
        Me.txtWelcome.TabIndex = 1
        '
        'chkWelcome
        '
        Me.chkWelcome.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWelcome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWelcome.Location = New System.Drawing.Point(16, 16)
        Me.chkWelcome.Name = "chkWelcome"
        Me.chkWelcome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWelcome.Size = New System.Drawing.Size(185, 17)
        Me.chkWelcome.TabIndex = 0
        Me.chkWelcome.Text = "Use alternate welcome message"
        '
        'txtPOPTimeout
        '
        Me.txtPOPTimeout.AcceptsReturn = True
        Me.txtPOPTimeout.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPOPTimeout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPOPTimeout.Location = New System.Drawing.Point(120, 72)
        Me.txtPOPTimeout.MaxLength = 0
        Me.txtPOPTimeout.Name = "txtPOPTimeout"
        Me.txtPOPTimeout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPOPTimeout.Size = New System.Drawing.Size(41, 20)
        Me.txtPOPTimeout.TabIndex = 2
        Me.txtPOPTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(168, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(33, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "secs"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(97, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Inactivity timeout:"
        '
        'ppgPOPAdvanced
        '
        Me.Controls.Add(Me.chkAllowConcurrent)
        Me.Controls.Add(Me.txtWelcome)
        Me.Controls.Add(Me.chkWelcome)
        Me.Controls.Add(Me.txtPOPTimeout)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgPOPAdvanced"
        Me.Size = New System.Drawing.Size(340, 150)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
