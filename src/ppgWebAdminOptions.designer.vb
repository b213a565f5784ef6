<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgWebAdminOptions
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
	Friend WithEvents chkDirectoryEntries As System.Windows.Forms.CheckBox
	Friend WithEvents chkBranding As System.Windows.Forms.CheckBox
	Friend WithEvents chkDomains As System.Windows.Forms.CheckBox
	Friend WithEvents chkLists As System.Windows.Forms.CheckBox
	Friend WithEvents txtMaxListCount As CylaTia.Administration.Console.RestrictedInputTextBox
	Friend WithEvents txtMaxListMemberCount As CylaTia.Administration.Console.RestrictedInputTextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
	Friend WithEvents txtMaxMailboxes As CylaTia.Administration.Console.RestrictedInputTextBox
	Friend WithEvents optUnlimitedMailboxSize As System.Windows.Forms.RadioButton
	Friend WithEvents optMaxMailboxKb As System.Windows.Forms.RadioButton
	Friend WithEvents txtMaxMailboxSize As CylaTia.Administration.Console.RestrictedInputTextBox
	Friend WithEvents chkSelectMailboxSize As System.Windows.Forms.CheckBox
	Friend WithEvents chkMailboxes As System.Windows.Forms.CheckBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
	Friend WithEvents chkEnableAdmin As System.Windows.Forms.CheckBox
	Friend WithEvents frAdmin As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.frAdmin = New System.Windows.Forms.GroupBox
		Me.chkDirectoryEntries = New System.Windows.Forms.CheckBox
		Me.chkBranding = New System.Windows.Forms.CheckBox
		Me.chkDomains = New System.Windows.Forms.CheckBox
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.chkLists = New System.Windows.Forms.CheckBox
		Me.txtMaxListCount = New CylaTia.Administration.Console.RestrictedInputTextBox
		Me.txtMaxListMemberCount = New CylaTia.Administration.Console.RestrictedInputTextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.txtMaxMailboxes = New CylaTia.Administration.Console.RestrictedInputTextBox
		Me.optUnlimitedMailboxSize = New System.Windows.Forms.RadioButton
		Me.optMaxMailboxKb = New System.Windows.Forms.RadioButton
		Me.txtMaxMailboxSize = New CylaTia.Administration.Console.RestrictedInputTextBox
		Me.chkSelectMailboxSize = New System.Windows.Forms.CheckBox
		Me.chkMailboxes = New System.Windows.Forms.CheckBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.chkEnableAdmin = New System.Windows.Forms.CheckBox
		Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
		Me.chkFooters = New System.Windows.Forms.CheckBox
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frAdmin.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.FlowLayoutPanel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'frAdmin
		'
		Me.frAdmin.AutoSize = True
		Me.frAdmin.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.frAdmin.BackColor = System.Drawing.SystemColors.Control
		Me.frAdmin.Controls.Add(Me.FlowLayoutPanel1)
		Me.frAdmin.Controls.Add(Me.Frame2)
		Me.frAdmin.Controls.Add(Me.Frame1)
		Me.frAdmin.Controls.Add(Me.chkEnableAdmin)
		Me.frAdmin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frAdmin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frAdmin.Location = New System.Drawing.Point(8, 8)
		Me.frAdmin.Name = "frAdmin"
		Me.frAdmin.Padding = New System.Windows.Forms.Padding(0)
		Me.frAdmin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frAdmin.Size = New System.Drawing.Size(313, 374)
		Me.frAdmin.TabIndex = 12
		Me.frAdmin.TabStop = False
		'
		'chkDirectoryEntries
		'
		Me.chkDirectoryEntries.AutoSize = True
		Me.chkDirectoryEntries.BackColor = System.Drawing.SystemColors.Control
		Me.chkDirectoryEntries.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDirectoryEntries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDirectoryEntries.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDirectoryEntries.Location = New System.Drawing.Point(3, 49)
		Me.chkDirectoryEntries.Name = "chkDirectoryEntries"
		Me.chkDirectoryEntries.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDirectoryEntries.Size = New System.Drawing.Size(225, 17)
		Me.chkDirectoryEntries.TabIndex = 19
		Me.chkDirectoryEntries.Text = "Can add, edit and remove directory entries"
		Me.chkDirectoryEntries.UseVisualStyleBackColor = False
		'
		'chkBranding
		'
		Me.chkBranding.AutoSize = True
		Me.chkBranding.BackColor = System.Drawing.SystemColors.Control
		Me.chkBranding.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBranding.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBranding.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkBranding.Location = New System.Drawing.Point(3, 26)
		Me.chkBranding.Name = "chkBranding"
		Me.chkBranding.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBranding.Size = New System.Drawing.Size(230, 17)
		Me.chkBranding.TabIndex = 11
		Me.chkBranding.Text = "Can brand web mail and web administration"
		Me.chkBranding.UseVisualStyleBackColor = False
		'
		'chkDomains
		'
		Me.chkDomains.AutoSize = True
		Me.chkDomains.BackColor = System.Drawing.SystemColors.Control
		Me.chkDomains.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDomains.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDomains.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDomains.Location = New System.Drawing.Point(3, 3)
		Me.chkDomains.Name = "chkDomains"
		Me.chkDomains.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDomains.Size = New System.Drawing.Size(190, 17)
		Me.chkDomains.TabIndex = 10
		Me.chkDomains.Text = "Can add, edit and remove domains"
		Me.chkDomains.UseVisualStyleBackColor = False
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.chkLists)
		Me.Frame2.Controls.Add(Me.txtMaxListCount)
		Me.Frame2.Controls.Add(Me.txtMaxListMemberCount)
		Me.Frame2.Controls.Add(Me.Label2)
		Me.Frame2.Controls.Add(Me.Label3)
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(16, 176)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(294, 81)
		Me.Frame2.TabIndex = 16
		Me.Frame2.TabStop = False
		'
		'chkLists
		'
		Me.chkLists.BackColor = System.Drawing.SystemColors.Control
		Me.chkLists.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLists.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkLists.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkLists.Location = New System.Drawing.Point(8, 0)
		Me.chkLists.Name = "chkLists"
		Me.chkLists.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLists.Size = New System.Drawing.Size(148, 17)
		Me.chkLists.TabIndex = 7
		Me.chkLists.Text = "Can create and edit lists"
		Me.chkLists.UseVisualStyleBackColor = False
		'
		'txtMaxListCount
		'
		Me.txtMaxListCount.AcceptsReturn = True
		Me.txtMaxListCount.BackColor = System.Drawing.SystemColors.Window
		Me.txtMaxListCount.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMaxListCount.ErrorProvider = Nothing
		Me.txtMaxListCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMaxListCount.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMaxListCount.Location = New System.Drawing.Point(224, 24)
		Me.txtMaxListCount.MaximumValue = Nothing
		Me.txtMaxListCount.MaxLength = 10
		Me.txtMaxListCount.MinimumValue = Nothing
		Me.txtMaxListCount.Name = "txtMaxListCount"
		Me.txtMaxListCount.RestrictionFunction = Nothing
		Me.txtMaxListCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMaxListCount.Size = New System.Drawing.Size(49, 20)
		Me.txtMaxListCount.TabIndex = 8
		Me.txtMaxListCount.Text = "10"
		Me.txtMaxListCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtMaxListMemberCount
		'
		Me.txtMaxListMemberCount.AcceptsReturn = True
		Me.txtMaxListMemberCount.BackColor = System.Drawing.SystemColors.Window
		Me.txtMaxListMemberCount.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMaxListMemberCount.ErrorProvider = Nothing
		Me.txtMaxListMemberCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMaxListMemberCount.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMaxListMemberCount.Location = New System.Drawing.Point(224, 48)
		Me.txtMaxListMemberCount.MaximumValue = Nothing
		Me.txtMaxListMemberCount.MaxLength = 10
		Me.txtMaxListMemberCount.MinimumValue = Nothing
		Me.txtMaxListMemberCount.Name = "txtMaxListMemberCount"
		Me.txtMaxListMemberCount.RestrictionFunction = Nothing
		Me.txtMaxListMemberCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMaxListMemberCount.Size = New System.Drawing.Size(49, 20)
		Me.txtMaxListMemberCount.TabIndex = 9
		Me.txtMaxListMemberCount.Text = "100"
		Me.txtMaxListMemberCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(18, 27)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(138, 17)
		Me.Label2.TabIndex = 18
		Me.Label2.Text = "Maximum number of lists:"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(18, 50)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(214, 17)
		Me.Label3.TabIndex = 17
		Me.Label3.Text = "Maximum number of addresses in each list:"
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.txtMaxMailboxes)
		Me.Frame1.Controls.Add(Me.optUnlimitedMailboxSize)
		Me.Frame1.Controls.Add(Me.optMaxMailboxKb)
		Me.Frame1.Controls.Add(Me.txtMaxMailboxSize)
		Me.Frame1.Controls.Add(Me.chkSelectMailboxSize)
		Me.Frame1.Controls.Add(Me.chkMailboxes)
		Me.Frame1.Controls.Add(Me.Label6)
		Me.Frame1.Controls.Add(Me.Label7)
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(16, 24)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(294, 145)
		Me.Frame1.TabIndex = 13
		Me.Frame1.TabStop = False
		'
		'txtMaxMailboxes
		'
		Me.txtMaxMailboxes.AcceptsReturn = True
		Me.txtMaxMailboxes.BackColor = System.Drawing.SystemColors.Window
		Me.txtMaxMailboxes.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMaxMailboxes.ErrorProvider = Nothing
		Me.txtMaxMailboxes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMaxMailboxes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMaxMailboxes.Location = New System.Drawing.Point(178, 24)
		Me.txtMaxMailboxes.MaximumValue = Nothing
		Me.txtMaxMailboxes.MaxLength = 10
		Me.txtMaxMailboxes.MinimumValue = Nothing
		Me.txtMaxMailboxes.Name = "txtMaxMailboxes"
		Me.txtMaxMailboxes.RestrictionFunction = Nothing
		Me.txtMaxMailboxes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMaxMailboxes.Size = New System.Drawing.Size(45, 20)
		Me.txtMaxMailboxes.TabIndex = 2
		Me.txtMaxMailboxes.Text = "10"
		Me.txtMaxMailboxes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'optUnlimitedMailboxSize
		'
		Me.optUnlimitedMailboxSize.BackColor = System.Drawing.SystemColors.Control
		Me.optUnlimitedMailboxSize.Checked = True
		Me.optUnlimitedMailboxSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.optUnlimitedMailboxSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optUnlimitedMailboxSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optUnlimitedMailboxSize.Location = New System.Drawing.Point(60, 69)
		Me.optUnlimitedMailboxSize.Name = "optUnlimitedMailboxSize"
		Me.optUnlimitedMailboxSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optUnlimitedMailboxSize.Size = New System.Drawing.Size(120, 17)
		Me.optUnlimitedMailboxSize.TabIndex = 3
		Me.optUnlimitedMailboxSize.TabStop = True
		Me.optUnlimitedMailboxSize.Text = "Unlimited"
		Me.optUnlimitedMailboxSize.UseVisualStyleBackColor = False
		'
		'optMaxMailboxKb
		'
		Me.optMaxMailboxKb.BackColor = System.Drawing.SystemColors.Control
		Me.optMaxMailboxKb.Cursor = System.Windows.Forms.Cursors.Default
		Me.optMaxMailboxKb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optMaxMailboxKb.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optMaxMailboxKb.Location = New System.Drawing.Point(60, 89)
		Me.optMaxMailboxKb.Name = "optMaxMailboxKb"
		Me.optMaxMailboxKb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optMaxMailboxKb.Size = New System.Drawing.Size(112, 17)
		Me.optMaxMailboxKb.TabIndex = 4
		Me.optMaxMailboxKb.TabStop = True
		Me.optMaxMailboxKb.Text = "Kilobytes"
		Me.optMaxMailboxKb.UseVisualStyleBackColor = False
		'
		'txtMaxMailboxSize
		'
		Me.txtMaxMailboxSize.AcceptsReturn = True
		Me.txtMaxMailboxSize.BackColor = System.Drawing.SystemColors.Window
		Me.txtMaxMailboxSize.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMaxMailboxSize.ErrorProvider = Nothing
		Me.txtMaxMailboxSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMaxMailboxSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMaxMailboxSize.Location = New System.Drawing.Point(178, 87)
		Me.txtMaxMailboxSize.MaximumValue = Nothing
		Me.txtMaxMailboxSize.MaxLength = 0
		Me.txtMaxMailboxSize.MinimumValue = Nothing
		Me.txtMaxMailboxSize.Name = "txtMaxMailboxSize"
		Me.txtMaxMailboxSize.RestrictionFunction = Nothing
		Me.txtMaxMailboxSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMaxMailboxSize.Size = New System.Drawing.Size(65, 20)
		Me.txtMaxMailboxSize.TabIndex = 5
		Me.txtMaxMailboxSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'chkSelectMailboxSize
		'
		Me.chkSelectMailboxSize.BackColor = System.Drawing.SystemColors.Control
		Me.chkSelectMailboxSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSelectMailboxSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSelectMailboxSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSelectMailboxSize.Location = New System.Drawing.Point(9, 112)
		Me.chkSelectMailboxSize.Name = "chkSelectMailboxSize"
		Me.chkSelectMailboxSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSelectMailboxSize.Size = New System.Drawing.Size(252, 17)
		Me.chkSelectMailboxSize.TabIndex = 6
		Me.chkSelectMailboxSize.Text = "Can select mailbox size (up to the Default value)"
		Me.chkSelectMailboxSize.UseVisualStyleBackColor = False
		'
		'chkMailboxes
		'
		Me.chkMailboxes.BackColor = System.Drawing.SystemColors.Control
		Me.chkMailboxes.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMailboxes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMailboxes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMailboxes.Location = New System.Drawing.Point(8, 0)
		Me.chkMailboxes.Name = "chkMailboxes"
		Me.chkMailboxes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMailboxes.Size = New System.Drawing.Size(185, 17)
		Me.chkMailboxes.TabIndex = 1
		Me.chkMailboxes.Text = "Can create and edit mailboxes"
		Me.chkMailboxes.UseVisualStyleBackColor = False
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(26, 25)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(167, 17)
		Me.Label6.TabIndex = 15
		Me.Label6.Text = "Maximum number of mailboxes:"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(26, 49)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(206, 17)
		Me.Label7.TabIndex = 14
		Me.Label7.Text = "Maximum (and default) mailbox size:"
		'
		'chkEnableAdmin
		'
		Me.chkEnableAdmin.BackColor = System.Drawing.SystemColors.Control
		Me.chkEnableAdmin.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkEnableAdmin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkEnableAdmin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkEnableAdmin.Location = New System.Drawing.Point(8, 0)
		Me.chkEnableAdmin.Name = "chkEnableAdmin"
		Me.chkEnableAdmin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkEnableAdmin.Size = New System.Drawing.Size(219, 17)
		Me.chkEnableAdmin.TabIndex = 0
		Me.chkEnableAdmin.Text = "Enable web administration for post office"
		Me.chkEnableAdmin.UseVisualStyleBackColor = False
		'
		'FlowLayoutPanel1
		'
		Me.FlowLayoutPanel1.AutoSize = True
		Me.FlowLayoutPanel1.Controls.Add(Me.chkDomains)
		Me.FlowLayoutPanel1.Controls.Add(Me.chkBranding)
		Me.FlowLayoutPanel1.Controls.Add(Me.chkDirectoryEntries)
		Me.FlowLayoutPanel1.Controls.Add(Me.chkFooters)
		Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
		Me.FlowLayoutPanel1.Location = New System.Drawing.Point(16, 263)
		Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
		Me.FlowLayoutPanel1.Size = New System.Drawing.Size(294, 95)
		Me.FlowLayoutPanel1.TabIndex = 20
		'
		'chkFooters
		'
		Me.chkFooters.AutoSize = True
		Me.chkFooters.Location = New System.Drawing.Point(3, 72)
		Me.chkFooters.Name = "chkFooters"
		Me.chkFooters.Size = New System.Drawing.Size(174, 17)
		Me.chkFooters.TabIndex = 20
		Me.chkFooters.Text = "Can configure post office footer"
		Me.chkFooters.UseVisualStyleBackColor = True
		'
		'ppgWebAdminOptions
		'
		Me.Controls.Add(Me.frAdmin)
		Me.Name = "ppgWebAdminOptions"
		Me.Size = New System.Drawing.Size(333, 399)
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frAdmin.ResumeLayout(False)
		Me.frAdmin.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.FlowLayoutPanel1.ResumeLayout(False)
		Me.FlowLayoutPanel1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents chkFooters As System.Windows.Forms.CheckBox
#End Region
End Class
