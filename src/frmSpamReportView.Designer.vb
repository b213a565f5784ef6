<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSpamReportView
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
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
	Public WithEvents cmdView As System.Windows.Forms.Button
	Public WithEvents lstPostoffices As System.Windows.Forms.ListBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblCaption As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSpamReportView))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdView = New System.Windows.Forms.Button()
		Me.lstPostoffices = New System.Windows.Forms.ListBox()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.lblCaption = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		Me.ToolTip1.Active = True
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Text = "View IP block details"
		Me.ClientSize = New System.Drawing.Size(307, 378)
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
		Me.Name = "frmSpamReportView"
		Me.cmdView.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.cmdView.Text = "View system block..."
		Me.cmdView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdView.Size = New System.Drawing.Size(137, 25)
		Me.cmdView.Location = New System.Drawing.Point(80, 48)
		Me.cmdView.TabIndex = 4
		Me.cmdView.CausesValidation = True
		Me.cmdView.Enabled = True
		Me.cmdView.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdView.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdView.TabStop = True
		Me.cmdView.Name = "cmdView"
		Me.lstPostoffices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstPostoffices.Size = New System.Drawing.Size(289, 215)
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
		Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.CancelButton = Me.cmdCancel
		Me.cmdCancel.Text = "Close"
		Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
		Me.cmdCancel.Location = New System.Drawing.Point(208, 344)
		Me.cmdCancel.TabIndex = 0
		Me.cmdCancel.CausesValidation = True
		Me.cmdCancel.Enabled = True
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.TabStop = True
		Me.cmdCancel.Name = "cmdCancel"
		Me.Label1.Text = "The IP address select was found in the following postoffices. Double click a postoffice to view the block information."
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Size = New System.Drawing.Size(297, 41)
		Me.Label1.Location = New System.Drawing.Point(8, 88)
		Me.Label1.TabIndex = 3
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label1.Enabled = True
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.UseMnemonic = True
		Me.Label1.Visible = True
		Me.Label1.AutoSize = False
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Label1.Name = "Label1"
		Me.lblCaption.Text = "The IP address you have selected is in a system level block. Click the view button below to view details:"
		Me.lblCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCaption.Size = New System.Drawing.Size(289, 41)
		Me.lblCaption.Location = New System.Drawing.Point(8, 8)
		Me.lblCaption.TabIndex = 2
		Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.TopLeft
		Me.lblCaption.Enabled = True
		Me.lblCaption.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCaption.UseMnemonic = True
		Me.lblCaption.Visible = True
		Me.lblCaption.AutoSize = False
		Me.lblCaption.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lblCaption.Name = "lblCaption"
		Me.Controls.Add(cmdView)
		Me.Controls.Add(lstPostoffices)
		Me.Controls.Add(cmdCancel)
		Me.Controls.Add(Label1)
		Me.Controls.Add(lblCaption)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
