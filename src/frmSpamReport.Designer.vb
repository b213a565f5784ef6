<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpamReport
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
	Public WithEvents chkSystem As System.Windows.Forms.CheckBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdSelectNone As System.Windows.Forms.Button
	Public WithEvents cmdSelectAll As System.Windows.Forms.Button
	Public WithEvents lstPostoffices As System.Windows.Forms.CheckedListBox
	Public WithEvents lblCaption As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSpamReport))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkSystem = New System.Windows.Forms.CheckBox
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdSelectNone = New System.Windows.Forms.Button
		Me.cmdSelectAll = New System.Windows.Forms.Button
		Me.lstPostoffices = New System.Windows.Forms.CheckedListBox
		Me.lblCaption = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'ToolTip1
		'
		Me.ToolTip1.Active = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Text = "Remove IP Block"
		Me.ClientSize = New System.Drawing.Size(354, 379)
		Me.Location = New System.Drawing.Point(3, 29)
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
		Me.Name = "frmSpamReport"
		Me.chkSystem.Text = "Remove from system block"
		Me.chkSystem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSystem.Size = New System.Drawing.Size(233, 17)
		Me.chkSystem.Location = New System.Drawing.Point(8, 48)
		Me.chkSystem.TabIndex = 0
		Me.chkSystem.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkSystem.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.chkSystem.FlatStyle = System.Windows.Forms.FlatStyle.Standard
		Me.chkSystem.CausesValidation = True
		Me.chkSystem.Enabled = True
		Me.chkSystem.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSystem.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSystem.Appearance = System.Windows.Forms.Appearance.Normal
		Me.chkSystem.TabStop = True
		Me.chkSystem.Visible = True
		Me.chkSystem.Name = "chkSystem"
		'
		'cmdOK
		'
		Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdOK.Text = "OK"
		Me.AcceptButton = Me.cmdOK
		Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.Size = New System.Drawing.Size(89, 25)
		Me.cmdOK.Location = New System.Drawing.Point(160, 344)
		Me.cmdOK.TabIndex = 4
		Me.cmdOK.CausesValidation = True
		Me.cmdOK.Enabled = True
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.TabStop = True
		Me.cmdOK.Name = "cmdOK"
		'
		'cmdCancel
		'
		Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.CancelButton = Me.cmdCancel
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
		Me.cmdCancel.Location = New System.Drawing.Point(256, 344)
		Me.cmdCancel.TabIndex = 5
		Me.cmdCancel.CausesValidation = True
		Me.cmdCancel.Enabled = True
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.TabStop = True
		Me.cmdCancel.Name = "cmdCancel"
		'
		'cmdSelectNone
		'
		Me.cmdSelectNone.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdSelectNone.Text = "Select None"
		Me.cmdSelectNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSelectNone.Size = New System.Drawing.Size(89, 25)
		Me.cmdSelectNone.Location = New System.Drawing.Point(256, 152)
		Me.cmdSelectNone.TabIndex = 3
		Me.cmdSelectNone.CausesValidation = True
		Me.cmdSelectNone.Enabled = True
		Me.cmdSelectNone.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSelectNone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSelectNone.TabStop = True
		Me.cmdSelectNone.Name = "cmdSelectNone"
		'
		'cmdSelectAll
		'
		Me.cmdSelectAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdSelectAll.Text = "Select All"
		Me.cmdSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSelectAll.Size = New System.Drawing.Size(89, 25)
		Me.cmdSelectAll.Location = New System.Drawing.Point(256, 120)
		Me.cmdSelectAll.TabIndex = 2
		Me.cmdSelectAll.CausesValidation = True
		Me.cmdSelectAll.Enabled = True
		Me.cmdSelectAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSelectAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSelectAll.TabStop = True
		Me.cmdSelectAll.Name = "cmdSelectAll"
		'
		'lstPostoffices
		'
		Me.lstPostoffices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstPostoffices.Size = New System.Drawing.Size(241, 214)
		Me.lstPostoffices.Location = New System.Drawing.Point(8, 120)
		Me.lstPostoffices.TabIndex = 1
		Me.lstPostoffices.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lstPostoffices.CausesValidation = True
		Me.lstPostoffices.Enabled = True
		Me.lstPostoffices.IntegralHeight = True
		Me.lstPostoffices.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstPostoffices.SelectionMode = System.Windows.Forms.SelectionMode.One
		Me.lstPostoffices.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstPostoffices.Sorted = False
		Me.lstPostoffices.TabStop = True
		Me.lstPostoffices.Visible = True
		Me.lstPostoffices.MultiColumn = False
		Me.lstPostoffices.Name = "lstPostoffices"
		'
		'lblCaption
		'
		Me.lblCaption.Text = "The IP address you have selected for removal is in a system level block and you " & "can choose to remove this below:"
		Me.lblCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCaption.Size = New System.Drawing.Size(337, 33)
		Me.lblCaption.Location = New System.Drawing.Point(8, 8)
		Me.lblCaption.TabIndex = 7
		Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblCaption.Enabled = True
		Me.lblCaption.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCaption.UseMnemonic = True
		Me.lblCaption.Visible = True
		Me.lblCaption.AutoSize = False
		Me.lblCaption.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblCaption.Name = "lblCaption"
		'
		'Label1
		'
		Me.Label1.Text = "The IP address select was found in the following postoffices. Select the ones fro" & "m which you wish to remove."
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Size = New System.Drawing.Size(321, 41)
		Me.Label1.Location = New System.Drawing.Point(8, 80)
		Me.Label1.TabIndex = 6
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label1.Enabled = True
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.UseMnemonic = True
		Me.Label1.Visible = True
		Me.Label1.AutoSize = False
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label1.Name = "Label1"
		Me.Controls.Add(chkSystem)
		Me.Controls.Add(cmdOK)
		Me.Controls.Add(cmdCancel)
		Me.Controls.Add(cmdSelectNone)
		Me.Controls.Add(cmdSelectAll)
		Me.Controls.Add(lstPostoffices)
		Me.Controls.Add(lblCaption)
		Me.Controls.Add(Label1)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
