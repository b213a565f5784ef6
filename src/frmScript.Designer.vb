<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScript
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
    Public WithEvents chkMAILFROM As System.Windows.Forms.CheckBox
    Public WithEvents chkRCPTTO As System.Windows.Forms.CheckBox
    Public WithEvents chkDATA As System.Windows.Forms.CheckBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdEditScript As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.chkMAILFROM = New System.Windows.Forms.CheckBox
        Me.chkRCPTTO = New System.Windows.Forms.CheckBox
        Me.chkDATA = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdEditScript = New System.Windows.Forms.Button
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.chkMAILFROM)
        Me.Frame1.Controls.Add(Me.chkRCPTTO)
        Me.Frame1.Controls.Add(Me.chkDATA)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(361, 105)
        Me.Frame1.TabIndex = 6
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Inbound script options"
        '
        'chkMAILFROM
        '
        Me.chkMAILFROM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMAILFROM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMAILFROM.Location = New System.Drawing.Point(24, 24)
        Me.chkMAILFROM.Name = "chkMAILFROM"
        Me.chkMAILFROM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMAILFROM.Size = New System.Drawing.Size(321, 17)
        Me.chkMAILFROM.TabIndex = 0
        Me.chkMAILFROM.Text = "Enable script function for MAIL FROM command"
        '
        'chkRCPTTO
        '
        Me.chkRCPTTO.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRCPTTO.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRCPTTO.Location = New System.Drawing.Point(24, 48)
        Me.chkRCPTTO.Name = "chkRCPTTO"
        Me.chkRCPTTO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRCPTTO.Size = New System.Drawing.Size(256, 17)
        Me.chkRCPTTO.TabIndex = 1
        Me.chkRCPTTO.Text = "Enable script function for RCPT TO command"
        '
        'chkDATA
        '
        Me.chkDATA.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDATA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDATA.Location = New System.Drawing.Point(24, 72)
        Me.chkDATA.Name = "chkDATA"
        Me.chkDATA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDATA.Size = New System.Drawing.Size(281, 17)
        Me.chkDATA.TabIndex = 2
        Me.chkDATA.Text = "Enable script function for DATA command"
        '
        'cmdOK
        '
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(184, 120)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(89, 25)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        '
        'cmdClose
        '
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(280, 120)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(89, 25)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "Cancel"
        '
        'cmdEditScript
        '
        Me.cmdEditScript.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditScript.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditScript.Location = New System.Drawing.Point(8, 120)
        Me.cmdEditScript.Name = "cmdEditScript"
        Me.cmdEditScript.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditScript.Size = New System.Drawing.Size(89, 25)
        Me.cmdEditScript.TabIndex = 3
        Me.cmdEditScript.Text = "Edit script..."
        '
        'frmScript
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(377, 154)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdEditScript)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScript"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Script"
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region 
End Class
