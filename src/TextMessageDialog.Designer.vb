<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextMessageDialog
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
	Public WithEvents Close_Renamed As System.Windows.Forms.Button
	Public WithEvents TextMessageBox As System.Windows.Forms.TextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(TextMessageDialog))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Close_Renamed = New System.Windows.Forms.Button
		Me.TextMessageBox = New System.Windows.Forms.TextBox
		Me.SuspendLayout()
		ToolTip1.Active = True
		Me.Text = "Text Message"
		Me.ClientSize = New System.Drawing.Size(465, 351)
		Me.Location = New System.Drawing.Point(4, 30)
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
		Me.ControlBox = True
		Me.Enabled = True
		Me.KeyPreview = False
		Me.MaximizeBox = True
		Me.MinimizeBox = True
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = True
		Me.HelpButton = False
		Me.WindowState = System.Windows.Forms.FormWindowState.Normal
		Me.Name = "TextMessageDialog"
		Me.Close_Renamed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.CancelButton = Me.Close_Renamed
		Me.Close_Renamed.Text = "Close"
		Me.AcceptButton = Me.Close_Renamed
		Me.Close_Renamed.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Close_Renamed.Size = New System.Drawing.Size(89, 25)
		Me.Close_Renamed.Location = New System.Drawing.Point(368, 320)
		Me.Close_Renamed.TabIndex = 1
		Me.Close_Renamed.CausesValidation = True
		Me.Close_Renamed.Enabled = True
		Me.Close_Renamed.Cursor = System.Windows.Forms.Cursors.Default
		Me.Close_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Close_Renamed.TabStop = True
		Me.Close_Renamed.Name = "Close_Renamed"
		Me.TextMessageBox.AutoSize = False
		Me.TextMessageBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextMessageBox.Size = New System.Drawing.Size(449, 305)
		Me.TextMessageBox.Location = New System.Drawing.Point(8, 8)
		Me.TextMessageBox.Multiline = True
		Me.TextMessageBox.TabIndex = 0
		Me.TextMessageBox.AcceptsReturn = True
		Me.TextMessageBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
		Me.TextMessageBox.CausesValidation = True
		Me.TextMessageBox.Enabled = True
		Me.TextMessageBox.HideSelection = True
		Me.TextMessageBox.ReadOnly = False
		Me.TextMessageBox.MaxLength = 0
		Me.TextMessageBox.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextMessageBox.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextMessageBox.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.TextMessageBox.TabStop = True
		Me.TextMessageBox.Visible = True
		Me.TextMessageBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.TextMessageBox.Name = "TextMessageBox"
		Me.Controls.Add(Close_Renamed)
		Me.Controls.Add(TextMessageBox)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
