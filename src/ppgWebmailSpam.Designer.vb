<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgWebmailSpam

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Visual Basic Form Designer
	'It can be modified using the Visual Basic Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.frMarkAsSpam = New System.Windows.Forms.GroupBox
		Me.cboSpam = New System.Windows.Forms.ComboBox
		Me.txtSpam = New System.Windows.Forms.TextBox
		Me.cmdBrowse = New System.Windows.Forms.Button
		Me.chkReportAsSpam = New System.Windows.Forms.CheckBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frMarkAsSpam.SuspendLayout()
		Me.SuspendLayout()
		'
		'frMarkAsSpam
		'
		Me.frMarkAsSpam.Controls.Add(Me.cboSpam)
		Me.frMarkAsSpam.Controls.Add(Me.txtSpam)
		Me.frMarkAsSpam.Controls.Add(Me.cmdBrowse)
		Me.frMarkAsSpam.Controls.Add(Me.chkReportAsSpam)
		Me.frMarkAsSpam.Controls.Add(Me.Label3)
		Me.frMarkAsSpam.Controls.Add(Me.Label4)
		Me.frMarkAsSpam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frMarkAsSpam.Location = New System.Drawing.Point(8, 8)
		Me.frMarkAsSpam.Name = "frMarkAsSpam"
		Me.frMarkAsSpam.Padding = New System.Windows.Forms.Padding(0)
		Me.frMarkAsSpam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frMarkAsSpam.Size = New System.Drawing.Size(329, 158)
		Me.frMarkAsSpam.TabIndex = 0
		Me.frMarkAsSpam.TabStop = False
		Me.frMarkAsSpam.Visible = False
		'
		'cboSpam
		'
		Me.cboSpam.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboSpam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSpam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboSpam.Location = New System.Drawing.Point(8, 64)
		Me.cboSpam.Name = "cboSpam"
		Me.cboSpam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboSpam.Size = New System.Drawing.Size(297, 21)
		Me.cboSpam.TabIndex = 2
		'
		'txtSpam
		'
		Me.txtSpam.AcceptsReturn = True
		Me.txtSpam.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSpam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpam.Location = New System.Drawing.Point(8, 112)
		Me.txtSpam.MaxLength = 0
		Me.txtSpam.Name = "txtSpam"
		Me.txtSpam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSpam.Size = New System.Drawing.Size(225, 19)
		Me.txtSpam.TabIndex = 3
		'
		'cmdBrowse
		'
		Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdBrowse.Location = New System.Drawing.Point(240, 112)
		Me.cmdBrowse.Name = "cmdBrowse"
		Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBrowse.Size = New System.Drawing.Size(65, 19)
		Me.cmdBrowse.TabIndex = 4
		Me.cmdBrowse.Text = "Browse"
		'
		'chkReportAsSpam
		'
		Me.chkReportAsSpam.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkReportAsSpam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkReportAsSpam.Location = New System.Drawing.Point(8, 0)
		Me.chkReportAsSpam.Name = "chkReportAsSpam"
		Me.chkReportAsSpam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkReportAsSpam.Size = New System.Drawing.Size(161, 17)
		Me.chkReportAsSpam.TabIndex = 1
		Me.chkReportAsSpam.Text = "Report as spam menu option"
		'
		'Label3
		'
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.Location = New System.Drawing.Point(8, 24)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(305, 33)
		Me.Label3.TabIndex = 6
		Me.Label3.Text = "The 'Report as spam' menu option for web mail users can perform various actions."
		'
		'Label4
		'
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.Location = New System.Drawing.Point(8, 96)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(169, 17)
		Me.Label4.TabIndex = 5
		Me.Label4.Text = "Global spam folder:"
		'
		'ppgWebmailSpam
		'
		Me.Controls.Add(Me.frMarkAsSpam)
		Me.Name = "ppgWebmailSpam"
		Me.Size = New System.Drawing.Size(344, 301)
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frMarkAsSpam.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents cboSpam As System.Windows.Forms.ComboBox
	Friend WithEvents txtSpam As System.Windows.Forms.TextBox
	Friend WithEvents cmdBrowse As System.Windows.Forms.Button
  Friend WithEvents chkReportAsSpam As System.Windows.Forms.CheckBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents frMarkAsSpam As System.Windows.Forms.GroupBox
End Class
