<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPasswordCheck
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Public ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPasswordCheck))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtResult = New System.Windows.Forms.TextBox
        Me.lblFail = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'frmPasswordCheck
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Text = "Password Report"
        Me.ClientSize = New System.Drawing.Size(659, 444)
        Me.Location = New System.Drawing.Point(3, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmPasswordCheck"
        '
        'cmdOK
        '
        Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdOK.Text = "Close"
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Size = New System.Drawing.Size(89, 25)
        Me.cmdOK.Location = New System.Drawing.Point(560, 408)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.CausesValidation = True
        Me.cmdOK.Enabled = True
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.TabStop = True
        Me.cmdOK.Name = "cmdOK"
        '
        'txtResult
        '
        Me.txtResult.AutoSize = False
        Me.txtResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtResult.Size = New System.Drawing.Size(641, 377)
        Me.txtResult.Location = New System.Drawing.Point(8, 24)
        Me.txtResult.Multiline = True
        Me.txtResult.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResult.TabIndex = 0
        Me.txtResult.AcceptsReturn = True
        Me.txtResult.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtResult.CausesValidation = True
        Me.txtResult.Enabled = True
        Me.txtResult.HideSelection = True
        Me.txtResult.ReadOnly = False
        Me.txtResult.MaxLength = 0
        Me.txtResult.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtResult.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtResult.TabStop = True
        Me.txtResult.Visible = True
        Me.txtResult.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtResult.Name = "txtResult"
        '
        'lblFail
        '
        Me.lblFail.Text = "Too many failed mailboxes to list them all."
        Me.lblFail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFail.Size = New System.Drawing.Size(329, 17)
        Me.lblFail.Location = New System.Drawing.Point(8, 408)
        Me.lblFail.TabIndex = 3
        Me.lblFail.Visible = False
        Me.lblFail.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblFail.Enabled = True
        Me.lblFail.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFail.UseMnemonic = True
        Me.lblFail.AutoSize = False
        Me.lblFail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblFail.Name = "lblFail"
        '
        'Label1
        '
        Me.Label1.Text = "Passwords that do not meet the currently selected policies:"
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Size = New System.Drawing.Size(329, 17)
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.TabIndex = 1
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
        'frmPasswordCheck
        '
        Me.Controls.Add(cmdOK)
        Me.Controls.Add(txtResult)
        Me.Controls.Add(lblFail)
        Me.Controls.Add(Label1)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents txtResult As System.Windows.Forms.TextBox
    Public WithEvents lblFail As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
End Class
