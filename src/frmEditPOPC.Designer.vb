<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmEditPOPC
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents txtMailserver As System.Windows.Forms.TextBox
	Public WithEvents txtUsername As System.Windows.Forms.TextBox
	Public WithEvents txtPassword As System.Windows.Forms.TextBox
	Public WithEvents chkAPOP As System.Windows.Forms.CheckBox
	Public WithEvents txtPort As System.Windows.Forms.TextBox
	Public WithEvents chkOnlynew As System.Windows.Forms.CheckBox
	Public WithEvents chkEnabled As System.Windows.Forms.CheckBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmEditPOPC))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtMailserver = New System.Windows.Forms.TextBox
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.chkAPOP = New System.Windows.Forms.CheckBox
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.chkOnlynew = New System.Windows.Forms.CheckBox
        Me.chkEnabled = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'frmEditPOPC
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "POP Retrieval"
        Me.ClientSize = New System.Drawing.Size(232, 265)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmEditPOPC"
        '
        'cmdCancel
        '
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CancelButton = Me.cmdCancel
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
        Me.cmdCancel.Location = New System.Drawing.Point(136, 232)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.CausesValidation = True
        Me.cmdCancel.Enabled = True
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.TabStop = True
        Me.cmdCancel.Name = "cmdCancel"
        '
        'cmdOK
        '
        Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdOK.Text = "OK"
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Size = New System.Drawing.Size(89, 25)
        Me.cmdOK.Location = New System.Drawing.Point(8, 232)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.CausesValidation = True
        Me.cmdOK.Enabled = True
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.TabStop = True
        Me.cmdOK.Name = "cmdOK"
        '
        'txtMailserver
        '
        Me.txtMailserver.AutoSize = False
        Me.txtMailserver.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMailserver.Size = New System.Drawing.Size(129, 19)
        Me.txtMailserver.Location = New System.Drawing.Point(80, 8)
        Me.txtMailserver.TabIndex = 0
        Me.txtMailserver.AcceptsReturn = True
        Me.txtMailserver.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtMailserver.CausesValidation = True
        Me.txtMailserver.Enabled = True
        Me.txtMailserver.HideSelection = True
        Me.txtMailserver.ReadOnly = False
        Me.txtMailserver.Maxlength = 0
        Me.txtMailserver.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMailserver.MultiLine = False
        Me.txtMailserver.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMailserver.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMailserver.TabStop = True
        Me.txtMailserver.Visible = True
        Me.txtMailserver.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtMailserver.Name = "txtMailserver"
        '
        'txtUsername
        '
        Me.txtUsername.AutoSize = False
        Me.txtUsername.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsername.Size = New System.Drawing.Size(129, 19)
        Me.txtUsername.Location = New System.Drawing.Point(80, 64)
        Me.txtUsername.TabIndex = 2
        Me.txtUsername.AcceptsReturn = True
        Me.txtUsername.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtUsername.CausesValidation = True
        Me.txtUsername.Enabled = True
        Me.txtUsername.HideSelection = True
        Me.txtUsername.ReadOnly = False
        Me.txtUsername.Maxlength = 0
        Me.txtUsername.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUsername.MultiLine = False
        Me.txtUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUsername.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUsername.TabStop = True
        Me.txtUsername.Visible = True
        Me.txtUsername.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtUsername.Name = "txtUsername"
        '
        'txtPassword
        '
        Me.txtPassword.AutoSize = False
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Size = New System.Drawing.Size(129, 19)
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassword.Location = New System.Drawing.Point(80, 88)
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.TabIndex = 3
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtPassword.CausesValidation = True
        Me.txtPassword.Enabled = True
        Me.txtPassword.HideSelection = True
        Me.txtPassword.ReadOnly = False
        Me.txtPassword.Maxlength = 0
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.MultiLine = False
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPassword.TabStop = True
        Me.txtPassword.Visible = True
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPassword.Name = "txtPassword"
        '
        'chkAPOP
        '
        Me.chkAPOP.Text = "This server requires APOP authentication"
        Me.chkAPOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAPOP.Size = New System.Drawing.Size(225, 17)
        Me.chkAPOP.Location = New System.Drawing.Point(8, 128)
        Me.chkAPOP.TabIndex = 4
        Me.chkAPOP.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkAPOP.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.chkAPOP.CausesValidation = True
        Me.chkAPOP.Enabled = True
        Me.chkAPOP.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAPOP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAPOP.Appearance = System.Windows.Forms.Appearance.Normal
        Me.chkAPOP.TabStop = True
        Me.chkAPOP.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.chkAPOP.Visible = True
        Me.chkAPOP.Name = "chkAPOP"
        '
        'txtPort
        '
        Me.txtPort.AutoSize = False
        Me.txtPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPort.Size = New System.Drawing.Size(57, 19)
        Me.txtPort.Location = New System.Drawing.Point(80, 35)
        Me.txtPort.TabIndex = 1
        Me.txtPort.AcceptsReturn = True
        Me.txtPort.CausesValidation = True
        Me.txtPort.Enabled = True
        Me.txtPort.HideSelection = True
        Me.txtPort.ReadOnly = False
        Me.txtPort.Maxlength = 0
        Me.txtPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPort.MultiLine = False
        Me.txtPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPort.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPort.TabStop = True
        Me.txtPort.Visible = True
        Me.txtPort.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPort.Name = "txtPort"
        '
        'chkOnlynew
        '
        Me.chkOnlynew.Text = "Only download new messages (leave messages on remote server)"
        Me.chkOnlynew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOnlynew.Size = New System.Drawing.Size(217, 33)
        Me.chkOnlynew.Location = New System.Drawing.Point(8, 152)
        Me.chkOnlynew.TabIndex = 5
        Me.chkOnlynew.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkOnlynew.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.chkOnlynew.CausesValidation = True
        Me.chkOnlynew.Enabled = True
        Me.chkOnlynew.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOnlynew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOnlynew.Appearance = System.Windows.Forms.Appearance.Normal
        Me.chkOnlynew.TabStop = True
        Me.chkOnlynew.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.chkOnlynew.Visible = True
        Me.chkOnlynew.Name = "chkOnlynew"
        '
        'chkEnabled
        '
        Me.chkEnabled.Text = "Enabled"
        Me.chkEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnabled.Size = New System.Drawing.Size(97, 17)
        Me.chkEnabled.Location = New System.Drawing.Point(8, 192)
        Me.chkEnabled.TabIndex = 6
        Me.chkEnabled.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkEnabled.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.chkEnabled.CausesValidation = True
        Me.chkEnabled.Enabled = True
        Me.chkEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnabled.Appearance = System.Windows.Forms.Appearance.Normal
        Me.chkEnabled.TabStop = True
        Me.chkEnabled.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.chkEnabled.Visible = True
        Me.chkEnabled.Name = "chkEnabled"
        '
        'Label1
        '
        Me.Label1.Text = "Mail Server:"
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Size = New System.Drawing.Size(65, 17)
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.TabIndex = 12
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.Enabled = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.UseMnemonic = True
        Me.Label1.Visible = True
        Me.Label1.AutoSize = False
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        Me.Label2.Text = "Username:"
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Size = New System.Drawing.Size(65, 17)
        Me.Label2.Location = New System.Drawing.Point(8, 64)
        Me.Label2.TabIndex = 11
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label2.Enabled = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.UseMnemonic = True
        Me.Label2.Visible = True
        Me.Label2.AutoSize = False
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        Me.Label3.Text = "Password:"
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Size = New System.Drawing.Size(65, 17)
        Me.Label3.Location = New System.Drawing.Point(8, 88)
        Me.Label3.TabIndex = 10
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label3.Enabled = True
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.UseMnemonic = True
        Me.Label3.Visible = True
        Me.Label3.AutoSize = False
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Name = "Label3"
        '
        'Label5
        '
        Me.Label5.Text = "Port:"
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Size = New System.Drawing.Size(65, 17)
        Me.Label5.Location = New System.Drawing.Point(8, 35)
        Me.Label5.TabIndex = 9
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label5.Enabled = True
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.UseMnemonic = True
        Me.Label5.Visible = True
        Me.Label5.AutoSize = False
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label5.Name = "Label5"
        '
        'frmEditPOPC
        '
        Me.Controls.Add(cmdCancel)
        Me.Controls.Add(cmdOK)
        Me.Controls.Add(txtMailserver)
        Me.Controls.Add(txtUsername)
        Me.Controls.Add(txtPassword)
        Me.Controls.Add(chkAPOP)
        Me.Controls.Add(txtPort)
        Me.Controls.Add(chkOnlynew)
        Me.Controls.Add(chkEnabled)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label5)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
