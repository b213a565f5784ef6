<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgSmartHost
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
    Friend WithEvents chkProcessingMode As System.Windows.Forms.CheckBox
    Friend WithEvents txtPassword As RestrictedInputTextBox
    Friend WithEvents txtAccountName As RestrictedInputTextBox
    Friend WithEvents chkSMTPAuth As System.Windows.Forms.CheckBox
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents txtHost As RestrictedInputTextBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblAccountName As System.Windows.Forms.Label
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents lblIP As System.Windows.Forms.Label
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.chkProcessingMode = New System.Windows.Forms.CheckBox
        Me.txtPassword = New RestrictedInputTextBox
        Me.txtAccountName = New RestrictedInputTextBox
        Me.chkSMTPAuth = New System.Windows.Forms.CheckBox
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.txtHost = New RestrictedInputTextBox
        Me.chkEnabled = New System.Windows.Forms.CheckBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.lblAccountName = New System.Windows.Forms.Label
        Me.lblPort = New System.Windows.Forms.Label
        Me.lblIP = New System.Windows.Forms.Label
        Me.lblHelp = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.chkProcessingMode)
        Me.Frame1.Controls.Add(Me.txtPassword)
        Me.Frame1.Controls.Add(Me.txtAccountName)
        Me.Frame1.Controls.Add(Me.chkSMTPAuth)
        Me.Frame1.Controls.Add(Me.txtPort)
        Me.Frame1.Controls.Add(Me.txtHost)
        Me.Frame1.Controls.Add(Me.chkEnabled)
        Me.Frame1.Controls.Add(Me.lblPassword)
        Me.Frame1.Controls.Add(Me.lblAccountName)
        Me.Frame1.Controls.Add(Me.lblPort)
        Me.Frame1.Controls.Add(Me.lblIP)
        Me.Frame1.Controls.Add(Me.lblHelp)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 16)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(337, 249)
        Me.Frame1.TabIndex = 7
        Me.Frame1.TabStop = False
        '
        'chkProcessingMode
        '
        Me.chkProcessingMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkProcessingMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkProcessingMode.Location = New System.Drawing.Point(16, 216)
        Me.chkProcessingMode.Name = "chkProcessingMode"
        Me.chkProcessingMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkProcessingMode.Size = New System.Drawing.Size(289, 17)
        Me.chkProcessingMode.TabIndex = 6
        Me.chkProcessingMode.Text = "Domain smart hosting takes priority"
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.ErrorProvider = Nothing
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassword.Location = New System.Drawing.Point(136, 184)
        Me.txtPassword.MaximumValue = Nothing
        Me.txtPassword.MaxLength = 0
        Me.txtPassword.MinimumValue = Nothing
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.RestrictionFunction = Nothing
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(129, 19)
        Me.txtPassword.TabIndex = 5
        '
        'txtAccountName
        '
        Me.txtAccountName.AcceptsReturn = True
        Me.txtAccountName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAccountName.ErrorProvider = Nothing
        Me.txtAccountName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountName.Location = New System.Drawing.Point(136, 160)
        Me.txtAccountName.MaximumValue = Nothing
        Me.txtAccountName.MaxLength = 0
        Me.txtAccountName.MinimumValue = Nothing
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.RestrictionFunction = Nothing
        Me.txtAccountName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAccountName.Size = New System.Drawing.Size(129, 19)
        Me.txtAccountName.TabIndex = 4
        '
        'chkSMTPAuth
        '
        Me.chkSMTPAuth.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSMTPAuth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSMTPAuth.Location = New System.Drawing.Point(16, 136)
        Me.chkSMTPAuth.Name = "chkSMTPAuth"
        Me.chkSMTPAuth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSMTPAuth.Size = New System.Drawing.Size(257, 17)
        Me.chkSMTPAuth.TabIndex = 3
        Me.chkSMTPAuth.Text = "The remote server requires authentication"
        '
        'txtPort
        '
        Me.txtPort.AcceptsReturn = True
        Me.txtPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPort.Location = New System.Drawing.Point(88, 96)
        Me.txtPort.MaxLength = 0
        Me.txtPort.Name = "txtPort"
        Me.txtPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPort.Size = New System.Drawing.Size(49, 19)
        Me.txtPort.TabIndex = 2
        Me.txtPort.Text = "25"
        '
        'txtHost
        '
        Me.txtHost.AcceptsReturn = True
        Me.txtHost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHost.ErrorProvider = Nothing
        Me.txtHost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHost.Location = New System.Drawing.Point(88, 72)
        Me.txtHost.MaximumValue = Nothing
        Me.txtHost.MaxLength = 0
        Me.txtHost.MinimumValue = Nothing
        Me.txtHost.Name = "txtHost"
        Me.txtHost.RestrictionFunction = Nothing
        Me.txtHost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHost.Size = New System.Drawing.Size(169, 19)
        Me.txtHost.TabIndex = 1
        '
        'chkEnabled
        '
        Me.chkEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnabled.Location = New System.Drawing.Point(8, 0)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnabled.Size = New System.Drawing.Size(121, 17)
        Me.chkEnabled.TabIndex = 0
        Me.chkEnabled.Text = "Smart Host Enabled"
        '
        'lblPassword
        '
        Me.lblPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.Location = New System.Drawing.Point(48, 184)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPassword.Size = New System.Drawing.Size(65, 17)
        Me.lblPassword.TabIndex = 12
        Me.lblPassword.Text = "Password:"
        '
        'lblAccountName
        '
        Me.lblAccountName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAccountName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccountName.Location = New System.Drawing.Point(48, 160)
        Me.lblAccountName.Name = "lblAccountName"
        Me.lblAccountName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAccountName.Size = New System.Drawing.Size(81, 17)
        Me.lblAccountName.TabIndex = 11
        Me.lblAccountName.Text = "Account name:"
        '
        'lblPort
        '
        Me.lblPort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPort.Location = New System.Drawing.Point(16, 96)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPort.Size = New System.Drawing.Size(57, 17)
        Me.lblPort.TabIndex = 10
        Me.lblPort.Text = "Port:"
        '
        'lblIP
        '
        Me.lblIP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIP.Location = New System.Drawing.Point(16, 72)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIP.Size = New System.Drawing.Size(65, 17)
        Me.lblIP.TabIndex = 9
        Me.lblIP.Text = "IP/Domain:"
        '
        'lblHelp
        '
        Me.lblHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelp.Location = New System.Drawing.Point(16, 24)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelp.Size = New System.Drawing.Size(305, 41)
        Me.lblHelp.TabIndex = 8
        Me.lblHelp.Text = "All outbound email will be sent to the following SMTP server when smart hosting i" & _
            "s enabled. Do not specify an IP or domain which resolves to the local server to " & _
            "avoid looping."
        '
        'ppgSmartHost
        '
        Me.Controls.Add(Me.Frame1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgSmartHost"
        Me.Size = New System.Drawing.Size(353, 278)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
