<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmBlacklistSelection
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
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
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents lstRBLs As System.Windows.Forms.ListBox
	Public WithEvents txtPath As System.Windows.Forms.TextBox
	Public WithEvents txtType As System.Windows.Forms.TextBox
	Public WithEvents txtResponse As System.Windows.Forms.TextBox
	Public WithEvents txtDNS As System.Windows.Forms.TextBox
	Public WithEvents lblResponse As System.Windows.Forms.Label
	Public WithEvents lblDNSPath As System.Windows.Forms.Label
	Public WithEvents lblPathLabel As System.Windows.Forms.Label
	Public WithEvents lblRecordType As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents frDetails As System.Windows.Forms.GroupBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBlacklistSelection))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.lstRBLs = New System.Windows.Forms.ListBox
		Me.frDetails = New System.Windows.Forms.GroupBox
		Me.txtPath = New System.Windows.Forms.TextBox
		Me.txtType = New System.Windows.Forms.TextBox
		Me.txtResponse = New System.Windows.Forms.TextBox
		Me.txtDNS = New System.Windows.Forms.TextBox
		Me.lblResponse = New System.Windows.Forms.Label
		Me.lblDNSPath = New System.Windows.Forms.Label
		Me.lblPathLabel = New System.Windows.Forms.Label
		Me.lblRecordType = New System.Windows.Forms.Label
		Me.lblInfo = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.frDetails.SuspendLayout()
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Text = "Select blacklist"
		Me.ClientSize = New System.Drawing.Size(561, 265)
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Font = New System.Drawing.Font("Arial", CType(8, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmBlacklistSelection"
		Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdOK.Text = "OK"
		Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25!, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.Size = New System.Drawing.Size(89, 25)
		Me.cmdOK.Location = New System.Drawing.Point(368, 232)
		Me.cmdOK.TabIndex = 11
		Me.cmdOK.CausesValidation = True
		Me.cmdOK.Enabled = True
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.TabStop = True
		Me.cmdOK.Name = "cmdOK"
		Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.CancelButton = Me.cmdClose
		Me.cmdClose.Text = "Cancel"
		Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25!, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClose.Size = New System.Drawing.Size(89, 25)
		Me.cmdClose.Location = New System.Drawing.Point(464, 232)
		Me.cmdClose.TabIndex = 10
		Me.cmdClose.CausesValidation = True
		Me.cmdClose.Enabled = True
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.TabStop = True
		Me.cmdClose.Name = "cmdClose"
		Me.lstRBLs.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25!, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstRBLs.Size = New System.Drawing.Size(201, 202)
		Me.lstRBLs.Location = New System.Drawing.Point(8, 24)
		Me.lstRBLs.TabIndex = 9
		Me.lstRBLs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lstRBLs.CausesValidation = True
		Me.lstRBLs.Enabled = True
		Me.lstRBLs.IntegralHeight = True
		Me.lstRBLs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstRBLs.SelectionMode = System.Windows.Forms.SelectionMode.One
		Me.lstRBLs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstRBLs.Sorted = False
		Me.lstRBLs.TabStop = True
		Me.lstRBLs.Visible = True
		Me.lstRBLs.MultiColumn = False
		Me.lstRBLs.Name = "lstRBLs"
		Me.frDetails.Text = "Blacklist details"
		Me.frDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25!, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frDetails.Size = New System.Drawing.Size(337, 209)
		Me.frDetails.Location = New System.Drawing.Point(216, 16)
		Me.frDetails.TabIndex = 1
		Me.frDetails.Enabled = True
		Me.frDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frDetails.Visible = True
		Me.frDetails.Padding = New System.Windows.Forms.Padding(0)
		Me.frDetails.Name = "frDetails"
		Me.txtPath.AutoSize = False
		Me.txtPath.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25!, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPath.Size = New System.Drawing.Size(201, 19)
		Me.txtPath.Location = New System.Drawing.Point(96, 24)
		Me.txtPath.ReadOnly = True
		Me.txtPath.TabIndex = 13
		Me.txtPath.TabStop = False
		Me.txtPath.AcceptsReturn = True
		Me.txtPath.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtPath.CausesValidation = True
		Me.txtPath.Enabled = True
		Me.txtPath.HideSelection = True
		Me.txtPath.MaxLength = 0
		Me.txtPath.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPath.Multiline = False
		Me.txtPath.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPath.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtPath.Visible = True
		Me.txtPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtPath.Name = "txtPath"
		Me.txtType.AutoSize = False
		Me.txtType.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25!, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtType.Size = New System.Drawing.Size(153, 19)
		Me.txtType.Location = New System.Drawing.Point(144, 72)
		Me.txtType.ReadOnly = True
		Me.txtType.TabIndex = 12
		Me.txtType.TabStop = False
		Me.txtType.AcceptsReturn = True
		Me.txtType.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtType.CausesValidation = True
		Me.txtType.Enabled = True
		Me.txtType.HideSelection = True
		Me.txtType.MaxLength = 0
		Me.txtType.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtType.Multiline = False
		Me.txtType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtType.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtType.Visible = True
		Me.txtType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtType.Name = "txtType"
		Me.txtResponse.AutoSize = False
		Me.txtResponse.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25!, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtResponse.Size = New System.Drawing.Size(201, 19)
		Me.txtResponse.Location = New System.Drawing.Point(96, 96)
		Me.txtResponse.ReadOnly = True
		Me.txtResponse.MaxLength = 128
		Me.txtResponse.TabIndex = 3
		Me.txtResponse.TabStop = False
		Me.txtResponse.AcceptsReturn = True
		Me.txtResponse.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtResponse.CausesValidation = True
		Me.txtResponse.Enabled = True
		Me.txtResponse.HideSelection = True
		Me.txtResponse.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtResponse.Multiline = False
		Me.txtResponse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtResponse.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtResponse.Visible = True
		Me.txtResponse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtResponse.Name = "txtResponse"
		Me.txtDNS.AutoSize = False
		Me.txtDNS.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25!, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDNS.Size = New System.Drawing.Size(201, 19)
		Me.txtDNS.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.txtDNS.Location = New System.Drawing.Point(96, 48)
		Me.txtDNS.ReadOnly = True
		Me.txtDNS.TabIndex = 2
		Me.txtDNS.TabStop = False
		Me.txtDNS.AcceptsReturn = True
		Me.txtDNS.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtDNS.CausesValidation = True
		Me.txtDNS.Enabled = True
		Me.txtDNS.HideSelection = True
		Me.txtDNS.MaxLength = 0
		Me.txtDNS.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDNS.Multiline = False
		Me.txtDNS.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDNS.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtDNS.Visible = True
		Me.txtDNS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtDNS.Name = "txtDNS"
		Me.lblResponse.Text = "Response:"
		Me.lblResponse.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25!, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblResponse.Size = New System.Drawing.Size(73, 17)
		Me.lblResponse.Location = New System.Drawing.Point(16, 96)
		Me.lblResponse.TabIndex = 8
		Me.lblResponse.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblResponse.Enabled = True
		Me.lblResponse.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblResponse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblResponse.UseMnemonic = True
		Me.lblResponse.Visible = True
		Me.lblResponse.AutoSize = False
		Me.lblResponse.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblResponse.Name = "lblResponse"
		Me.lblDNSPath.Text = "DNS Path:"
		Me.lblDNSPath.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25!, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDNSPath.Size = New System.Drawing.Size(65, 17)
		Me.lblDNSPath.Location = New System.Drawing.Point(16, 24)
		Me.lblDNSPath.TabIndex = 7
		Me.lblDNSPath.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblDNSPath.Enabled = True
		Me.lblDNSPath.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDNSPath.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDNSPath.UseMnemonic = True
		Me.lblDNSPath.Visible = True
		Me.lblDNSPath.AutoSize = False
		Me.lblDNSPath.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblDNSPath.Name = "lblDNSPath"
		Me.lblPathLabel.Text = "DNS:"
		Me.lblPathLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25!, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPathLabel.Size = New System.Drawing.Size(73, 17)
		Me.lblPathLabel.Location = New System.Drawing.Point(16, 48)
		Me.lblPathLabel.TabIndex = 6
		Me.lblPathLabel.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblPathLabel.Enabled = True
		Me.lblPathLabel.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPathLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPathLabel.UseMnemonic = True
		Me.lblPathLabel.Visible = True
		Me.lblPathLabel.AutoSize = False
		Me.lblPathLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblPathLabel.Name = "lblPathLabel"
		Me.lblRecordType.Text = "Record type to check for:"
		Me.lblRecordType.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25!, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRecordType.Size = New System.Drawing.Size(129, 17)
		Me.lblRecordType.Location = New System.Drawing.Point(16, 72)
		Me.lblRecordType.TabIndex = 5
		Me.lblRecordType.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblRecordType.Enabled = True
		Me.lblRecordType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRecordType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRecordType.UseMnemonic = True
		Me.lblRecordType.Visible = True
		Me.lblRecordType.AutoSize = False
		Me.lblRecordType.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblRecordType.Name = "lblRecordType"
		Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25!, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInfo.Size = New System.Drawing.Size(321, 65)
		Me.lblInfo.Location = New System.Drawing.Point(8, 128)
		Me.lblInfo.TabIndex = 4
		Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblInfo.Enabled = True
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.UseMnemonic = True
		Me.lblInfo.Visible = True
		Me.lblInfo.AutoSize = False
		Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblInfo.Name = "lblInfo"
		Me.Label1.Text = "Select blacklist to add:"
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", CType(8.25!, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Size = New System.Drawing.Size(217, 17)
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.TabIndex = 0
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label1.Enabled = True
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.UseMnemonic = True
		Me.Label1.Visible = True
		Me.Label1.AutoSize = False
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label1.Name = "Label1"
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(cmdClose)
		Me.Controls.Add(lstRBLs)
		Me.Controls.Add(frDetails)
		Me.Controls.Add(Label1)
		Me.frDetails.Controls.Add(txtPath)
		Me.frDetails.Controls.Add(txtType)
		Me.frDetails.Controls.Add(txtResponse)
		Me.frDetails.Controls.Add(txtDNS)
		Me.frDetails.Controls.Add(lblResponse)
		Me.frDetails.Controls.Add(lblDNSPath)
		Me.frDetails.Controls.Add(lblPathLabel)
		Me.frDetails.Controls.Add(lblRecordType)
		Me.frDetails.Controls.Add(lblInfo)
		Me.frDetails.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
End Class
