<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdvancedSettings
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
    Public WithEvents txtMaxMessageSize As System.Windows.Forms.TextBox
    Public WithEvents chkEnforceSize As System.Windows.Forms.CheckBox
    Public WithEvents txtMaxReceiveThreads As System.Windows.Forms.TextBox
    Public WithEvents lblWarning As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents lblSize As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.txtMaxMessageSize = New System.Windows.Forms.TextBox
        Me.chkEnforceSize = New System.Windows.Forms.CheckBox
        Me.txtMaxReceiveThreads = New System.Windows.Forms.TextBox
        Me.lblWarning = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblSize = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(128, 176)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(216, 176)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        '
        'txtMaxMessageSize
        '
        Me.txtMaxMessageSize.AcceptsReturn = True
        Me.txtMaxMessageSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxMessageSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxMessageSize.Location = New System.Drawing.Point(32, 64)
        Me.txtMaxMessageSize.MaxLength = 10
        Me.txtMaxMessageSize.Name = "txtMaxMessageSize"
        Me.txtMaxMessageSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxMessageSize.Size = New System.Drawing.Size(89, 20)
        Me.txtMaxMessageSize.TabIndex = 1
        Me.txtMaxMessageSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkEnforceSize
        '
        Me.chkEnforceSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnforceSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnforceSize.Location = New System.Drawing.Point(32, 88)
        Me.chkEnforceSize.Name = "chkEnforceSize"
        Me.chkEnforceSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnforceSize.Size = New System.Drawing.Size(177, 18)
        Me.chkEnforceSize.TabIndex = 2
        Me.chkEnforceSize.Text = "Enforce this message size"
        '
        'txtMaxReceiveThreads
        '
        Me.txtMaxReceiveThreads.AcceptsReturn = True
        Me.txtMaxReceiveThreads.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxReceiveThreads.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxReceiveThreads.Location = New System.Drawing.Point(240, 16)
        Me.txtMaxReceiveThreads.MaxLength = 5
        Me.txtMaxReceiveThreads.Name = "txtMaxReceiveThreads"
        Me.txtMaxReceiveThreads.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxReceiveThreads.Size = New System.Drawing.Size(41, 20)
        Me.txtMaxReceiveThreads.TabIndex = 0
        Me.txtMaxReceiveThreads.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWarning
        '
        Me.lblWarning.BackColor = System.Drawing.SystemColors.Info
        Me.lblWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.Location = New System.Drawing.Point(8, 120)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWarning.Size = New System.Drawing.Size(289, 51)
        Me.lblWarning.TabIndex = 8
        Me.lblWarning.Text = "The maximum message size is the size of the total email message. Due to encoding, " & _
            "attachments can increase in size by 30% when sending via email."
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(289, 17)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Advertised Maximum Message Size (enter 0 for unlimited):"
        '
        'lblSize
        '
        Me.lblSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSize.Location = New System.Drawing.Point(128, 64)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSize.Size = New System.Drawing.Size(153, 17)
        Me.lblSize.TabIndex = 6
        Me.lblSize.Text = "kilobytes "
        '
        'Label9
        '
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(225, 17)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Maximum number of concurrent connections:"
        '
        'frmAdvancedSettings
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(308, 211)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.txtMaxMessageSize)
        Me.Controls.Add(Me.chkEnforceSize)
        Me.Controls.Add(Me.txtMaxReceiveThreads)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblSize)
        Me.Controls.Add(Me.Label9)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdvancedSettings"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Advanced Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
