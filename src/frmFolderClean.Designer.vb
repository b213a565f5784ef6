<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFolderClean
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
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents chkEnabled As System.Windows.Forms.CheckBox
	Public WithEvents chkDeleteUnread As System.Windows.Forms.CheckBox
	Public WithEvents txtDays As System.Windows.Forms.TextBox
	Public WithEvents lblDays As System.Windows.Forms.Label
	Public WithEvents lblDeleteMessages As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.chkEnabled = New System.Windows.Forms.CheckBox
		Me.chkDeleteUnread = New System.Windows.Forms.CheckBox
		Me.txtDays = New System.Windows.Forms.TextBox
		Me.lblDays = New System.Windows.Forms.Label
		Me.lblDeleteMessages = New System.Windows.Forms.Label
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.Location = New System.Drawing.Point(136, 104)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(90, 25)
		Me.cmdOK.TabIndex = 3
		Me.cmdOK.Text = "OK"
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.Location = New System.Drawing.Point(232, 104)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
		Me.cmdCancel.TabIndex = 4
		Me.cmdCancel.Text = "Cancel"
		Me.Frame1.Controls.Add(chkEnabled)
		Me.Frame1.Controls.Add(chkDeleteUnread)
		Me.Frame1.Controls.Add(txtDays)
		Me.Frame1.Controls.Add(lblDays)
		Me.Frame1.Controls.Add(lblDeleteMessages)
		Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.Location = New System.Drawing.Point(7, 8)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(311, 88)
		Me.Frame1.TabIndex = 5
		Me.Frame1.TabStop = False
		Me.chkEnabled.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkEnabled.Location = New System.Drawing.Point(11, -1)
		Me.chkEnabled.Name = "chkEnabled"
		Me.chkEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkEnabled.Size = New System.Drawing.Size(249, 17)
		Me.chkEnabled.TabIndex = 0
		Me.chkEnabled.Text = "Delete Messages meeting the following criteria"
		Me.chkDeleteUnread.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDeleteUnread.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDeleteUnread.Location = New System.Drawing.Point(11, 56)
		Me.chkDeleteUnread.Name = "chkDeleteUnread"
		Me.chkDeleteUnread.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDeleteUnread.Size = New System.Drawing.Size(146, 21)
		Me.chkDeleteUnread.TabIndex = 2
		Me.chkDeleteUnread.Text = "Delete Unread Messages"
		Me.txtDays.AcceptsReturn = True
		Me.txtDays.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDays.Location = New System.Drawing.Point(152, 27)
		Me.txtDays.MaxLength = 0
		Me.txtDays.Name = "txtDays"
		Me.txtDays.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDays.Size = New System.Drawing.Size(37, 20)
		Me.txtDays.TabIndex = 1
		Me.txtDays.Text = "0"
		Me.txtDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.lblDays.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDays.Location = New System.Drawing.Point(196, 30)
		Me.lblDays.Name = "lblDays"
		Me.lblDays.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDays.Size = New System.Drawing.Size(30, 17)
		Me.lblDays.TabIndex = 7
		Me.lblDays.Text = "days"
		Me.lblDeleteMessages.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDeleteMessages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDeleteMessages.Location = New System.Drawing.Point(11, 29)
		Me.lblDeleteMessages.Name = "lblDeleteMessages"
		Me.lblDeleteMessages.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDeleteMessages.Size = New System.Drawing.Size(146, 17)
		Me.lblDeleteMessages.TabIndex = 6
		Me.lblDeleteMessages.Text = "Delete messages older than"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = cmdCancel
		Me.ClientSize = New System.Drawing.Size(328, 137)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(cmdCancel)
		Me.Controls.Add(Frame1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmFolderClean"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Folder Cleanup Properties"
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
