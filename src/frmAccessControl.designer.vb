<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAccessControl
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents optDeny As System.Windows.Forms.RadioButton
	Public WithEvents optGrant As System.Windows.Forms.RadioButton
	Public WithEvents lstAddress As System.Windows.Forms.ListBox
	Public WithEvents cmdAdd As System.Windows.Forms.Button
	Public WithEvents cmdDelete As System.Windows.Forms.Button
	Public WithEvents lblDefault As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.optDeny = New System.Windows.Forms.RadioButton
		Me.optGrant = New System.Windows.Forms.RadioButton
		Me.lstAddress = New System.Windows.Forms.ListBox
		Me.cmdAdd = New System.Windows.Forms.Button
		Me.cmdDelete = New System.Windows.Forms.Button
		Me.lblDefault = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.Location = New System.Drawing.Point(264, 288)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
		Me.cmdCancel.TabIndex = 5
		Me.cmdCancel.Text = "Close"
		Me.optDeny.Cursor = System.Windows.Forms.Cursors.Default
		Me.optDeny.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optDeny.Location = New System.Drawing.Point(40, 55)
		Me.optDeny.Name = "optDeny"
		Me.optDeny.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optDeny.Size = New System.Drawing.Size(308, 18)
		Me.optDeny.TabIndex = 1
		Me.optDeny.TabStop = True
		Me.optDeny.Text = "Denied access"
		Me.optGrant.Cursor = System.Windows.Forms.Cursors.Default
		Me.optGrant.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optGrant.Location = New System.Drawing.Point(40, 28)
		Me.optGrant.Name = "optGrant"
		Me.optGrant.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optGrant.Size = New System.Drawing.Size(308, 21)
		Me.optGrant.TabIndex = 0
		Me.optGrant.TabStop = True
		Me.optGrant.Text = "Granted access"
		Me.lstAddress.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstAddress.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstAddress.ItemHeight = 14
		Me.lstAddress.Location = New System.Drawing.Point(8, 104)
		Me.lstAddress.Name = "lstAddress"
		Me.lstAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstAddress.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lstAddress.Size = New System.Drawing.Size(265, 172)
		Me.lstAddress.Sorted = True
		Me.lstAddress.TabIndex = 2
		Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAdd.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAdd.Location = New System.Drawing.Point(280, 104)
		Me.cmdAdd.Name = "cmdAdd"
		Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAdd.Size = New System.Drawing.Size(73, 25)
		Me.cmdAdd.TabIndex = 3
		Me.cmdAdd.Text = "Add..."
		Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDelete.Location = New System.Drawing.Point(280, 136)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDelete.Size = New System.Drawing.Size(73, 25)
		Me.cmdDelete.TabIndex = 4
		Me.cmdDelete.Text = "Remove"
		Me.lblDefault.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDefault.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDefault.Location = New System.Drawing.Point(8, 8)
		Me.lblDefault.Name = "lblDefault"
		Me.lblDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDefault.Size = New System.Drawing.Size(249, 17)
		Me.lblDefault.TabIndex = 7
		Me.lblDefault.Text = "By default, all computers will be:"
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(8, 88)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(249, 17)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "Except those listed below:"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(360, 325)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.optDeny)
		Me.Controls.Add(Me.optGrant)
		Me.Controls.Add(Me.lstAddress)
		Me.Controls.Add(Me.cmdAdd)
		Me.Controls.Add(Me.cmdDelete)
		Me.Controls.Add(Me.lblDefault)
		Me.Controls.Add(Me.Label2)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAccessControl"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Access Control"
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
