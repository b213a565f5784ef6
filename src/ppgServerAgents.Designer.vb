<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgServerAgents
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
        InitializeComponent()
	End Sub
	'Component overrides dispose to clean up component list.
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
	Friend WithEvents optBindSelected As System.Windows.Forms.RadioButton
	Friend WithEvents optBindAll As System.Windows.Forms.RadioButton
	Friend WithEvents lstIPs As System.Windows.Forms.CheckedListBox
	Friend WithEvents frBinding As System.Windows.Forms.GroupBox
	Friend WithEvents txtDebugLogPath As System.Windows.Forms.TextBox
	Friend WithEvents cmdBrowseDebug As System.Windows.Forms.Button
	Friend WithEvents chkDebugLog As System.Windows.Forms.CheckBox
	Friend WithEvents lblDebugPath As System.Windows.Forms.Label
	Friend WithEvents frDebug As System.Windows.Forms.GroupBox
    Friend WithEvents txtMaxReceiveThreads As RestrictedInputTextBox
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
	Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents frRemoteAdmin As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frBinding = New System.Windows.Forms.GroupBox
        Me.optBindSelected = New System.Windows.Forms.RadioButton
        Me.optBindAll = New System.Windows.Forms.RadioButton
        Me.lstIPs = New System.Windows.Forms.CheckedListBox
        Me.frDebug = New System.Windows.Forms.GroupBox
        Me.txtDebugLogPath = New System.Windows.Forms.TextBox
        Me.cmdBrowseDebug = New System.Windows.Forms.Button
        Me.chkDebugLog = New System.Windows.Forms.CheckBox
        Me.lblDebugPath = New System.Windows.Forms.Label
        Me.frRemoteAdmin = New System.Windows.Forms.GroupBox
        Me.txtMaxReceiveThreads = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.chkEnabled = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frBinding.SuspendLayout()
        Me.frDebug.SuspendLayout()
        Me.frRemoteAdmin.SuspendLayout()
        Me.SuspendLayout()
        '
        'frBinding
        '
        Me.frBinding.Controls.Add(Me.optBindSelected)
        Me.frBinding.Controls.Add(Me.optBindAll)
        Me.frBinding.Controls.Add(Me.lstIPs)
        Me.frBinding.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frBinding.Location = New System.Drawing.Point(8, 240)
        Me.frBinding.Name = "frBinding"
        Me.frBinding.Padding = New System.Windows.Forms.Padding(0)
        Me.frBinding.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frBinding.Size = New System.Drawing.Size(305, 161)
        Me.frBinding.TabIndex = 15
        Me.frBinding.TabStop = False
        Me.frBinding.Text = "IP Binding"
        '
        'optBindSelected
        '
        Me.optBindSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBindSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBindSelected.Location = New System.Drawing.Point(16, 48)
        Me.optBindSelected.Name = "optBindSelected"
        Me.optBindSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBindSelected.Size = New System.Drawing.Size(265, 17)
        Me.optBindSelected.TabIndex = 7
        Me.optBindSelected.TabStop = True
        Me.optBindSelected.Text = "Only bind to these selected IP addresses"
        '
        'optBindAll
        '
        Me.optBindAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBindAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBindAll.Location = New System.Drawing.Point(16, 24)
        Me.optBindAll.Name = "optBindAll"
        Me.optBindAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBindAll.Size = New System.Drawing.Size(265, 17)
        Me.optBindAll.TabIndex = 6
        Me.optBindAll.TabStop = True
        Me.optBindAll.Text = "Always bind the service to all available IP addresses"
        '
        'lstIPs
        '
        Me.lstIPs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstIPs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstIPs.Location = New System.Drawing.Point(48, 72)
        Me.lstIPs.Name = "lstIPs"
        Me.lstIPs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstIPs.Size = New System.Drawing.Size(217, 79)
        Me.lstIPs.TabIndex = 8
        '
        'frDebug
        '
        Me.frDebug.Controls.Add(Me.txtDebugLogPath)
        Me.frDebug.Controls.Add(Me.cmdBrowseDebug)
        Me.frDebug.Controls.Add(Me.chkDebugLog)
        Me.frDebug.Controls.Add(Me.lblDebugPath)
        Me.frDebug.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frDebug.Location = New System.Drawing.Point(8, 168)
        Me.frDebug.Name = "frDebug"
        Me.frDebug.Padding = New System.Windows.Forms.Padding(0)
        Me.frDebug.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frDebug.Size = New System.Drawing.Size(305, 65)
        Me.frDebug.TabIndex = 13
        Me.frDebug.TabStop = False
        '
        'txtDebugLogPath
        '
        Me.txtDebugLogPath.AcceptsReturn = True
        Me.txtDebugLogPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDebugLogPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDebugLogPath.Location = New System.Drawing.Point(48, 24)
        Me.txtDebugLogPath.MaxLength = 0
        Me.txtDebugLogPath.Name = "txtDebugLogPath"
        Me.txtDebugLogPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDebugLogPath.Size = New System.Drawing.Size(169, 20)
        Me.txtDebugLogPath.TabIndex = 4
        '
        'cmdBrowseDebug
        '
        Me.cmdBrowseDebug.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseDebug.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseDebug.Location = New System.Drawing.Point(224, 24)
        Me.cmdBrowseDebug.Name = "cmdBrowseDebug"
        Me.cmdBrowseDebug.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseDebug.Size = New System.Drawing.Size(65, 19)
        Me.cmdBrowseDebug.TabIndex = 5
        Me.cmdBrowseDebug.Text = "Browse"
        '
        'chkDebugLog
        '
        Me.chkDebugLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDebugLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDebugLog.Location = New System.Drawing.Point(8, 0)
        Me.chkDebugLog.Name = "chkDebugLog"
        Me.chkDebugLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDebugLog.Size = New System.Drawing.Size(89, 17)
        Me.chkDebugLog.TabIndex = 3
        Me.chkDebugLog.Text = "Debug Log"
        '
        'lblDebugPath
        '
        Me.lblDebugPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDebugPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDebugPath.Location = New System.Drawing.Point(16, 24)
        Me.lblDebugPath.Name = "lblDebugPath"
        Me.lblDebugPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDebugPath.Size = New System.Drawing.Size(36, 17)
        Me.lblDebugPath.TabIndex = 14
        Me.lblDebugPath.Text = "Path:"
        '
        'frRemoteAdmin
        '
        Me.frRemoteAdmin.Controls.Add(Me.txtMaxReceiveThreads)
        Me.frRemoteAdmin.Controls.Add(Me.txtPort)
        Me.frRemoteAdmin.Controls.Add(Me.chkEnabled)
        Me.frRemoteAdmin.Controls.Add(Me.Label1)
        Me.frRemoteAdmin.Controls.Add(Me.Label8)
        Me.frRemoteAdmin.Controls.Add(Me.Label16)
        Me.frRemoteAdmin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frRemoteAdmin.Location = New System.Drawing.Point(8, 16)
        Me.frRemoteAdmin.Name = "frRemoteAdmin"
        Me.frRemoteAdmin.Padding = New System.Windows.Forms.Padding(0)
        Me.frRemoteAdmin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frRemoteAdmin.Size = New System.Drawing.Size(305, 147)
        Me.frRemoteAdmin.TabIndex = 9
        Me.frRemoteAdmin.TabStop = False
        '
        'txtMaxReceiveThreads
        '
        Me.txtMaxReceiveThreads.AcceptsReturn = True
        Me.txtMaxReceiveThreads.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxReceiveThreads.ErrorProvider = Nothing
        Me.txtMaxReceiveThreads.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxReceiveThreads.Location = New System.Drawing.Point(240, 86)
        Me.txtMaxReceiveThreads.MaximumValue = Nothing
        Me.txtMaxReceiveThreads.MaxLength = 0
        Me.txtMaxReceiveThreads.MinimumValue = Nothing
        Me.txtMaxReceiveThreads.Name = "txtMaxReceiveThreads"
        Me.txtMaxReceiveThreads.RestrictionFunction = Nothing
        Me.txtMaxReceiveThreads.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxReceiveThreads.Size = New System.Drawing.Size(49, 20)
        Me.txtMaxReceiveThreads.TabIndex = 1
        Me.txtMaxReceiveThreads.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPort
        '
        Me.txtPort.AcceptsReturn = True
        Me.txtPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPort.Location = New System.Drawing.Point(80, 112)
        Me.txtPort.MaxLength = 0
        Me.txtPort.Name = "txtPort"
        Me.txtPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPort.Size = New System.Drawing.Size(49, 20)
        Me.txtPort.TabIndex = 2
        Me.txtPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkEnabled
        '
        Me.chkEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnabled.Location = New System.Drawing.Point(8, 0)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnabled.Size = New System.Drawing.Size(173, 15)
        Me.chkEnabled.TabIndex = 0
        Me.chkEnabled.Text = "Remote Administration Enabled"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(270, 55)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Remote Administration allows you to run a client MMC console on a computer other " & _
            "than the CylaTia server itself. This also facilitates defining servers under " & _
            "management clusters."
        '
        'Label8
        '
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 86)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(227, 17)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Maximum number of concurrent connections:"
        '
        'Label16
        '
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(16, 112)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(65, 17)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Listen Port:"
        '
        'ppgServerAgents
        '
        Me.Controls.Add(Me.frBinding)
        Me.Controls.Add(Me.frDebug)
        Me.Controls.Add(Me.frRemoteAdmin)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgServerAgents"
        Me.Size = New System.Drawing.Size(323, 409)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frBinding.ResumeLayout(False)
        Me.frDebug.ResumeLayout(False)
        Me.frDebug.PerformLayout()
        Me.frRemoteAdmin.ResumeLayout(False)
        Me.frRemoteAdmin.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
