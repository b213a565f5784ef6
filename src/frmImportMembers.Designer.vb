<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportMembers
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
	Public WithEvents cboFileType As System.Windows.Forms.ComboBox
	Public WithEvents cboPassword As System.Windows.Forms.ComboBox
	Public WithEvents cboEmail As System.Windows.Forms.ComboBox
	Public WithEvents cboQualifier As System.Windows.Forms.ComboBox
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdImport As System.Windows.Forms.Button
	Public WithEvents cmdFile As System.Windows.Forms.Button
	Public WithEvents txtFile As System.Windows.Forms.TextBox
	Public WithEvents chkIgnoreFirst As System.Windows.Forms.CheckBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.cboFileType = New System.Windows.Forms.ComboBox
    Me.cboPassword = New System.Windows.Forms.ComboBox
    Me.cboEmail = New System.Windows.Forms.ComboBox
    Me.cboQualifier = New System.Windows.Forms.ComboBox
    Me.cmdClose = New System.Windows.Forms.Button
    Me.cmdImport = New System.Windows.Forms.Button
    Me.cmdFile = New System.Windows.Forms.Button
    Me.txtFile = New System.Windows.Forms.TextBox
    Me.chkIgnoreFirst = New System.Windows.Forms.CheckBox
    Me.Label5 = New System.Windows.Forms.Label
    Me.Label4 = New System.Windows.Forms.Label
    Me.Label1 = New System.Windows.Forms.Label
    Me.Label3 = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.lvwResult = New System.Windows.Forms.ListView
    Me.EmailColumn = New System.Windows.Forms.ColumnHeader
    Me.SuspendLayout()
    '
    'cboFileType
    '
    Me.cboFileType.Cursor = System.Windows.Forms.Cursors.Default
    Me.cboFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboFileType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboFileType.Location = New System.Drawing.Point(136, 72)
    Me.cboFileType.Name = "cboFileType"
    Me.cboFileType.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cboFileType.Size = New System.Drawing.Size(129, 21)
    Me.cboFileType.TabIndex = 3
    '
    'cboPassword
    '
    Me.cboPassword.Cursor = System.Windows.Forms.Cursors.Default
    Me.cboPassword.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboPassword.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboPassword.Location = New System.Drawing.Point(136, 424)
    Me.cboPassword.Name = "cboPassword"
    Me.cboPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cboPassword.Size = New System.Drawing.Size(193, 22)
    Me.cboPassword.TabIndex = 12
    '
    'cboEmail
    '
    Me.cboEmail.Cursor = System.Windows.Forms.Cursors.Default
    Me.cboEmail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboEmail.Location = New System.Drawing.Point(136, 136)
    Me.cboEmail.Name = "cboEmail"
    Me.cboEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cboEmail.Size = New System.Drawing.Size(193, 21)
    Me.cboEmail.TabIndex = 5
    '
    'cboQualifier
    '
    Me.cboQualifier.Cursor = System.Windows.Forms.Cursors.Default
    Me.cboQualifier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboQualifier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cboQualifier.Location = New System.Drawing.Point(136, 104)
    Me.cboQualifier.Name = "cboQualifier"
    Me.cboQualifier.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cboQualifier.Size = New System.Drawing.Size(129, 21)
    Me.cboQualifier.TabIndex = 4
    '
    'cmdClose
    '
    Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdClose.Location = New System.Drawing.Point(248, 328)
    Me.cmdClose.Name = "cmdClose"
    Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdClose.Size = New System.Drawing.Size(81, 25)
    Me.cmdClose.TabIndex = 8
    Me.cmdClose.Text = "Close"
    '
    'cmdImport
    '
    Me.cmdImport.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdImport.Location = New System.Drawing.Point(8, 328)
    Me.cmdImport.Name = "cmdImport"
    Me.cmdImport.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdImport.Size = New System.Drawing.Size(81, 25)
    Me.cmdImport.TabIndex = 7
    Me.cmdImport.Text = "Import"
    '
    'cmdFile
    '
    Me.cmdFile.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdFile.Location = New System.Drawing.Point(8, 8)
    Me.cmdFile.Name = "cmdFile"
    Me.cmdFile.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdFile.Size = New System.Drawing.Size(81, 19)
    Me.cmdFile.TabIndex = 0
    Me.cmdFile.Text = "Select File..."
    '
    'txtFile
    '
    Me.txtFile.AcceptsReturn = True
    Me.txtFile.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.txtFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtFile.Location = New System.Drawing.Point(96, 8)
    Me.txtFile.MaxLength = 0
    Me.txtFile.Name = "txtFile"
    Me.txtFile.ReadOnly = True
    Me.txtFile.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.txtFile.Size = New System.Drawing.Size(233, 20)
    Me.txtFile.TabIndex = 1
    '
    'chkIgnoreFirst
    '
    Me.chkIgnoreFirst.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkIgnoreFirst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkIgnoreFirst.Location = New System.Drawing.Point(8, 40)
    Me.chkIgnoreFirst.Name = "chkIgnoreFirst"
    Me.chkIgnoreFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkIgnoreFirst.Size = New System.Drawing.Size(153, 17)
    Me.chkIgnoreFirst.TabIndex = 2
    Me.chkIgnoreFirst.Text = "Ignore first line"
    '
    'Label5
    '
    Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label5.Location = New System.Drawing.Point(8, 72)
    Me.Label5.Name = "Label5"
    Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label5.Size = New System.Drawing.Size(73, 17)
    Me.Label5.TabIndex = 14
    Me.Label5.Text = "File type:"
    '
    'Label4
    '
    Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.Location = New System.Drawing.Point(8, 424)
    Me.Label4.Name = "Label4"
    Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label4.Size = New System.Drawing.Size(121, 17)
    Me.Label4.TabIndex = 13
    Me.Label4.Text = "Select password column:"
    '
    'Label1
    '
    Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(8, 104)
    Me.Label1.Name = "Label1"
    Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label1.Size = New System.Drawing.Size(73, 17)
    Me.Label1.TabIndex = 11
    Me.Label1.Text = "Text qualifier:"
    '
    'Label3
    '
    Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.Location = New System.Drawing.Point(8, 168)
    Me.Label3.Name = "Label3"
    Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label3.Size = New System.Drawing.Size(313, 17)
    Me.Label3.TabIndex = 10
    Me.Label3.Text = "Preview (only the first 50 lines of the import file are shown):"
    '
    'Label2
    '
    Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.Location = New System.Drawing.Point(8, 136)
    Me.Label2.Name = "Label2"
    Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label2.Size = New System.Drawing.Size(113, 17)
    Me.Label2.TabIndex = 9
    Me.Label2.Text = "Select email column:"
    '
    'lvwResult
    '
    Me.lvwResult.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.EmailColumn})
    Me.lvwResult.Location = New System.Drawing.Point(13, 189)
    Me.lvwResult.Name = "lvwResult"
    Me.lvwResult.Size = New System.Drawing.Size(308, 133)
    Me.lvwResult.TabIndex = 15
    Me.lvwResult.UseCompatibleStateImageBehavior = False
    Me.lvwResult.View = System.Windows.Forms.View.Details
    '
    'EmailColumn
    '
    Me.EmailColumn.Text = "Email"
    Me.EmailColumn.Width = 275
    '
    'frmImportMembers
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.cmdClose
    Me.ClientSize = New System.Drawing.Size(338, 362)
    Me.Controls.Add(Me.lvwResult)
    Me.Controls.Add(Me.cboFileType)
    Me.Controls.Add(Me.cboPassword)
    Me.Controls.Add(Me.cboEmail)
    Me.Controls.Add(Me.cboQualifier)
    Me.Controls.Add(Me.cmdClose)
    Me.Controls.Add(Me.cmdImport)
    Me.Controls.Add(Me.cmdFile)
    Me.Controls.Add(Me.txtFile)
    Me.Controls.Add(Me.chkIgnoreFirst)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.Label2)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmImportMembers"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Import Members"
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
  Friend WithEvents lvwResult As System.Windows.Forms.ListView
  Friend WithEvents EmailColumn As System.Windows.Forms.ColumnHeader
#End Region 
End Class
