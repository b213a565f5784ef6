<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSPFActions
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
	Public WithEvents Combo6 As System.Windows.Forms.ComboBox
	Public WithEvents Combo5 As System.Windows.Forms.ComboBox
	Public WithEvents Combo4 As System.Windows.Forms.ComboBox
	Public WithEvents Combo3 As System.Windows.Forms.ComboBox
	Public WithEvents Combo2 As System.Windows.Forms.ComboBox
	Public WithEvents Combo1 As System.Windows.Forms.ComboBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cboActionPass As System.Windows.Forms.ComboBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSPFActions))
Me.components = New System.ComponentModel.Container()
Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
Me.Combo6 = New System.Windows.Forms.ComboBox
Me.Combo5 = New System.Windows.Forms.ComboBox
Me.Combo4 = New System.Windows.Forms.ComboBox
Me.Combo3 = New System.Windows.Forms.ComboBox
Me.Combo2 = New System.Windows.Forms.ComboBox
Me.Combo1 = New System.Windows.Forms.ComboBox
Me.cmdOK = New System.Windows.Forms.Button
Me.cboActionPass = New System.Windows.Forms.ComboBox
Me.Label2 = New System.Windows.Forms.Label
Me.Label1 = New System.Windows.Forms.Label
Me.SuspendLayout()
Me.ToolTip1.Active = True
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.Text = "Actions"
Me.ClientSize = New System.Drawing.Size(455, 279)
Me.Location = New System.Drawing.Point(3, 22)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.ControlBox = True
Me.Enabled = True
Me.KeyPreview = False
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.HelpButton = False
Me.WindowState = System.Windows.Forms.FormWindowState.Normal
Me.Name = "frmSPFActions"
Me.Combo6.Size = New System.Drawing.Size(169, 21)
Me.Combo6.Location = New System.Drawing.Point(168, 48)
Me.Combo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.Combo6.TabIndex = 9
Me.Combo6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Combo6.CausesValidation = True
Me.Combo6.Enabled = True
Me.Combo6.IntegralHeight = True
Me.Combo6.Cursor = System.Windows.Forms.Cursors.Default
Me.Combo6.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Combo6.Sorted = False
Me.Combo6.TabStop = True
Me.Combo6.Visible = True
Me.Combo6.Name = "Combo6"
Me.Combo5.Size = New System.Drawing.Size(169, 21)
Me.Combo5.Location = New System.Drawing.Point(168, 80)
Me.Combo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.Combo5.TabIndex = 8
Me.Combo5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Combo5.CausesValidation = True
Me.Combo5.Enabled = True
Me.Combo5.IntegralHeight = True
Me.Combo5.Cursor = System.Windows.Forms.Cursors.Default
Me.Combo5.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Combo5.Sorted = False
Me.Combo5.TabStop = True
Me.Combo5.Visible = True
Me.Combo5.Name = "Combo5"
Me.Combo4.Size = New System.Drawing.Size(169, 21)
Me.Combo4.Location = New System.Drawing.Point(168, 112)
Me.Combo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.Combo4.TabIndex = 7
Me.Combo4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Combo4.CausesValidation = True
Me.Combo4.Enabled = True
Me.Combo4.IntegralHeight = True
Me.Combo4.Cursor = System.Windows.Forms.Cursors.Default
Me.Combo4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Combo4.Sorted = False
Me.Combo4.TabStop = True
Me.Combo4.Visible = True
Me.Combo4.Name = "Combo4"
Me.Combo3.Size = New System.Drawing.Size(169, 21)
Me.Combo3.Location = New System.Drawing.Point(168, 144)
Me.Combo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.Combo3.TabIndex = 6
Me.Combo3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Combo3.CausesValidation = True
Me.Combo3.Enabled = True
Me.Combo3.IntegralHeight = True
Me.Combo3.Cursor = System.Windows.Forms.Cursors.Default
Me.Combo3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Combo3.Sorted = False
Me.Combo3.TabStop = True
Me.Combo3.Visible = True
Me.Combo3.Name = "Combo3"
Me.Combo2.Size = New System.Drawing.Size(169, 21)
Me.Combo2.Location = New System.Drawing.Point(168, 176)
Me.Combo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.Combo2.TabIndex = 5
Me.Combo2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Combo2.CausesValidation = True
Me.Combo2.Enabled = True
Me.Combo2.IntegralHeight = True
Me.Combo2.Cursor = System.Windows.Forms.Cursors.Default
Me.Combo2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Combo2.Sorted = False
Me.Combo2.TabStop = True
Me.Combo2.Visible = True
Me.Combo2.Name = "Combo2"
Me.Combo1.Size = New System.Drawing.Size(169, 21)
Me.Combo1.Location = New System.Drawing.Point(168, 208)
Me.Combo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.Combo1.TabIndex = 4
Me.Combo1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Combo1.CausesValidation = True
Me.Combo1.Enabled = True
Me.Combo1.IntegralHeight = True
Me.Combo1.Cursor = System.Windows.Forms.Cursors.Default
Me.Combo1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Combo1.Sorted = False
Me.Combo1.TabStop = True
Me.Combo1.Visible = True
Me.Combo1.Name = "Combo1"
Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
Me.cmdOK.Text = "OK"
Me.cmdOK.Size = New System.Drawing.Size(105, 25)
Me.cmdOK.Location = New System.Drawing.Point(144, 240)
Me.cmdOK.TabIndex = 2
Me.cmdOK.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdOK.CausesValidation = True
Me.cmdOK.Enabled = True
Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdOK.TabStop = True
Me.cmdOK.Name = "cmdOK"
Me.cboActionPass.Size = New System.Drawing.Size(169, 21)
Me.cboActionPass.Location = New System.Drawing.Point(168, 16)
Me.cboActionPass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboActionPass.TabIndex = 0
Me.cboActionPass.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cboActionPass.CausesValidation = True
Me.cboActionPass.Enabled = True
Me.cboActionPass.IntegralHeight = True
Me.cboActionPass.Cursor = System.Windows.Forms.Cursors.Default
Me.cboActionPass.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cboActionPass.Sorted = False
Me.cboActionPass.TabStop = True
Me.cboActionPass.Visible = True
Me.cboActionPass.Name = "cboActionPass"
Me.Label2.Text = "Fail:"
Me.Label2.Size = New System.Drawing.Size(153, 17)
Me.Label2.Location = New System.Drawing.Point(8, 48)
Me.Label2.TabIndex = 3
Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
Me.Label2.Enabled = True
Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label2.UseMnemonic = True
Me.Label2.Visible = True
Me.Label2.AutoSize = False
Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
Me.Label2.Name = "Label2"
Me.Label1.Text = "Pass:"
Me.Label1.Size = New System.Drawing.Size(145, 17)
Me.Label1.Location = New System.Drawing.Point(8, 16)
Me.Label1.TabIndex = 1
Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
Me.Label1.Enabled = True
Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label1.UseMnemonic = True
Me.Label1.Visible = True
Me.Label1.AutoSize = False
Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
Me.Label1.Name = "Label1"
Me.Controls.Add(Combo6)
Me.Controls.Add(Combo5)
Me.Controls.Add(Combo4)
Me.Controls.Add(Combo3)
Me.Controls.Add(Combo2)
Me.Controls.Add(Combo1)
Me.Controls.Add(cmdOK)
Me.Controls.Add(cboActionPass)
Me.Controls.Add(Label2)
Me.Controls.Add(Label1)
Me.ResumeLayout(False)
Me.PerformLayout()
	End Sub
#End Region 
End Class
