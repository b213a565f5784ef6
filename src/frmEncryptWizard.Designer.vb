<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEncryptWizard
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
    Public WithEvents cmdPrevious As System.Windows.Forms.Button
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents _picDisplay_2 As System.Windows.Forms.Panel
    Public WithEvents txtKey As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents _picDisplay_1 As System.Windows.Forms.Panel
    Public WithEvents lblStatus4 As System.Windows.Forms.Label
    Public WithEvents lblPrepare As System.Windows.Forms.Label
    Public WithEvents lblStatus3 As System.Windows.Forms.Label
    Public WithEvents lblStatus2 As System.Windows.Forms.Label
    Public WithEvents lblStatus1 As System.Windows.Forms.Label
    Public WithEvents _picDisplay_0 As System.Windows.Forms.Panel
    Public WithEvents cmdNext As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me._picDisplay_2 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me._picDisplay_1 = New System.Windows.Forms.Panel()
        Me.txtKey = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me._picDisplay_0 = New System.Windows.Forms.Panel()
        Me.StartingServiceLabel = New System.Windows.Forms.Label()
        Me.StoppingServiceLabel = New System.Windows.Forms.Label()
        Me.lblStatus4 = New System.Windows.Forms.Label()
        Me.lblPrepare = New System.Windows.Forms.Label()
        Me.lblStatus3 = New System.Windows.Forms.Label()
        Me.lblStatus2 = New System.Windows.Forms.Label()
        Me.lblStatus1 = New System.Windows.Forms.Label()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me._picDisplay_2.SuspendLayout()
        Me._picDisplay_1.SuspendLayout()
        Me._picDisplay_0.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrevious.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrevious.Location = New System.Drawing.Point(104, 240)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrevious.Size = New System.Drawing.Size(81, 25)
        Me.cmdPrevious.TabIndex = 5
        Me.cmdPrevious.Text = "&< Previous"
        Me.cmdPrevious.Visible = False
        '
        '_picDisplay_2
        '
        Me._picDisplay_2.Controls.Add(Me.Label7)
        Me._picDisplay_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._picDisplay_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._picDisplay_2.Location = New System.Drawing.Point(8, 8)
        Me._picDisplay_2.Name = "_picDisplay_2"
        Me._picDisplay_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picDisplay_2.Size = New System.Drawing.Size(353, 217)
        Me._picDisplay_2.TabIndex = 4
        Me._picDisplay_2.TabStop = True
        '
        'Label7
        '
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(329, 57)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Process complete. It is suggested you back up the password file from the Backup d" & _
            "irectory (it is called AUTH_BACKUP.TAB) in the CylaTia folder, and then remo" & _
            "ve it from your computer."
        '
        '_picDisplay_1
        '
        Me._picDisplay_1.Controls.Add(Me.txtKey)
        Me._picDisplay_1.Controls.Add(Me.Label8)
        Me._picDisplay_1.Controls.Add(Me.Label6)
        Me._picDisplay_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._picDisplay_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._picDisplay_1.Location = New System.Drawing.Point(8, 8)
        Me._picDisplay_1.Name = "_picDisplay_1"
        Me._picDisplay_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picDisplay_1.Size = New System.Drawing.Size(353, 217)
        Me._picDisplay_1.TabIndex = 3
        Me._picDisplay_1.TabStop = True
        '
        'txtKey
        '
        Me.txtKey.AcceptsReturn = True
        Me.txtKey.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKey.Location = New System.Drawing.Point(96, 72)
        Me.txtKey.MaxLength = 15
        Me.txtKey.Name = "txtKey"
        Me.txtKey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKey.Size = New System.Drawing.Size(121, 20)
        Me.txtKey.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(48, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(57, 17)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Key:"
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(337, 41)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "CylaTia needs a key to encrypt your passwords with. This needs to be a number " & _
            "which can be of up to 15 digits. There is no need to remember this password as l" & _
            "ong as you backup your registry."
        '
        '_picDisplay_0
        '
        Me._picDisplay_0.Controls.Add(Me.StartingServiceLabel)
        Me._picDisplay_0.Controls.Add(Me.StoppingServiceLabel)
        Me._picDisplay_0.Controls.Add(Me.lblStatus4)
        Me._picDisplay_0.Controls.Add(Me.lblPrepare)
        Me._picDisplay_0.Controls.Add(Me.lblStatus3)
        Me._picDisplay_0.Controls.Add(Me.lblStatus2)
        Me._picDisplay_0.Controls.Add(Me.lblStatus1)
        Me._picDisplay_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._picDisplay_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._picDisplay_0.Location = New System.Drawing.Point(8, 8)
        Me._picDisplay_0.Name = "_picDisplay_0"
        Me._picDisplay_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picDisplay_0.Size = New System.Drawing.Size(353, 217)
        Me._picDisplay_0.TabIndex = 2
        Me._picDisplay_0.TabStop = True
        '
        'StartingServiceLabel
        '
        Me.StartingServiceLabel.AutoSize = True
        Me.StartingServiceLabel.Location = New System.Drawing.Point(177, 152)
        Me.StartingServiceLabel.Name = "StartingServiceLabel"
        Me.StartingServiceLabel.Size = New System.Drawing.Size(105, 13)
        Me.StartingServiceLabel.TabIndex = 16
        Me.StartingServiceLabel.Text = "StartingServiceLabel"
        Me.StartingServiceLabel.Visible = False
        '
        'StoppingServiceLabel
        '
        Me.StoppingServiceLabel.AutoSize = True
        Me.StoppingServiceLabel.Location = New System.Drawing.Point(177, 80)
        Me.StoppingServiceLabel.Name = "StoppingServiceLabel"
        Me.StoppingServiceLabel.Size = New System.Drawing.Size(111, 13)
        Me.StoppingServiceLabel.TabIndex = 15
        Me.StoppingServiceLabel.Text = "StoppingServiceLabel"
        Me.StoppingServiceLabel.Visible = False
        '
        'lblStatus4
        '
        Me.lblStatus4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus4.Location = New System.Drawing.Point(21, 152)
        Me.lblStatus4.Name = "lblStatus4"
        Me.lblStatus4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus4.Size = New System.Drawing.Size(150, 17)
        Me.lblStatus4.TabIndex = 14
        Me.lblStatus4.Text = "Starting services:"
        '
        'lblPrepare
        '
        Me.lblPrepare.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrepare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrepare.Location = New System.Drawing.Point(8, 8)
        Me.lblPrepare.Name = "lblPrepare"
        Me.lblPrepare.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrepare.Size = New System.Drawing.Size(329, 57)
        Me.lblPrepare.TabIndex = 13
        Me.lblPrepare.Text = "CylaTia is now ready to do the conversion. Please do not interrupt the convers" & _
            "ion, as it may render some logins invalid."
        '
        'lblStatus3
        '
        Me.lblStatus3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus3.Location = New System.Drawing.Point(21, 128)
        Me.lblStatus3.Name = "lblStatus3"
        Me.lblStatus3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus3.Size = New System.Drawing.Size(273, 17)
        Me.lblStatus3.TabIndex = 12
        Me.lblStatus3.Text = "Encrypting passwords"
        '
        'lblStatus2
        '
        Me.lblStatus2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus2.Location = New System.Drawing.Point(21, 104)
        Me.lblStatus2.Name = "lblStatus2"
        Me.lblStatus2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus2.Size = New System.Drawing.Size(273, 17)
        Me.lblStatus2.TabIndex = 11
        Me.lblStatus2.Text = "Backing up password file"
        '
        'lblStatus1
        '
        Me.lblStatus1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus1.Location = New System.Drawing.Point(21, 80)
        Me.lblStatus1.Name = "lblStatus1"
        Me.lblStatus1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus1.Size = New System.Drawing.Size(150, 17)
        Me.lblStatus1.TabIndex = 10
        Me.lblStatus1.Text = "Stopping mail services:"
        '
        'cmdNext
        '
        Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNext.Location = New System.Drawing.Point(192, 240)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNext.Size = New System.Drawing.Size(81, 25)
        Me.cmdNext.TabIndex = 1
        Me.cmdNext.Text = "Next &>"
        '
        'cmdCancel
        '
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(280, 240)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "Cancel"
        '
        'frmEncryptWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(370, 273)
        Me.Controls.Add(Me._picDisplay_0)
        Me.Controls.Add(Me._picDisplay_2)
        Me.Controls.Add(Me._picDisplay_1)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdCancel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEncryptWizard"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Password Wizard"
        Me._picDisplay_2.ResumeLayout(False)
        Me._picDisplay_1.ResumeLayout(False)
        Me._picDisplay_1.PerformLayout()
        Me._picDisplay_0.ResumeLayout(False)
        Me._picDisplay_0.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StoppingServiceLabel As System.Windows.Forms.Label
    Friend WithEvents StartingServiceLabel As System.Windows.Forms.Label
#End Region
End Class
