<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgLogging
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
    Friend WithEvents cmdBrowseDebug As System.Windows.Forms.Button
    Friend WithEvents cmdBrowseActivity As System.Windows.Forms.Button
    Friend WithEvents chkActivityLog As System.Windows.Forms.CheckBox
    Friend WithEvents chkDebugLog As System.Windows.Forms.CheckBox
    Friend WithEvents txtActivityLogPath As System.Windows.Forms.TextBox
    Friend WithEvents txtDebugLogPath As System.Windows.Forms.TextBox
    Friend WithEvents lblActivityPath As System.Windows.Forms.Label
    Friend WithEvents lblDebugPath As System.Windows.Forms.Label
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnableLogging As System.Windows.Forms.CheckBox
    Friend WithEvents cmdLogging As System.Windows.Forms.Button
    Friend WithEvents cboLoggingType As System.Windows.Forms.ComboBox
    Friend WithEvents lblActiveLogType As System.Windows.Forms.Label
    Friend WithEvents W3CLoggingFrame As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.cmdBrowseDebug = New System.Windows.Forms.Button
        Me.cmdBrowseActivity = New System.Windows.Forms.Button
        Me.chkActivityLog = New System.Windows.Forms.CheckBox
        Me.chkDebugLog = New System.Windows.Forms.CheckBox
        Me.txtActivityLogPath = New System.Windows.Forms.TextBox
        Me.txtDebugLogPath = New System.Windows.Forms.TextBox
        Me.lblActivityPath = New System.Windows.Forms.Label
        Me.lblDebugPath = New System.Windows.Forms.Label
        Me.W3CLoggingFrame = New System.Windows.Forms.GroupBox
        Me.chkEnableLogging = New System.Windows.Forms.CheckBox
        Me.cmdLogging = New System.Windows.Forms.Button
        Me.cboLoggingType = New System.Windows.Forms.ComboBox
        Me.lblActiveLogType = New System.Windows.Forms.Label
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame3.SuspendLayout()
        Me.W3CLoggingFrame.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me.cmdBrowseDebug)
        Me.Frame3.Controls.Add(Me.cmdBrowseActivity)
        Me.Frame3.Controls.Add(Me.chkActivityLog)
        Me.Frame3.Controls.Add(Me.chkDebugLog)
        Me.Frame3.Controls.Add(Me.txtActivityLogPath)
        Me.Frame3.Controls.Add(Me.txtDebugLogPath)
        Me.Frame3.Controls.Add(Me.lblActivityPath)
        Me.Frame3.Controls.Add(Me.lblDebugPath)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Frame3.Location = New System.Drawing.Point(9, 112)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(329, 145)
        Me.Frame3.TabIndex = 5
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Advanced Logging"
        Me.ToolTip1.SetToolTip(Me.Frame3, "CylaTia can optionally log the activity of the connector to a file. This can b" & _
                "e set here.")
        '
        'cmdBrowseDebug
        '
        Me.cmdBrowseDebug.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseDebug.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdBrowseDebug.Location = New System.Drawing.Point(256, 104)
        Me.cmdBrowseDebug.Name = "cmdBrowseDebug"
        Me.cmdBrowseDebug.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseDebug.Size = New System.Drawing.Size(65, 20)
        Me.cmdBrowseDebug.TabIndex = 11
        Me.cmdBrowseDebug.Text = "Browse..."
        '
        'cmdBrowseActivity
        '
        Me.cmdBrowseActivity.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdBrowseActivity.Location = New System.Drawing.Point(256, 48)
        Me.cmdBrowseActivity.Name = "cmdBrowseActivity"
        Me.cmdBrowseActivity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseActivity.Size = New System.Drawing.Size(65, 20)
        Me.cmdBrowseActivity.TabIndex = 10
        Me.cmdBrowseActivity.Text = "Browse..."
        '
        'chkActivityLog
        '
        Me.chkActivityLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkActivityLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkActivityLog.Location = New System.Drawing.Point(16, 24)
        Me.chkActivityLog.Name = "chkActivityLog"
        Me.chkActivityLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkActivityLog.Size = New System.Drawing.Size(97, 17)
        Me.chkActivityLog.TabIndex = 9
        Me.chkActivityLog.Text = "Activity Log"
        '
        'chkDebugLog
        '
        Me.chkDebugLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDebugLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkDebugLog.Location = New System.Drawing.Point(16, 80)
        Me.chkDebugLog.Name = "chkDebugLog"
        Me.chkDebugLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDebugLog.Size = New System.Drawing.Size(89, 17)
        Me.chkDebugLog.TabIndex = 8
        Me.chkDebugLog.Text = "Debug Log"
        '
        'txtActivityLogPath
        '
        Me.txtActivityLogPath.AcceptsReturn = True
        Me.txtActivityLogPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtActivityLogPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtActivityLogPath.Location = New System.Drawing.Point(72, 48)
        Me.txtActivityLogPath.MaxLength = 0
        Me.txtActivityLogPath.Name = "txtActivityLogPath"
        Me.txtActivityLogPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtActivityLogPath.Size = New System.Drawing.Size(177, 20)
        Me.txtActivityLogPath.TabIndex = 7
        '
        'txtDebugLogPath
        '
        Me.txtDebugLogPath.AcceptsReturn = True
        Me.txtDebugLogPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDebugLogPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtDebugLogPath.Location = New System.Drawing.Point(72, 104)
        Me.txtDebugLogPath.MaxLength = 0
        Me.txtDebugLogPath.Name = "txtDebugLogPath"
        Me.txtDebugLogPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDebugLogPath.Size = New System.Drawing.Size(177, 20)
        Me.txtDebugLogPath.TabIndex = 6
        '
        'lblActivityPath
        '
        Me.lblActivityPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblActivityPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblActivityPath.Location = New System.Drawing.Point(40, 48)
        Me.lblActivityPath.Name = "lblActivityPath"
        Me.lblActivityPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblActivityPath.Size = New System.Drawing.Size(33, 17)
        Me.lblActivityPath.TabIndex = 13
        Me.lblActivityPath.Text = "Path:"
        '
        'lblDebugPath
        '
        Me.lblDebugPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDebugPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblDebugPath.Location = New System.Drawing.Point(40, 104)
        Me.lblDebugPath.Name = "lblDebugPath"
        Me.lblDebugPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDebugPath.Size = New System.Drawing.Size(33, 17)
        Me.lblDebugPath.TabIndex = 12
        Me.lblDebugPath.Text = "Path:"
        '
        'W3CLoggingFrame
        '
        Me.W3CLoggingFrame.Controls.Add(Me.chkEnableLogging)
        Me.W3CLoggingFrame.Controls.Add(Me.cmdLogging)
        Me.W3CLoggingFrame.Controls.Add(Me.cboLoggingType)
        Me.W3CLoggingFrame.Controls.Add(Me.lblActiveLogType)
        Me.W3CLoggingFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.W3CLoggingFrame.Location = New System.Drawing.Point(9, 9)
        Me.W3CLoggingFrame.Name = "W3CLoggingFrame"
        Me.W3CLoggingFrame.Padding = New System.Windows.Forms.Padding(0)
        Me.W3CLoggingFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.W3CLoggingFrame.Size = New System.Drawing.Size(329, 97)
        Me.W3CLoggingFrame.TabIndex = 0
        Me.W3CLoggingFrame.TabStop = False
        '
        'chkEnableLogging
        '
        Me.chkEnableLogging.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnableLogging.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEnableLogging.Location = New System.Drawing.Point(16, 0)
        Me.chkEnableLogging.Name = "chkEnableLogging"
        Me.chkEnableLogging.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnableLogging.Size = New System.Drawing.Size(107, 17)
        Me.chkEnableLogging.TabIndex = 4
        Me.chkEnableLogging.Text = "Enable Logging"
        '
        'cmdLogging
        '
        Me.cmdLogging.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLogging.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdLogging.Location = New System.Drawing.Point(208, 48)
        Me.cmdLogging.Name = "cmdLogging"
        Me.cmdLogging.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLogging.Size = New System.Drawing.Size(89, 25)
        Me.cmdLogging.TabIndex = 2
        Me.cmdLogging.Text = "Properties..."
        '
        'cboLoggingType
        '
        Me.cboLoggingType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLoggingType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLoggingType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cboLoggingType.Location = New System.Drawing.Point(16, 48)
        Me.cboLoggingType.Name = "cboLoggingType"
        Me.cboLoggingType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLoggingType.Size = New System.Drawing.Size(185, 21)
        Me.cboLoggingType.TabIndex = 1
        '
        'lblActiveLogType
        '
        Me.lblActiveLogType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblActiveLogType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblActiveLogType.Location = New System.Drawing.Point(16, 32)
        Me.lblActiveLogType.Name = "lblActiveLogType"
        Me.lblActiveLogType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblActiveLogType.Size = New System.Drawing.Size(137, 17)
        Me.lblActiveLogType.TabIndex = 3
        Me.lblActiveLogType.Text = "Active Log Type:"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.W3CLoggingFrame)
        Me.FlowLayoutPanel1.Controls.Add(Me.Frame3)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(6)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(348, 354)
        Me.FlowLayoutPanel1.TabIndex = 6
        '
        'ppgLogging
        '
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgLogging"
        Me.Size = New System.Drawing.Size(348, 354)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.W3CLoggingFrame.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
#End Region
End Class
