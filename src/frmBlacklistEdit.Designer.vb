<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBlacklistEdit
	Inherits System.Windows.Forms.Form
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
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents lstRBLs As System.Windows.Forms.ListBox
	Public WithEvents cmdAddBlacklist As System.Windows.Forms.Button
	Public WithEvents cmdRemoveBlacklist As System.Windows.Forms.Button
	Public WithEvents txtDNS As System.Windows.Forms.TextBox
	Public WithEvents cboType As System.Windows.Forms.ComboBox
	Public WithEvents cboPath As System.Windows.Forms.ComboBox
	Public WithEvents txtResponse As System.Windows.Forms.TextBox
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblRecordType As System.Windows.Forms.Label
	Public WithEvents lblPathLabel As System.Windows.Forms.Label
	Public WithEvents lblDNSPath As System.Windows.Forms.Label
	Public WithEvents lblResponse As System.Windows.Forms.Label
	Public WithEvents frDetails As System.Windows.Forms.GroupBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lstRBLs = New System.Windows.Forms.ListBox()
        Me.cmdAddBlacklist = New System.Windows.Forms.Button()
        Me.cmdRemoveBlacklist = New System.Windows.Forms.Button()
        Me.frDetails = New System.Windows.Forms.GroupBox()
        Me.txtDNS = New System.Windows.Forms.TextBox()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.cboPath = New System.Windows.Forms.ComboBox()
        Me.txtResponse = New System.Windows.Forms.TextBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblRecordType = New System.Windows.Forms.Label()
        Me.lblPathLabel = New System.Windows.Forms.Label()
        Me.lblDNSPath = New System.Windows.Forms.Label()
        Me.lblResponse = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSave
        '
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(376, 264)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(89, 25)
        Me.cmdSave.TabIndex = 15
        Me.cmdSave.Text = "Save"
        '
        'cmdClose
        '
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(472, 264)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(89, 25)
        Me.cmdClose.TabIndex = 14
        Me.cmdClose.Text = "Close"
        '
        'lstRBLs
        '
        Me.lstRBLs.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstRBLs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstRBLs.Location = New System.Drawing.Point(8, 24)
        Me.lstRBLs.Name = "lstRBLs"
        Me.lstRBLs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstRBLs.Size = New System.Drawing.Size(201, 199)
        Me.lstRBLs.TabIndex = 12
        '
        'cmdAddBlacklist
        '
        Me.cmdAddBlacklist.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddBlacklist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddBlacklist.Location = New System.Drawing.Point(8, 232)
        Me.cmdAddBlacklist.Name = "cmdAddBlacklist"
        Me.cmdAddBlacklist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddBlacklist.Size = New System.Drawing.Size(89, 25)
        Me.cmdAddBlacklist.TabIndex = 11
        Me.cmdAddBlacklist.Text = "Add..."
        '
        'cmdRemoveBlacklist
        '
        Me.cmdRemoveBlacklist.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemoveBlacklist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveBlacklist.Location = New System.Drawing.Point(120, 232)
        Me.cmdRemoveBlacklist.Name = "cmdRemoveBlacklist"
        Me.cmdRemoveBlacklist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemoveBlacklist.Size = New System.Drawing.Size(89, 25)
        Me.cmdRemoveBlacklist.TabIndex = 10
        Me.cmdRemoveBlacklist.Text = "Remove..."
        '
        'frDetails
        '
        Me.frDetails.Controls.Add(Me.txtDNS)
        Me.frDetails.Controls.Add(Me.cboType)
        Me.frDetails.Controls.Add(Me.cboPath)
        Me.frDetails.Controls.Add(Me.txtResponse)
        Me.frDetails.Controls.Add(Me.lblInfo)
        Me.frDetails.Controls.Add(Me.lblRecordType)
        Me.frDetails.Controls.Add(Me.lblPathLabel)
        Me.frDetails.Controls.Add(Me.lblDNSPath)
        Me.frDetails.Controls.Add(Me.lblResponse)
        Me.frDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frDetails.Location = New System.Drawing.Point(216, 16)
        Me.frDetails.Name = "frDetails"
        Me.frDetails.Padding = New System.Windows.Forms.Padding(0)
        Me.frDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frDetails.Size = New System.Drawing.Size(345, 241)
        Me.frDetails.TabIndex = 0
        Me.frDetails.TabStop = False
        Me.frDetails.Text = "Blacklist details"
        '
        'txtDNS
        '
        Me.txtDNS.AcceptsReturn = True
        Me.txtDNS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDNS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDNS.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDNS.Location = New System.Drawing.Point(96, 48)
        Me.txtDNS.MaxLength = 0
        Me.txtDNS.Name = "txtDNS"
        Me.txtDNS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDNS.Size = New System.Drawing.Size(201, 20)
        Me.txtDNS.TabIndex = 4
        '
        'cboType
        '
        Me.cboType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboType.Location = New System.Drawing.Point(144, 72)
        Me.cboType.Name = "cboType"
        Me.cboType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboType.Size = New System.Drawing.Size(153, 21)
        Me.cboType.TabIndex = 3
        '
        'cboPath
        '
        Me.cboPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPath.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPath.Location = New System.Drawing.Point(96, 24)
        Me.cboPath.Name = "cboPath"
        Me.cboPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPath.Size = New System.Drawing.Size(201, 21)
        Me.cboPath.TabIndex = 2
        '
        'txtResponse
        '
        Me.txtResponse.AcceptsReturn = True
        Me.txtResponse.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResponse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResponse.Location = New System.Drawing.Point(16, 120)
        Me.txtResponse.MaxLength = 128
        Me.txtResponse.Name = "txtResponse"
        Me.txtResponse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResponse.Size = New System.Drawing.Size(281, 20)
        Me.txtResponse.TabIndex = 1
        '
        'lblInfo
        '
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(8, 152)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(321, 65)
        Me.lblInfo.TabIndex = 9
        '
        'lblRecordType
        '
        Me.lblRecordType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecordType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecordType.Location = New System.Drawing.Point(16, 72)
        Me.lblRecordType.Name = "lblRecordType"
        Me.lblRecordType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecordType.Size = New System.Drawing.Size(129, 17)
        Me.lblRecordType.TabIndex = 8
        Me.lblRecordType.Text = "Record type to check for:"
        '
        'lblPathLabel
        '
        Me.lblPathLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPathLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPathLabel.Location = New System.Drawing.Point(16, 48)
        Me.lblPathLabel.Name = "lblPathLabel"
        Me.lblPathLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPathLabel.Size = New System.Drawing.Size(73, 17)
        Me.lblPathLabel.TabIndex = 7
        Me.lblPathLabel.Text = "DNS:"
        '
        'lblDNSPath
        '
        Me.lblDNSPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDNSPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDNSPath.Location = New System.Drawing.Point(16, 24)
        Me.lblDNSPath.Name = "lblDNSPath"
        Me.lblDNSPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDNSPath.Size = New System.Drawing.Size(74, 17)
        Me.lblDNSPath.TabIndex = 6
        Me.lblDNSPath.Text = "Lookup type:"
        '
        'lblResponse
        '
        Me.lblResponse.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblResponse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResponse.Location = New System.Drawing.Point(16, 104)
        Me.lblResponse.Name = "lblResponse"
        Me.lblResponse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblResponse.Size = New System.Drawing.Size(326, 17)
        Me.lblResponse.TabIndex = 5
        Me.lblResponse.Text = "Response (%IP% can be used to show the connecting IP address):"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(193, 17)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Blacklists:"
        '
        'frmBlacklistEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(570, 298)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lstRBLs)
        Me.Controls.Add(Me.cmdAddBlacklist)
        Me.Controls.Add(Me.cmdRemoveBlacklist)
        Me.Controls.Add(Me.frDetails)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBlacklistEdit"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Blacklists"
        Me.frDetails.ResumeLayout(False)
        Me.frDetails.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
