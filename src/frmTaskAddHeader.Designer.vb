<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaskAddHeader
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
	Public WithEvents chkStatus As System.Windows.Forms.CheckBox
	Public WithEvents txtHeaderValue As System.Windows.Forms.TextBox
	Public WithEvents txtHeaderItem As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblH1 As System.Windows.Forms.Label
	Public WithEvents lblDescription As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTaskAddHeader))
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.chkStatus = New System.Windows.Forms.CheckBox
		Me.txtHeaderValue = New System.Windows.Forms.TextBox
		Me.txtHeaderItem = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblH1 = New System.Windows.Forms.Label
		Me.lblDescription = New System.Windows.Forms.Label
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Text = "Add Header"
		Me.ClientSize = New System.Drawing.Size(377, 178)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "frmTaskAddHeader"
		Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdOK.Text = "OK"
		Me.AcceptButton = Me.cmdOK
		Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.Size = New System.Drawing.Size(81, 25)
		Me.cmdOK.Location = New System.Drawing.Point(200, 144)
		Me.cmdOK.TabIndex = 3
		Me.cmdOK.CausesValidation = True
		Me.cmdOK.Enabled = True
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.TabStop = True
		Me.cmdOK.Name = "cmdOK"
		Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.CancelButton = Me.cmdCancel
		Me.cmdCancel.Text = "&Cancel"
		Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
		Me.cmdCancel.Location = New System.Drawing.Point(288, 144)
		Me.cmdCancel.TabIndex = 4
		Me.cmdCancel.CausesValidation = True
		Me.cmdCancel.Enabled = True
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.TabStop = True
		Me.cmdCancel.Name = "cmdCancel"
		Me.chkStatus.Text = "Enabled"
		Me.chkStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkStatus.Size = New System.Drawing.Size(121, 17)
		Me.chkStatus.Location = New System.Drawing.Point(11, 54)
		Me.chkStatus.TabIndex = 0
		Me.chkStatus.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.chkStatus.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me.chkStatus.CausesValidation = True
		Me.chkStatus.Enabled = True
		Me.chkStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkStatus.Appearance = System.Windows.Forms.Appearance.Normal
		Me.chkStatus.TabStop = True
		Me.chkStatus.CheckState = System.Windows.Forms.CheckState.Unchecked
		Me.chkStatus.Visible = True
		Me.chkStatus.Name = "chkStatus"
		Me.txtHeaderValue.AutoSize = False
		Me.txtHeaderValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHeaderValue.Size = New System.Drawing.Size(201, 19)
		Me.txtHeaderValue.Location = New System.Drawing.Point(154, 106)
		Me.txtHeaderValue.TabIndex = 2
		Me.txtHeaderValue.AcceptsReturn = True
		Me.txtHeaderValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtHeaderValue.CausesValidation = True
		Me.txtHeaderValue.Enabled = True
		Me.txtHeaderValue.HideSelection = True
		Me.txtHeaderValue.ReadOnly = False
		Me.txtHeaderValue.MaxLength = 0
		Me.txtHeaderValue.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHeaderValue.MultiLine = False
		Me.txtHeaderValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHeaderValue.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtHeaderValue.TabStop = True
		Me.txtHeaderValue.Visible = True
		Me.txtHeaderValue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtHeaderValue.Name = "txtHeaderValue"
		Me.txtHeaderItem.AutoSize = False
		Me.txtHeaderItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtHeaderItem.Size = New System.Drawing.Size(153, 19)
		Me.txtHeaderItem.Location = New System.Drawing.Point(155, 82)
		Me.txtHeaderItem.TabIndex = 1
		Me.txtHeaderItem.AcceptsReturn = True
		Me.txtHeaderItem.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.txtHeaderItem.CausesValidation = True
		Me.txtHeaderItem.Enabled = True
		Me.txtHeaderItem.HideSelection = True
		Me.txtHeaderItem.ReadOnly = False
		Me.txtHeaderItem.MaxLength = 0
		Me.txtHeaderItem.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtHeaderItem.MultiLine = False
		Me.txtHeaderItem.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtHeaderItem.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtHeaderItem.TabStop = True
		Me.txtHeaderItem.Visible = True
		Me.txtHeaderItem.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtHeaderItem.Name = "txtHeaderItem"
		Me.Label2.Text = "Header value:"
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Size = New System.Drawing.Size(113, 17)
		Me.Label2.Location = New System.Drawing.Point(10, 106)
		Me.Label2.TabIndex = 8
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label2.Enabled = True
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.UseMnemonic = True
		Me.Label2.Visible = True
		Me.Label2.AutoSize = False
		Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label2.Name = "Label2"
		Me.Label1.Text = "Header item (e.g. X-Spam:):"
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Size = New System.Drawing.Size(145, 17)
		Me.Label1.Location = New System.Drawing.Point(10, 82)
		Me.Label1.TabIndex = 7
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label1.Enabled = True
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.UseMnemonic = True
		Me.Label1.Visible = True
		Me.Label1.AutoSize = False
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label1.Name = "Label1"
		Me.lblH1.Text = "Action:"
		Me.lblH1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblH1.Size = New System.Drawing.Size(49, 17)
		Me.lblH1.Location = New System.Drawing.Point(8, 8)
		Me.lblH1.TabIndex = 6
		Me.lblH1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblH1.Enabled = True
		Me.lblH1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblH1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblH1.UseMnemonic = True
		Me.lblH1.Visible = True
		Me.lblH1.AutoSize = False
		Me.lblH1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblH1.Name = "lblH1"
		Me.lblDescription.Text = "This action adds a header item to the message. If the header item already exists" & _
		" it will be replaced."
		Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDescription.Size = New System.Drawing.Size(305, 33)
		Me.lblDescription.Location = New System.Drawing.Point(56, 8)
		Me.lblDescription.TabIndex = 5
		Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblDescription.Enabled = True
		Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDescription.UseMnemonic = True
		Me.lblDescription.Visible = True
		Me.lblDescription.AutoSize = False
		Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblDescription.Name = "lblDescription"
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(cmdCancel)
		Me.Controls.Add(chkStatus)
		Me.Controls.Add(txtHeaderValue)
		Me.Controls.Add(txtHeaderItem)
		Me.Controls.Add(Label2)
		Me.Controls.Add(Label1)
		Me.Controls.Add(lblH1)
		Me.Controls.Add(lblDescription)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
