<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgSpamProtection
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents txtHigh As CylaTia.Administration.Console.RestrictedInputTextBox
        Friend WithEvents txtMedium As CylaTia.Administration.Console.RestrictedInputTextBox
        Friend WithEvents txtLow As CylaTia.Administration.Console.RestrictedInputTextBox
        Friend WithEvents Label7 As System.Windows.Forms.Label
        Friend WithEvents Label6 As System.Windows.Forms.Label
        Friend WithEvents Label5 As System.Windows.Forms.Label
        Friend WithEvents Label4 As System.Windows.Forms.Label
        Friend WithEvents Label3 As System.Windows.Forms.Label
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ppgSpamProtection))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.txtHigh = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.txtMedium = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.txtLow = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ppgSpamProtection
        '
        Me.ToolTip1.Active = True
        Me.ClientSize = New System.Drawing.Size(304, 277)
        Me.Name = "ppgSpamProtection"
        '
        'Frame1
        '
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Size = New System.Drawing.Size(281, 185)
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.TabIndex = 4
        Me.Frame1.Enabled = True
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Visible = True
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.Name = "Frame1"
        '
        'chkEnabled
        '
        Me.chkEnabled.Text = "Enable spam protection"
        Me.chkEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnabled.Size = New System.Drawing.Size(137, 17)
        Me.chkEnabled.Location = New System.Drawing.Point(8, 0)
        Me.chkEnabled.TabIndex = 0
        Me.chkEnabled.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkEnabled.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.chkEnabled.CausesValidation = True
        Me.chkEnabled.Enabled = True
        Me.chkEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnabled.Appearance = System.Windows.Forms.Appearance.Normal
        Me.chkEnabled.TabStop = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.chkEnabled.Visible = True
        Me.chkEnabled.Name = "chkEnabled"
        '
        'txtHigh
        '
        Me.txtHigh.AutoSize = False
        Me.txtHigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHigh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHigh.Size = New System.Drawing.Size(49, 19)
        Me.txtHigh.Location = New System.Drawing.Point(120, 144)
        Me.txtHigh.TabIndex = 3
        Me.txtHigh.AcceptsReturn = True
        Me.txtHigh.CausesValidation = True
        Me.txtHigh.Enabled = True
        Me.txtHigh.HideSelection = True
        Me.txtHigh.ReadOnly = False
        Me.txtHigh.MaxLength = 0
        Me.txtHigh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHigh.MultiLine = False
        Me.txtHigh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHigh.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtHigh.TabStop = True
        Me.txtHigh.Visible = True
        Me.txtHigh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtHigh.Name = "txtHigh"
        '
        'txtMedium
        '
        Me.txtMedium.AutoSize = False
        Me.txtMedium.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMedium.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMedium.Size = New System.Drawing.Size(49, 19)
        Me.txtMedium.Location = New System.Drawing.Point(120, 112)
        Me.txtMedium.TabIndex = 2
        Me.txtMedium.AcceptsReturn = True
        Me.txtMedium.CausesValidation = True
        Me.txtMedium.Enabled = True
        Me.txtMedium.HideSelection = True
        Me.txtMedium.ReadOnly = False
        Me.txtMedium.MaxLength = 0
        Me.txtMedium.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMedium.MultiLine = False
        Me.txtMedium.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMedium.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMedium.TabStop = True
        Me.txtMedium.Visible = True
        Me.txtMedium.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtMedium.Name = "txtMedium"
        '
        'txtLow
        '
        Me.txtLow.AutoSize = False
        Me.txtLow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLow.Size = New System.Drawing.Size(49, 19)
        Me.txtLow.Location = New System.Drawing.Point(120, 80)
        Me.txtLow.TabIndex = 1
        Me.txtLow.AcceptsReturn = True
        Me.txtLow.CausesValidation = True
        Me.txtLow.Enabled = True
        Me.txtLow.HideSelection = True
        Me.txtLow.ReadOnly = False
        Me.txtLow.MaxLength = 0
        Me.txtLow.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLow.MultiLine = False
        Me.txtLow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLow.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLow.TabStop = True
        Me.txtLow.Visible = True
        Me.txtLow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtLow.Name = "txtLow"
        '
        'Label7
        '
        Me.Label7.Text = "(1..100)"
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Size = New System.Drawing.Size(65, 17)
        Me.Label7.Location = New System.Drawing.Point(176, 144)
        Me.Label7.TabIndex = 11
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label7.Enabled = True
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.UseMnemonic = True
        Me.Label7.Visible = True
        Me.Label7.AutoSize = False
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        Me.Label6.Text = "(1..100)"
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Size = New System.Drawing.Size(65, 17)
        Me.Label6.Location = New System.Drawing.Point(176, 112)
        Me.Label6.TabIndex = 10
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label6.Enabled = True
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.UseMnemonic = True
        Me.Label6.Visible = True
        Me.Label6.AutoSize = False
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        Me.Label5.Text = "(1..100)"
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Size = New System.Drawing.Size(65, 17)
        Me.Label5.Location = New System.Drawing.Point(176, 80)
        Me.Label5.TabIndex = 9
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label5.Enabled = True
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.UseMnemonic = True
        Me.Label5.Visible = True
        Me.Label5.AutoSize = False
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label5.Name = "Label5"
        '
        'Label4
        '
        Me.Label4.Text = "High threshold:"
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Size = New System.Drawing.Size(89, 17)
        Me.Label4.Location = New System.Drawing.Point(24, 144)
        Me.Label4.TabIndex = 8
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label4.Enabled = True
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.UseMnemonic = True
        Me.Label4.Visible = True
        Me.Label4.AutoSize = False
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        Me.Label3.Text = "Medium threshold:"
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Size = New System.Drawing.Size(97, 17)
        Me.Label3.Location = New System.Drawing.Point(24, 112)
        Me.Label3.TabIndex = 7
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label3.Enabled = True
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.UseMnemonic = True
        Me.Label3.Visible = True
        Me.Label3.AutoSize = False
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        Me.Label2.Text = "Low threshold:"
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Size = New System.Drawing.Size(105, 17)
        Me.Label2.Location = New System.Drawing.Point(24, 80)
        Me.Label2.TabIndex = 6
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label2.Enabled = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.UseMnemonic = True
        Me.Label2.Visible = True
        Me.Label2.AutoSize = False
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.Text = "Spam protection will score emails that are likely to be spam when they fail one o" & _
            "r more tests. Thresholds determine at what level the emails are marked."
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Size = New System.Drawing.Size(249, 57)
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.TabIndex = 5
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.Enabled = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.UseMnemonic = True
        Me.Label1.Visible = True
        Me.Label1.AutoSize = False
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Name = "Label1"
        '
        'ppgSpamProtection
        '
        Me.Controls.Add(Me.Frame1)
        Me.Frame1.Controls.Add(Me.chkEnabled)
        Me.Frame1.Controls.Add(Me.txtHigh)
        Me.Frame1.Controls.Add(Me.txtMedium)
        Me.Frame1.Controls.Add(Me.txtLow)
        Me.Frame1.Controls.Add(Me.Label7)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
