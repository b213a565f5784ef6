<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgPOPGetOptions
    Inherits GenericPropertyPageControl
	
	'UserControl overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Friend WithEvents chkAddHeader As System.Windows.Forms.CheckBox
    Friend WithEvents txtThreads As System.Windows.Forms.TextBox
    Friend WithEvents txtPollInterval As System.Windows.Forms.TextBox
    Friend WithEvents txtHistory As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDebugLogPath As System.Windows.Forms.TextBox
    Friend WithEvents txtActivityLogPath As System.Windows.Forms.TextBox
    Friend WithEvents chkDebugLog As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivityLog As System.Windows.Forms.CheckBox
    Friend WithEvents cmdBrowseActivity As System.Windows.Forms.Button
    Friend WithEvents cmdBrowseDebug As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnableLogging As System.Windows.Forms.CheckBox
    Friend WithEvents cboLoggingType As System.Windows.Forms.ComboBox
    Friend WithEvents cmdLogging As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.chkAddHeader = New System.Windows.Forms.CheckBox()
        Me.txtThreads = New System.Windows.Forms.TextBox()
        Me.txtPollInterval = New System.Windows.Forms.TextBox()
        Me.txtHistory = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.txtDebugLogPath = New System.Windows.Forms.TextBox()
        Me.txtActivityLogPath = New System.Windows.Forms.TextBox()
        Me.chkDebugLog = New System.Windows.Forms.CheckBox()
        Me.chkActivityLog = New System.Windows.Forms.CheckBox()
        Me.cmdBrowseActivity = New System.Windows.Forms.Button()
        Me.cmdBrowseDebug = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.chkEnableLogging = New System.Windows.Forms.CheckBox()
        Me.cboLoggingType = New System.Windows.Forms.ComboBox()
        Me.cmdLogging = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.chkAddHeader)
        Me.Frame2.Controls.Add(Me.txtThreads)
        Me.Frame2.Controls.Add(Me.txtPollInterval)
        Me.Frame2.Controls.Add(Me.txtHistory)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.Controls.Add(Me.Label3)
        Me.Frame2.Controls.Add(Me.Label4)
        Me.Frame2.Controls.Add(Me.Label5)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 8)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(329, 161)
        Me.Frame2.TabIndex = 18
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "General Settings"
        '
        'chkAddHeader
        '
        Me.chkAddHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAddHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddHeader.Location = New System.Drawing.Point(16, 104)
        Me.chkAddHeader.Name = "chkAddHeader"
        Me.chkAddHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAddHeader.Size = New System.Drawing.Size(297, 49)
        Me.chkAddHeader.TabIndex = 3
        Me.chkAddHeader.Text = "Add received header to retrieved emails (this will display messages in users inbo" & _
            "x list by the date that CylaTia retrieves them)"
        '
        'txtThreads
        '
        Me.txtThreads.AcceptsReturn = True
        Me.txtThreads.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtThreads.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThreads.Location = New System.Drawing.Point(144, 48)
        Me.txtThreads.MaxLength = 0
        Me.txtThreads.Name = "txtThreads"
        Me.txtThreads.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtThreads.Size = New System.Drawing.Size(57, 19)
        Me.txtThreads.TabIndex = 1
        Me.txtThreads.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPollInterval
        '
        Me.txtPollInterval.AcceptsReturn = True
        Me.txtPollInterval.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPollInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPollInterval.Location = New System.Drawing.Point(144, 24)
        Me.txtPollInterval.MaxLength = 0
        Me.txtPollInterval.Name = "txtPollInterval"
        Me.txtPollInterval.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPollInterval.Size = New System.Drawing.Size(57, 19)
        Me.txtPollInterval.TabIndex = 0
        Me.txtPollInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHistory
        '
        Me.txtHistory.AcceptsReturn = True
        Me.txtHistory.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHistory.Location = New System.Drawing.Point(144, 72)
        Me.txtHistory.MaxLength = 0
        Me.txtHistory.Name = "txtHistory"
        Me.txtHistory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHistory.Size = New System.Drawing.Size(57, 19)
        Me.txtHistory.TabIndex = 2
        Me.txtHistory.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(121, 17)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Max. number of threads:"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(97, 17)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Poll interval:"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(208, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(49, 17)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "seconds"
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(121, 17)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Days to keep history:"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(208, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(65, 17)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "days"
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me.txtDebugLogPath)
        Me.Frame3.Controls.Add(Me.txtActivityLogPath)
        Me.Frame3.Controls.Add(Me.chkDebugLog)
        Me.Frame3.Controls.Add(Me.chkActivityLog)
        Me.Frame3.Controls.Add(Me.cmdBrowseActivity)
        Me.Frame3.Controls.Add(Me.cmdBrowseDebug)
        Me.Frame3.Controls.Add(Me.Label19)
        Me.Frame3.Controls.Add(Me.Label18)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.Location = New System.Drawing.Point(8, 272)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(329, 145)
        Me.Frame3.TabIndex = 15
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Advanced Logging"
        '
        'txtDebugLogPath
        '
        Me.txtDebugLogPath.AcceptsReturn = True
        Me.txtDebugLogPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDebugLogPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDebugLogPath.Location = New System.Drawing.Point(72, 104)
        Me.txtDebugLogPath.MaxLength = 0
        Me.txtDebugLogPath.Name = "txtDebugLogPath"
        Me.txtDebugLogPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDebugLogPath.Size = New System.Drawing.Size(177, 19)
        Me.txtDebugLogPath.TabIndex = 11
        '
        'txtActivityLogPath
        '
        Me.txtActivityLogPath.AcceptsReturn = True
        Me.txtActivityLogPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtActivityLogPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityLogPath.Location = New System.Drawing.Point(72, 48)
        Me.txtActivityLogPath.MaxLength = 0
        Me.txtActivityLogPath.Name = "txtActivityLogPath"
        Me.txtActivityLogPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtActivityLogPath.Size = New System.Drawing.Size(177, 19)
        Me.txtActivityLogPath.TabIndex = 8
        '
        'chkDebugLog
        '
        Me.chkDebugLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDebugLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDebugLog.Location = New System.Drawing.Point(16, 80)
        Me.chkDebugLog.Name = "chkDebugLog"
        Me.chkDebugLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDebugLog.Size = New System.Drawing.Size(89, 17)
        Me.chkDebugLog.TabIndex = 10
        Me.chkDebugLog.Text = "Debug Log"
        '
        'chkActivityLog
        '
        Me.chkActivityLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkActivityLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActivityLog.Location = New System.Drawing.Point(16, 24)
        Me.chkActivityLog.Name = "chkActivityLog"
        Me.chkActivityLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkActivityLog.Size = New System.Drawing.Size(97, 17)
        Me.chkActivityLog.TabIndex = 7
        Me.chkActivityLog.Text = "Activity Log"
        '
        'cmdBrowseActivity
        '
        Me.cmdBrowseActivity.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseActivity.Location = New System.Drawing.Point(256, 48)
        Me.cmdBrowseActivity.Name = "cmdBrowseActivity"
        Me.cmdBrowseActivity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseActivity.Size = New System.Drawing.Size(65, 19)
        Me.cmdBrowseActivity.TabIndex = 9
        Me.cmdBrowseActivity.Text = "Browse..."
        '
        'cmdBrowseDebug
        '
        Me.cmdBrowseDebug.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseDebug.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseDebug.Location = New System.Drawing.Point(256, 104)
        Me.cmdBrowseDebug.Name = "cmdBrowseDebug"
        Me.cmdBrowseDebug.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseDebug.Size = New System.Drawing.Size(65, 19)
        Me.cmdBrowseDebug.TabIndex = 12
        Me.cmdBrowseDebug.Text = "Browse..."
        '
        'Label19
        '
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(40, 104)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(33, 17)
        Me.Label19.TabIndex = 17
        Me.Label19.Text = "Path:"
        '
        'Label18
        '
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(40, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(33, 17)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "Path:"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.chkEnableLogging)
        Me.Frame1.Controls.Add(Me.cboLoggingType)
        Me.Frame1.Controls.Add(Me.cmdLogging)
        Me.Frame1.Controls.Add(Me.Label10)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 176)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(329, 89)
        Me.Frame1.TabIndex = 13
        Me.Frame1.TabStop = False
        '
        'chkEnableLogging
        '
        Me.chkEnableLogging.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnableLogging.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnableLogging.Location = New System.Drawing.Point(8, 0)
        Me.chkEnableLogging.Name = "chkEnableLogging"
        Me.chkEnableLogging.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnableLogging.Size = New System.Drawing.Size(105, 17)
        Me.chkEnableLogging.TabIndex = 4
        Me.chkEnableLogging.Text = "Enable Logging"
        '
        'cboLoggingType
        '
        Me.cboLoggingType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLoggingType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLoggingType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLoggingType.Location = New System.Drawing.Point(24, 48)
        Me.cboLoggingType.Name = "cboLoggingType"
        Me.cboLoggingType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLoggingType.Size = New System.Drawing.Size(185, 21)
        Me.cboLoggingType.TabIndex = 5
        '
        'cmdLogging
        '
        Me.cmdLogging.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLogging.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLogging.Location = New System.Drawing.Point(216, 48)
        Me.cmdLogging.Name = "cmdLogging"
        Me.cmdLogging.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLogging.Size = New System.Drawing.Size(89, 25)
        Me.cmdLogging.TabIndex = 6
        Me.cmdLogging.Text = "Properties..."
        '
        'Label10
        '
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(24, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(137, 17)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Active Log Type:"
        '
        'ppgPOPGetOptions
        '
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgPOPGetOptions"
        Me.Size = New System.Drawing.Size(345, 428)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
