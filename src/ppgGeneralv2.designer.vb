<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgGeneralv2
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
    Friend WithEvents txtIdleTimeOut As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkUnlimitedConnections As System.Windows.Forms.RadioButton
    Friend WithEvents chkLimitConnections As System.Windows.Forms.RadioButton
        Friend WithEvents txtMaxReceiveThreads As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
        Friend WithEvents txtAlternatePort As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents chkAlternateListen As System.Windows.Forms.CheckBox
        Friend WithEvents txtPort As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents chkSSL As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlternateSSL As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnableIPv6 As System.Windows.Forms.CheckBox
    Friend WithEvents optButBindAll As System.Windows.Forms.RadioButton
    Friend WithEvents optButBindSelected As System.Windows.Forms.RadioButton
    Friend WithEvents lstIP As System.Windows.Forms.CheckedListBox
    Friend WithEvents frBinding As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtIdleTimeOut = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.chkUnlimitedConnections = New System.Windows.Forms.RadioButton
        Me.chkLimitConnections = New System.Windows.Forms.RadioButton
        Me.txtMaxReceiveThreads = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.txtAlternatePort = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.chkAlternateListen = New System.Windows.Forms.CheckBox
        Me.txtPort = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.chkSSL = New System.Windows.Forms.CheckBox
        Me.chkAlternateSSL = New System.Windows.Forms.CheckBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.frBinding = New System.Windows.Forms.GroupBox
        Me.chkEnableIPv6 = New System.Windows.Forms.CheckBox
        Me.optButBindAll = New System.Windows.Forms.RadioButton
        Me.optButBindSelected = New System.Windows.Forms.RadioButton
        Me.lstIP = New System.Windows.Forms.CheckedListBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.frBinding.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtIdleTimeOut
        '
        Me.txtIdleTimeOut.AcceptsReturn = True
        Me.txtIdleTimeOut.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIdleTimeOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdleTimeOut.Location = New System.Drawing.Point(236, 69)
        Me.txtIdleTimeOut.MaxLength = 0
        Me.txtIdleTimeOut.Name = "txtIdleTimeOut"
        Me.txtIdleTimeOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIdleTimeOut.Size = New System.Drawing.Size(49, 20)
        Me.txtIdleTimeOut.TabIndex = 8
        Me.txtIdleTimeOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(214, 17)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Timeout for connections in IDLE (seconds):"
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.chkUnlimitedConnections)
        Me.Frame2.Controls.Add(Me.txtIdleTimeOut)
        Me.Frame2.Controls.Add(Me.chkLimitConnections)
        Me.Frame2.Controls.Add(Me.txtMaxReceiveThreads)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 96)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(329, 98)
        Me.Frame2.TabIndex = 18
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Client Connections"
        '
        'chkUnlimitedConnections
        '
        Me.chkUnlimitedConnections.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUnlimitedConnections.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUnlimitedConnections.Location = New System.Drawing.Point(17, 18)
        Me.chkUnlimitedConnections.Name = "chkUnlimitedConnections"
        Me.chkUnlimitedConnections.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUnlimitedConnections.Size = New System.Drawing.Size(81, 17)
        Me.chkUnlimitedConnections.TabIndex = 5
        Me.chkUnlimitedConnections.TabStop = True
        Me.chkUnlimitedConnections.Text = "Unlimited"
        '
        'chkLimitConnections
        '
        Me.chkLimitConnections.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLimitConnections.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLimitConnections.Location = New System.Drawing.Point(17, 41)
        Me.chkLimitConnections.Name = "chkLimitConnections"
        Me.chkLimitConnections.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLimitConnections.Size = New System.Drawing.Size(190, 17)
        Me.chkLimitConnections.TabIndex = 6
        Me.chkLimitConnections.TabStop = True
        Me.chkLimitConnections.Text = "Maximum concurrent connections:"
        '
        'txtMaxReceiveThreads
        '
        Me.txtMaxReceiveThreads.AcceptsReturn = True
        Me.txtMaxReceiveThreads.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxReceiveThreads.ErrorProvider = Nothing
        Me.txtMaxReceiveThreads.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxReceiveThreads.Location = New System.Drawing.Point(213, 40)
        Me.txtMaxReceiveThreads.MaximumValue = Nothing
        Me.txtMaxReceiveThreads.MaxLength = 3
        Me.txtMaxReceiveThreads.MinimumValue = Nothing
        Me.txtMaxReceiveThreads.Name = "txtMaxReceiveThreads"
        Me.txtMaxReceiveThreads.RestrictionFunction = Nothing
        Me.txtMaxReceiveThreads.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxReceiveThreads.Size = New System.Drawing.Size(49, 20)
        Me.txtMaxReceiveThreads.TabIndex = 7
        Me.txtMaxReceiveThreads.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.txtAlternatePort)
        Me.Frame1.Controls.Add(Me.chkAlternateListen)
        Me.Frame1.Controls.Add(Me.txtPort)
        Me.Frame1.Controls.Add(Me.chkSSL)
        Me.Frame1.Controls.Add(Me.chkAlternateSSL)
        Me.Frame1.Controls.Add(Me.Label16)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(329, 81)
        Me.Frame1.TabIndex = 16
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Listening Port"
        '
        'txtAlternatePort
        '
        Me.txtAlternatePort.AcceptsReturn = True
        Me.txtAlternatePort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAlternatePort.ErrorProvider = Nothing
        Me.txtAlternatePort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlternatePort.Location = New System.Drawing.Point(168, 48)
        Me.txtAlternatePort.MaximumValue = Nothing
        Me.txtAlternatePort.MaxLength = 0
        Me.txtAlternatePort.MinimumValue = Nothing
        Me.txtAlternatePort.Name = "txtAlternatePort"
        Me.txtAlternatePort.RestrictionFunction = Nothing
        Me.txtAlternatePort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAlternatePort.Size = New System.Drawing.Size(49, 20)
        Me.txtAlternatePort.TabIndex = 3
        Me.txtAlternatePort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkAlternateListen
        '
        Me.chkAlternateListen.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlternateListen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlternateListen.Location = New System.Drawing.Point(16, 48)
        Me.chkAlternateListen.Name = "chkAlternateListen"
        Me.chkAlternateListen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAlternateListen.Size = New System.Drawing.Size(160, 17)
        Me.chkAlternateListen.TabIndex = 2
        Me.chkAlternateListen.Text = "Also listen on alternate port:"
        '
        'txtPort
        '
        Me.txtPort.AcceptsReturn = True
        Me.txtPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPort.ErrorProvider = Nothing
        Me.txtPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPort.Location = New System.Drawing.Point(168, 22)
        Me.txtPort.MaximumValue = Nothing
        Me.txtPort.MaxLength = 0
        Me.txtPort.MinimumValue = Nothing
        Me.txtPort.Name = "txtPort"
        Me.txtPort.RestrictionFunction = Nothing
        Me.txtPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPort.Size = New System.Drawing.Size(49, 20)
        Me.txtPort.TabIndex = 0
        Me.txtPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkSSL
        '
        Me.chkSSL.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSSL.Location = New System.Drawing.Point(224, 24)
        Me.chkSSL.Name = "chkSSL"
        Me.chkSSL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSSL.Size = New System.Drawing.Size(102, 17)
        Me.chkSSL.TabIndex = 1
        Me.chkSSL.Text = "Requires SSL"
        '
        'chkAlternateSSL
        '
        Me.chkAlternateSSL.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlternateSSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlternateSSL.Location = New System.Drawing.Point(224, 50)
        Me.chkAlternateSSL.Name = "chkAlternateSSL"
        Me.chkAlternateSSL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAlternateSSL.Size = New System.Drawing.Size(102, 17)
        Me.chkAlternateSSL.TabIndex = 4
        Me.chkAlternateSSL.Text = "Requires SSL"
        '
        'Label16
        '
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(16, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(146, 17)
        Me.Label16.TabIndex = 17
        Me.Label16.Text = "IMAP service listens on port:"
        '
        'frBinding
        '
        Me.frBinding.Controls.Add(Me.chkEnableIPv6)
        Me.frBinding.Controls.Add(Me.optButBindAll)
        Me.frBinding.Controls.Add(Me.optButBindSelected)
        Me.frBinding.Controls.Add(Me.lstIP)
        Me.frBinding.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frBinding.Location = New System.Drawing.Point(8, 210)
        Me.frBinding.Name = "frBinding"
        Me.frBinding.Padding = New System.Windows.Forms.Padding(0)
        Me.frBinding.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frBinding.Size = New System.Drawing.Size(329, 165)
        Me.frBinding.TabIndex = 15
        Me.frBinding.TabStop = False
        Me.frBinding.Text = "Inbound IP Bindings"
        '
        'chkEnableIPv6
        '
        Me.chkEnableIPv6.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnableIPv6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnableIPv6.Location = New System.Drawing.Point(19, 142)
        Me.chkEnableIPv6.Name = "chkEnableIPv6"
        Me.chkEnableIPv6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnableIPv6.Size = New System.Drawing.Size(169, 17)
        Me.chkEnableIPv6.TabIndex = 16
        Me.chkEnableIPv6.Text = "Allow IPv6 client connectivity"
        '
        'optButBindAll
        '
        Me.optButBindAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.optButBindAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optButBindAll.Location = New System.Drawing.Point(16, 24)
        Me.optButBindAll.Name = "optButBindAll"
        Me.optButBindAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optButBindAll.Size = New System.Drawing.Size(297, 17)
        Me.optButBindAll.TabIndex = 13
        Me.optButBindAll.TabStop = True
        Me.optButBindAll.Text = "Always bind the service to all available IP addresses"
        '
        'optButBindSelected
        '
        Me.optButBindSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.optButBindSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optButBindSelected.Location = New System.Drawing.Point(16, 48)
        Me.optButBindSelected.Name = "optButBindSelected"
        Me.optButBindSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optButBindSelected.Size = New System.Drawing.Size(257, 17)
        Me.optButBindSelected.TabIndex = 14
        Me.optButBindSelected.TabStop = True
        Me.optButBindSelected.Text = "Only bind to these selected IP addresses"
        '
        'lstIP
        '
        Me.lstIP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstIP.Location = New System.Drawing.Point(48, 72)
        Me.lstIP.Name = "lstIP"
        Me.lstIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstIP.Size = New System.Drawing.Size(217, 64)
        Me.lstIP.TabIndex = 15
        '
        'ppgGeneralv2
        '
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.frBinding)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgGeneralv2"
        Me.Size = New System.Drawing.Size(347, 497)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.frBinding.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
