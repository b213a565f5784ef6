<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogPurgeSettings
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
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdEdit As System.Windows.Forms.Button
	Public WithEvents _lvLogDirs_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvLogDirs_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvLogDirs_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvLogDirs_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
    Public WithEvents lvLogDirs As System.Windows.Forms.ListView
	Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdAdd As System.Windows.Forms.Button
	Public WithEvents lblDescription As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogPurgeSettings))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdClose = New System.Windows.Forms.Button
		Me.cmdEdit = New System.Windows.Forms.Button
		Me.lvLogDirs = New System.Windows.Forms.ListView
		Me._lvLogDirs_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
		Me._lvLogDirs_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
		Me._lvLogDirs_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
		Me._lvLogDirs_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader
		Me.cmdDelete = New System.Windows.Forms.Button
		Me.cmdAdd = New System.Windows.Forms.Button
		Me.lblDescription = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(464, 288)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(81, 25)
		Me.cmdClose.TabIndex = 4
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = False
		Me.cmdEdit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEdit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdEdit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEdit.Location = New System.Drawing.Point(376, 288)
		Me.cmdEdit.Name = "cmdEdit"
		Me.cmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEdit.Size = New System.Drawing.Size(81, 25)
		Me.cmdEdit.TabIndex = 3
		Me.cmdEdit.Text = "&Properties..."
		Me.cmdEdit.UseVisualStyleBackColor = False
		Me.lvLogDirs.BackColor = System.Drawing.SystemColors.Window
		Me.lvLogDirs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lvLogDirs_ColumnHeader_1, Me._lvLogDirs_ColumnHeader_2, Me._lvLogDirs_ColumnHeader_3, Me._lvLogDirs_ColumnHeader_4})
		Me.lvLogDirs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvLogDirs.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lvLogDirs.FullRowSelect = True
		Me.lvLogDirs.HideSelection = False
		Me.lvLogDirs.LabelWrap = False
		Me.lvLogDirs.Location = New System.Drawing.Point(8, 48)
		Me.lvLogDirs.Name = "lvLogDirs"
		Me.lvLogDirs.Size = New System.Drawing.Size(537, 233)
		Me.lvLogDirs.TabIndex = 0
		Me.lvLogDirs.UseCompatibleStateImageBehavior = False
		Me.lvLogDirs.View = System.Windows.Forms.View.Details
		Me._lvLogDirs_ColumnHeader_1.Text = "Service Name"
		Me._lvLogDirs_ColumnHeader_1.Width = 170
		Me._lvLogDirs_ColumnHeader_2.Text = "Description"
		Me._lvLogDirs_ColumnHeader_2.Width = 405
		Me._lvLogDirs_ColumnHeader_3.Text = "Archive Age"
		Me._lvLogDirs_ColumnHeader_3.Width = 170
		Me._lvLogDirs_ColumnHeader_4.Text = "Status"
		Me._lvLogDirs_ColumnHeader_4.Width = 170
		Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDelete.Location = New System.Drawing.Point(288, 288)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDelete.Size = New System.Drawing.Size(81, 25)
		Me.cmdDelete.TabIndex = 2
		Me.cmdDelete.Text = "Delete..."
		Me.cmdDelete.UseVisualStyleBackColor = False
		Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAdd.Location = New System.Drawing.Point(200, 288)
		Me.cmdAdd.Name = "cmdAdd"
		Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAdd.Size = New System.Drawing.Size(81, 25)
		Me.cmdAdd.TabIndex = 1
		Me.cmdAdd.Text = "Add..."
		Me.cmdAdd.UseVisualStyleBackColor = False
		Me.lblDescription.BackColor = System.Drawing.SystemColors.Control
		Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDescription.Location = New System.Drawing.Point(8, 8)
		Me.lblDescription.Name = "lblDescription"
		Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDescription.Size = New System.Drawing.Size(537, 41)
		Me.lblDescription.TabIndex = 5
		Me.lblDescription.Text = resources.GetString("lblDescription.Text")
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdClose
		Me.ClientSize = New System.Drawing.Size(556, 322)
		Me.Controls.Add(cmdClose)
		Me.Controls.Add(cmdEdit)
		Me.Controls.Add(lvLogDirs)
		Me.Controls.Add(cmdDelete)
		Me.Controls.Add(cmdAdd)
		Me.Controls.Add(lblDescription)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(535, 429)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmLogPurgeSettings"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Log Archive Settings"
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
