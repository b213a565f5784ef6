<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmNewEntry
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
	Public WithEvents cmdChooseDir As System.Windows.Forms.Button
	Public WithEvents lstStatus As System.Windows.Forms.ComboBox
	Public WithEvents txtDirPath As System.Windows.Forms.TextBox
	Public WithEvents txtDescription As System.Windows.Forms.TextBox
	Public WithEvents txtEntryName As System.Windows.Forms.TextBox
	Public WithEvents cmdChooseTgtDir As System.Windows.Forms.Button
	Public WithEvents txtTargetDir As System.Windows.Forms.TextBox
	Public WithEvents optFrequency As System.Windows.Forms.ComboBox
	Public WithEvents txtLogAge As System.Windows.Forms.TextBox
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmdQuit As System.Windows.Forms.Button
	Public WithEvents lblFreq As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents lblDirectory As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblTargetDir As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewEntry))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdChooseDir = New System.Windows.Forms.Button()
		Me.lstStatus = New System.Windows.Forms.ComboBox()
		Me.txtDirPath = New System.Windows.Forms.TextBox()
		Me.txtDescription = New System.Windows.Forms.TextBox()
		Me.txtEntryName = New System.Windows.Forms.TextBox()
		Me.cmdChooseTgtDir = New System.Windows.Forms.Button()
		Me.txtTargetDir = New System.Windows.Forms.TextBox()
		Me.optFrequency = New System.Windows.Forms.ComboBox()
		Me.txtLogAge = New System.Windows.Forms.TextBox()
		Me.cmdSave = New System.Windows.Forms.Button()
		Me.cmdQuit = New System.Windows.Forms.Button()
		Me.lblFreq = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.lblDirectory = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.lblTargetDir = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'cmdChooseDir
		'
		Me.cmdChooseDir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdChooseDir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdChooseDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdChooseDir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdChooseDir.Location = New System.Drawing.Point(232, 248)
		Me.cmdChooseDir.Name = "cmdChooseDir"
		Me.cmdChooseDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdChooseDir.Size = New System.Drawing.Size(73, 21)
		Me.cmdChooseDir.TabIndex = 6
		Me.cmdChooseDir.Text = "Browse..."
		Me.cmdChooseDir.UseVisualStyleBackColor = False
		'
		'lstStatus
		'
		Me.lstStatus.BackColor = System.Drawing.SystemColors.Window
		Me.lstStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.lstStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstStatus.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstStatus.Location = New System.Drawing.Point(56, 128)
		Me.lstStatus.Name = "lstStatus"
		Me.lstStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstStatus.Size = New System.Drawing.Size(137, 21)
		Me.lstStatus.TabIndex = 2
		'
		'txtDirPath
		'
		Me.txtDirPath.AcceptsReturn = True
		Me.txtDirPath.BackColor = System.Drawing.SystemColors.Window
		Me.txtDirPath.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDirPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDirPath.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDirPath.Location = New System.Drawing.Point(8, 248)
		Me.txtDirPath.MaxLength = 0
		Me.txtDirPath.Name = "txtDirPath"
		Me.txtDirPath.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDirPath.Size = New System.Drawing.Size(217, 21)
		Me.txtDirPath.TabIndex = 5
		'
		'txtDescription
		'
		Me.txtDescription.AcceptsReturn = True
		Me.txtDescription.BackColor = System.Drawing.SystemColors.Window
		Me.txtDescription.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDescription.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDescription.Location = New System.Drawing.Point(8, 80)
		Me.txtDescription.MaxLength = 0
		Me.txtDescription.Name = "txtDescription"
		Me.txtDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDescription.Size = New System.Drawing.Size(297, 35)
		Me.txtDescription.TabIndex = 1
		'
		'txtEntryName
		'
		Me.txtEntryName.AcceptsReturn = True
		Me.txtEntryName.BackColor = System.Drawing.SystemColors.Window
		Me.txtEntryName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtEntryName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtEntryName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtEntryName.Location = New System.Drawing.Point(48, 32)
		Me.txtEntryName.MaxLength = 0
		Me.txtEntryName.Name = "txtEntryName"
		Me.txtEntryName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtEntryName.Size = New System.Drawing.Size(257, 19)
		Me.txtEntryName.TabIndex = 0
		'
		'cmdChooseTgtDir
		'
		Me.cmdChooseTgtDir.BackColor = System.Drawing.SystemColors.Control
		Me.cmdChooseTgtDir.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdChooseTgtDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdChooseTgtDir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdChooseTgtDir.Location = New System.Drawing.Point(232, 304)
		Me.cmdChooseTgtDir.Name = "cmdChooseTgtDir"
		Me.cmdChooseTgtDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdChooseTgtDir.Size = New System.Drawing.Size(73, 21)
		Me.cmdChooseTgtDir.TabIndex = 8
		Me.cmdChooseTgtDir.Text = "Browse..."
		Me.cmdChooseTgtDir.UseVisualStyleBackColor = False
		'
		'txtTargetDir
		'
		Me.txtTargetDir.AcceptsReturn = True
		Me.txtTargetDir.BackColor = System.Drawing.SystemColors.Window
		Me.txtTargetDir.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTargetDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTargetDir.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTargetDir.Location = New System.Drawing.Point(8, 304)
		Me.txtTargetDir.MaxLength = 0
		Me.txtTargetDir.Name = "txtTargetDir"
		Me.txtTargetDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTargetDir.Size = New System.Drawing.Size(217, 19)
		Me.txtTargetDir.TabIndex = 7
		'
		'optFrequency
		'
		Me.optFrequency.BackColor = System.Drawing.SystemColors.Window
		Me.optFrequency.Cursor = System.Windows.Forms.Cursors.Default
		Me.optFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.optFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optFrequency.ForeColor = System.Drawing.SystemColors.WindowText
		Me.optFrequency.Location = New System.Drawing.Point(104, 160)
		Me.optFrequency.Name = "optFrequency"
		Me.optFrequency.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optFrequency.Size = New System.Drawing.Size(89, 21)
		Me.optFrequency.TabIndex = 3
		'
		'txtLogAge
		'
		Me.txtLogAge.AcceptsReturn = True
		Me.txtLogAge.BackColor = System.Drawing.SystemColors.Window
		Me.txtLogAge.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLogAge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLogAge.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLogAge.Location = New System.Drawing.Point(200, 192)
		Me.txtLogAge.MaxLength = 0
		Me.txtLogAge.Name = "txtLogAge"
		Me.txtLogAge.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLogAge.Size = New System.Drawing.Size(41, 19)
		Me.txtLogAge.TabIndex = 4
		Me.txtLogAge.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'cmdSave
		'
		Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSave.Location = New System.Drawing.Point(152, 344)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSave.Size = New System.Drawing.Size(73, 25)
		Me.cmdSave.TabIndex = 9
		Me.cmdSave.Text = "Save"
		Me.cmdSave.UseVisualStyleBackColor = False
		'
		'cmdQuit
		'
		Me.cmdQuit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdQuit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdQuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdQuit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdQuit.Location = New System.Drawing.Point(232, 344)
		Me.cmdQuit.Name = "cmdQuit"
		Me.cmdQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdQuit.Size = New System.Drawing.Size(73, 25)
		Me.cmdQuit.TabIndex = 10
		Me.cmdQuit.Text = "Cancel"
		Me.cmdQuit.UseVisualStyleBackColor = False
		'
		'lblFreq
		'
		Me.lblFreq.BackColor = System.Drawing.SystemColors.Control
		Me.lblFreq.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFreq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFreq.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFreq.Location = New System.Drawing.Point(248, 192)
		Me.lblFreq.Name = "lblFreq"
		Me.lblFreq.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFreq.Size = New System.Drawing.Size(57, 25)
		Me.lblFreq.TabIndex = 19
		Me.lblFreq.Text = "days"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(8, 128)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(41, 17)
		Me.Label5.TabIndex = 18
		Me.Label5.Text = "Status:"
		'
		'lblDirectory
		'
		Me.lblDirectory.BackColor = System.Drawing.SystemColors.Control
		Me.lblDirectory.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDirectory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDirectory.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDirectory.Location = New System.Drawing.Point(8, 232)
		Me.lblDirectory.Name = "lblDirectory"
		Me.lblDirectory.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDirectory.Size = New System.Drawing.Size(297, 17)
		Me.lblDirectory.TabIndex = 17
		Me.lblDirectory.Text = "Path of the directory to be archived:"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(8, 64)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(225, 17)
		Me.Label3.TabIndex = 16
		Me.Label3.Text = "Description:"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(8, 160)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(113, 17)
		Me.Label4.TabIndex = 15
		Me.Label4.Text = "Archive frequency:"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 32)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(49, 17)
		Me.Label1.TabIndex = 14
		Me.Label1.Text = " Name:"
		'
		'lblTargetDir
		'
		Me.lblTargetDir.BackColor = System.Drawing.SystemColors.Control
		Me.lblTargetDir.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTargetDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTargetDir.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTargetDir.Location = New System.Drawing.Point(8, 288)
		Me.lblTargetDir.Name = "lblTargetDir"
		Me.lblTargetDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTargetDir.Size = New System.Drawing.Size(193, 17)
		Me.lblTargetDir.TabIndex = 13
		Me.lblTargetDir.Text = "Target path for archived files:"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 192)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(209, 17)
		Me.Label2.TabIndex = 12
		Me.Label2.Text = "Length of time to keep logs unarchived:"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(8, 8)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(209, 25)
		Me.Label6.TabIndex = 11
		Me.Label6.Text = "Please specify the details for this entry."
		'
		'frmNewEntry
		'
		Me.AcceptButton = Me.cmdSave
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdQuit
		Me.ClientSize = New System.Drawing.Size(314, 379)
		Me.Controls.Add(Me.cmdChooseDir)
		Me.Controls.Add(Me.lstStatus)
		Me.Controls.Add(Me.txtDirPath)
		Me.Controls.Add(Me.txtDescription)
		Me.Controls.Add(Me.txtEntryName)
		Me.Controls.Add(Me.cmdChooseTgtDir)
		Me.Controls.Add(Me.txtTargetDir)
		Me.Controls.Add(Me.optFrequency)
		Me.Controls.Add(Me.txtLogAge)
		Me.Controls.Add(Me.cmdSave)
		Me.Controls.Add(Me.cmdQuit)
		Me.Controls.Add(Me.lblFreq)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.lblDirectory)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.lblTargetDir)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label6)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(652, 376)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmNewEntry"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Log Archive Properties"
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
