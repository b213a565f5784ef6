<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgMailboxSpam
    Inherits GenericPropertyPageControl

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Friend WithEvents chkJunkReport As System.Windows.Forms.CheckBox
    Friend WithEvents chkGreylisting As System.Windows.Forms.CheckBox
    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkJunkReport = New System.Windows.Forms.CheckBox
        Me.chkGreylisting = New System.Windows.Forms.CheckBox
        Me.chkWhitelistOutbound = New System.Windows.Forms.CheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkJunkReport
        '
        Me.chkJunkReport.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkJunkReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkJunkReport.Location = New System.Drawing.Point(16, 48)
        Me.chkJunkReport.Name = "chkJunkReport"
        Me.chkJunkReport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkJunkReport.Size = New System.Drawing.Size(209, 17)
        Me.chkJunkReport.TabIndex = 1
        Me.chkJunkReport.Text = "Deliver Junk E-mail report"
        '
        'chkGreylisting
        '
        Me.chkGreylisting.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGreylisting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGreylisting.Location = New System.Drawing.Point(16, 24)
        Me.chkGreylisting.Name = "chkGreylisting"
        Me.chkGreylisting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGreylisting.Size = New System.Drawing.Size(217, 17)
        Me.chkGreylisting.TabIndex = 0
        Me.chkGreylisting.Text = "Enable greylisting"
        '
        'chkWhitelistOutbound
        '
        Me.chkWhitelistOutbound.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWhitelistOutbound.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWhitelistOutbound.Location = New System.Drawing.Point(16, 71)
        Me.chkWhitelistOutbound.Name = "chkWhitelistOutbound"
        Me.chkWhitelistOutbound.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWhitelistOutbound.Size = New System.Drawing.Size(217, 17)
        Me.chkWhitelistOutbound.TabIndex = 2
        Me.chkWhitelistOutbound.Text = "Whitelist outbound recipients"
        '
        'ppgMailboxSpam
        '
        Me.Controls.Add(Me.chkWhitelistOutbound)
        Me.Controls.Add(Me.chkJunkReport)
        Me.Controls.Add(Me.chkGreylisting)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgMailboxSpam"
        Me.Size = New System.Drawing.Size(250, 270)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkWhitelistOutbound As System.Windows.Forms.CheckBox
End Class
