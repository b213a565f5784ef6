<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmImportUsers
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
	Public WithEvents cmdLoadDomains As System.Windows.Forms.Button
	Public WithEvents cmdSelectAll As System.Windows.Forms.Button
	Public WithEvents cboDomains As System.Windows.Forms.ComboBox
	Public WithEvents cboDomain As System.Windows.Forms.ComboBox
	Public WithEvents chkCreateEmail As System.Windows.Forms.CheckBox
	Public WithEvents chkQuota As System.Windows.Forms.CheckBox
	Public WithEvents chkRandom As System.Windows.Forms.CheckBox
	Public WithEvents lstUsers As System.Windows.Forms.CheckedListBox
	Public WithEvents txtQuota As System.Windows.Forms.TextBox
	Public WithEvents txtPassword As System.Windows.Forms.TextBox
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdImport As System.Windows.Forms.Button
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportUsers))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdLoadDomains = New System.Windows.Forms.Button
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.cboDomains = New System.Windows.Forms.ComboBox
        Me.cboDomain = New System.Windows.Forms.ComboBox
        Me.chkCreateEmail = New System.Windows.Forms.CheckBox
        Me.chkQuota = New System.Windows.Forms.CheckBox
        Me.chkRandom = New System.Windows.Forms.CheckBox
        Me.lstUsers = New System.Windows.Forms.CheckedListBox
        Me.txtQuota = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdImport = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdLoadDomains
        '
        Me.cmdLoadDomains.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLoadDomains.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoadDomains.Location = New System.Drawing.Point(288, 24)
        Me.cmdLoadDomains.Name = "cmdLoadDomains"
        Me.cmdLoadDomains.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLoadDomains.Size = New System.Drawing.Size(89, 21)
        Me.cmdLoadDomains.TabIndex = 1
        Me.cmdLoadDomains.Text = "Load Domains"
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectAll.Location = New System.Drawing.Point(336, 56)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectAll.Size = New System.Drawing.Size(41, 17)
        Me.cmdSelectAll.TabIndex = 2
        Me.cmdSelectAll.Text = "All"
        '
        'cboDomains
        '
        Me.cboDomains.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDomains.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDomains.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDomains.Location = New System.Drawing.Point(8, 24)
        Me.cboDomains.Name = "cboDomains"
        Me.cboDomains.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDomains.Size = New System.Drawing.Size(273, 21)
        Me.cboDomains.TabIndex = 0
        '
        'cboDomain
        '
        Me.cboDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDomain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDomain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDomain.Location = New System.Drawing.Point(120, 408)
        Me.cboDomain.Name = "cboDomain"
        Me.cboDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDomain.Size = New System.Drawing.Size(257, 21)
        Me.cboDomain.TabIndex = 9
        '
        'chkCreateEmail
        '
        Me.chkCreateEmail.Checked = True
        Me.chkCreateEmail.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCreateEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCreateEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCreateEmail.Location = New System.Drawing.Point(8, 384)
        Me.chkCreateEmail.Name = "chkCreateEmail"
        Me.chkCreateEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCreateEmail.Size = New System.Drawing.Size(233, 17)
        Me.chkCreateEmail.TabIndex = 8
        Me.chkCreateEmail.Text = "Create email address for users"
        '
        'chkQuota
        '
        Me.chkQuota.Checked = True
        Me.chkQuota.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkQuota.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkQuota.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkQuota.Location = New System.Drawing.Point(176, 328)
        Me.chkQuota.Name = "chkQuota"
        Me.chkQuota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkQuota.Size = New System.Drawing.Size(157, 17)
        Me.chkQuota.TabIndex = 5
        Me.chkQuota.Text = "Unlimited quota"
        '
        'chkRandom
        '
        Me.chkRandom.Checked = True
        Me.chkRandom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRandom.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRandom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRandom.Location = New System.Drawing.Point(176, 352)
        Me.chkRandom.Name = "chkRandom"
        Me.chkRandom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRandom.Size = New System.Drawing.Size(197, 17)
        Me.chkRandom.TabIndex = 7
        Me.chkRandom.Text = "Use random initial passwords"
        '
        'lstUsers
        '
        Me.lstUsers.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstUsers.Location = New System.Drawing.Point(8, 72)
        Me.lstUsers.Name = "lstUsers"
        Me.lstUsers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstUsers.Size = New System.Drawing.Size(369, 244)
        Me.lstUsers.Sorted = True
        Me.lstUsers.TabIndex = 3
        '
        'txtQuota
        '
        Me.txtQuota.AcceptsReturn = True
        Me.txtQuota.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQuota.Enabled = False
        Me.txtQuota.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuota.Location = New System.Drawing.Point(96, 328)
        Me.txtQuota.MaxLength = 0
        Me.txtQuota.Name = "txtQuota"
        Me.txtQuota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQuota.Size = New System.Drawing.Size(65, 20)
        Me.txtQuota.TabIndex = 4
        Me.txtQuota.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.Enabled = False
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(96, 352)
        Me.txtPassword.MaxLength = 0
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(65, 20)
        Me.txtPassword.TabIndex = 6
        '
        'cmdClose
        '
        Me.cmdClose.CausesValidation = False
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(296, 448)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(81, 25)
        Me.cmdClose.TabIndex = 11
        Me.cmdClose.Text = "Close"
        '
        'cmdImport
        '
        Me.cmdImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImport.Location = New System.Drawing.Point(8, 448)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImport.Size = New System.Drawing.Size(81, 25)
        Me.cmdImport.TabIndex = 10
        Me.cmdImport.Text = "Import"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(161, 17)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Select domain:"
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(40, 408)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(81, 17)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Using Domain:"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(209, 17)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Select users to add to this Post Office:"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 328)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(81, 17)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Initial Quota:"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 353)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(92, 17)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Initial Password:"
        '
        'frmImportUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(385, 484)
        Me.Controls.Add(Me.cmdLoadDomains)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.cboDomains)
        Me.Controls.Add(Me.cboDomain)
        Me.Controls.Add(Me.chkCreateEmail)
        Me.Controls.Add(Me.chkQuota)
        Me.Controls.Add(Me.chkRandom)
        Me.Controls.Add(Me.lstUsers)
        Me.Controls.Add(Me.txtQuota)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportUsers"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import Users"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
