Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmTaskMarkasSpam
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
	Public WithEvents lblDescription As System.Windows.Forms.Label
	Public WithEvents lblH1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTaskMarkasSpam))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdOK = New System.Windows.Forms.Button()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.chkStatus = New System.Windows.Forms.CheckBox()
		Me.lblDescription = New System.Windows.Forms.Label()
		Me.lblH1 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Text = "Mark message as spam"
		Me.ClientSize = New System.Drawing.Size(338, 113)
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
		Me.Name = "frmTaskMarkasSpam"
		Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdOK.Text = "OK"
		Me.AcceptButton = Me.cmdOK
		Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.Size = New System.Drawing.Size(81, 25)
		Me.cmdOK.Location = New System.Drawing.Point(160, 80)
		Me.cmdOK.TabIndex = 2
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
		Me.cmdCancel.Location = New System.Drawing.Point(248, 80)
		Me.cmdCancel.TabIndex = 1
		Me.cmdCancel.CausesValidation = True
		Me.cmdCancel.Enabled = True
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.TabStop = True
		Me.cmdCancel.Name = "cmdCancel"
		Me.chkStatus.Text = "Enabled"
		Me.chkStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkStatus.Size = New System.Drawing.Size(121, 17)
		Me.chkStatus.Location = New System.Drawing.Point(8, 48)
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
		Me.lblDescription.Text = "This action marks the message as spam. Spam messages will be sent to the users j" & _
		"unk e-mail folder."
		Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDescription.Size = New System.Drawing.Size(273, 33)
		Me.lblDescription.Location = New System.Drawing.Point(56, 8)
		Me.lblDescription.TabIndex = 4
		Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblDescription.Enabled = True
		Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDescription.UseMnemonic = True
		Me.lblDescription.Visible = True
		Me.lblDescription.AutoSize = False
		Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblDescription.Name = "lblDescription"
		Me.lblH1.Text = "Action:"
		Me.lblH1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblH1.Size = New System.Drawing.Size(49, 17)
		Me.lblH1.Location = New System.Drawing.Point(8, 8)
		Me.lblH1.TabIndex = 3
		Me.lblH1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblH1.Enabled = True
		Me.lblH1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblH1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblH1.UseMnemonic = True
		Me.lblH1.Visible = True
		Me.lblH1.AutoSize = False
		Me.lblH1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblH1.Name = "lblH1"
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(cmdCancel)
		Me.Controls.Add(chkStatus)
		Me.Controls.Add(lblDescription)
		Me.Controls.Add(lblH1)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
