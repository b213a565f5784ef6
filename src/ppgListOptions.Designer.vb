<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgListOptions
    Inherits GenericPropertyPageControl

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
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents _optPostAccess_2 As System.Windows.Forms.RadioButton
    Friend WithEvents _optPostAccess_0 As System.Windows.Forms.RadioButton
    Friend WithEvents _optPostAccess_1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents frPostingPermissions As System.Windows.Forms.GroupBox
    Friend WithEvents _optReplyMode_2 As System.Windows.Forms.RadioButton
    Friend WithEvents _optReplyMode_1 As System.Windows.Forms.RadioButton
    Friend WithEvents _optReplyMode_0 As System.Windows.Forms.RadioButton
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    Friend WithEvents _optSubjectPrefix_2 As System.Windows.Forms.RadioButton
    Friend WithEvents _optSubjectPrefix_1 As System.Windows.Forms.RadioButton
    Friend WithEvents _optSubjectPrefix_0 As System.Windows.Forms.RadioButton
    Friend WithEvents txtSubjectPrefix As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdConfigure As System.Windows.Forms.Button
    Friend WithEvents cboSubscriptionMode As System.Windows.Forms.ComboBox
    Friend WithEvents frmListMode As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frPostingPermissions = New System.Windows.Forms.GroupBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me._optPostAccess_2 = New System.Windows.Forms.RadioButton
        Me._optPostAccess_0 = New System.Windows.Forms.RadioButton
        Me._optPostAccess_1 = New System.Windows.Forms.RadioButton
        Me.lblPassword = New System.Windows.Forms.Label
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me._optReplyMode_2 = New System.Windows.Forms.RadioButton
        Me._optReplyMode_1 = New System.Windows.Forms.RadioButton
        Me._optReplyMode_0 = New System.Windows.Forms.RadioButton
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me._optSubjectPrefix_2 = New System.Windows.Forms.RadioButton
        Me._optSubjectPrefix_1 = New System.Windows.Forms.RadioButton
        Me._optSubjectPrefix_0 = New System.Windows.Forms.RadioButton
        Me.txtSubjectPrefix = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.frmListMode = New System.Windows.Forms.GroupBox
        Me.cmdConfigure = New System.Windows.Forms.Button
        Me.cboSubscriptionMode = New System.Windows.Forms.ComboBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frPostingPermissions.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.frmListMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'frPostingPermissions
        '
        Me.frPostingPermissions.BackColor = System.Drawing.SystemColors.Control
        Me.frPostingPermissions.Controls.Add(Me.txtPassword)
        Me.frPostingPermissions.Controls.Add(Me._optPostAccess_2)
        Me.frPostingPermissions.Controls.Add(Me._optPostAccess_0)
        Me.frPostingPermissions.Controls.Add(Me._optPostAccess_1)
        Me.frPostingPermissions.Controls.Add(Me.lblPassword)
        Me.frPostingPermissions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frPostingPermissions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frPostingPermissions.Location = New System.Drawing.Point(8, 82)
        Me.frPostingPermissions.Name = "frPostingPermissions"
        Me.frPostingPermissions.Padding = New System.Windows.Forms.Padding(0)
        Me.frPostingPermissions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frPostingPermissions.Size = New System.Drawing.Size(282, 103)
        Me.frPostingPermissions.TabIndex = 15
        Me.frPostingPermissions.TabStop = False
        Me.frPostingPermissions.Text = "Posting Permissions"
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword.Location = New System.Drawing.Point(102, 80)
        Me.txtPassword.MaxLength = 0
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(152, 20)
        Me.txtPassword.TabIndex = 3
        '
        '_optPostAccess_2
        '
        Me._optPostAccess_2.BackColor = System.Drawing.SystemColors.Control
        Me._optPostAccess_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPostAccess_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optPostAccess_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optPostAccess_2.Location = New System.Drawing.Point(11, 56)
        Me._optPostAccess_2.Name = "_optPostAccess_2"
        Me._optPostAccess_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPostAccess_2.Size = New System.Drawing.Size(217, 21)
        Me._optPostAccess_2.TabIndex = 2
        Me._optPostAccess_2.TabStop = True
        Me._optPostAccess_2.Text = "Posting to this list requires a password"
        Me._optPostAccess_2.UseVisualStyleBackColor = False
        '
        '_optPostAccess_0
        '
        Me._optPostAccess_0.BackColor = System.Drawing.SystemColors.Control
        Me._optPostAccess_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPostAccess_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optPostAccess_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optPostAccess_0.Location = New System.Drawing.Point(11, 38)
        Me._optPostAccess_0.Name = "_optPostAccess_0"
        Me._optPostAccess_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPostAccess_0.Size = New System.Drawing.Size(229, 21)
        Me._optPostAccess_0.TabIndex = 1
        Me._optPostAccess_0.TabStop = True
        Me._optPostAccess_0.Text = "Only list members can post to this list"
        Me._optPostAccess_0.UseVisualStyleBackColor = False
        '
        '_optPostAccess_1
        '
        Me._optPostAccess_1.BackColor = System.Drawing.SystemColors.Control
        Me._optPostAccess_1.Checked = True
        Me._optPostAccess_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPostAccess_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optPostAccess_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optPostAccess_1.Location = New System.Drawing.Point(11, 19)
        Me._optPostAccess_1.Name = "_optPostAccess_1"
        Me._optPostAccess_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPostAccess_1.Size = New System.Drawing.Size(173, 21)
        Me._optPostAccess_1.TabIndex = 0
        Me._optPostAccess_1.TabStop = True
        Me._optPostAccess_1.Text = "Anyone can post to this list"
        Me._optPostAccess_1.UseVisualStyleBackColor = False
        '
        'lblPassword
        '
        Me.lblPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPassword.Location = New System.Drawing.Point(32, 80)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPassword.Size = New System.Drawing.Size(64, 13)
        Me.lblPassword.TabIndex = 16
        Me.lblPassword.Text = "Password:"
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me._optReplyMode_2)
        Me.Frame3.Controls.Add(Me._optReplyMode_1)
        Me.Frame3.Controls.Add(Me._optReplyMode_0)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(8, 192)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(282, 81)
        Me.Frame3.TabIndex = 14
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Reply Options"
        '
        '_optReplyMode_2
        '
        Me._optReplyMode_2.BackColor = System.Drawing.SystemColors.Control
        Me._optReplyMode_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optReplyMode_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optReplyMode_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optReplyMode_2.Location = New System.Drawing.Point(11, 56)
        Me._optReplyMode_2.Name = "_optReplyMode_2"
        Me._optReplyMode_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optReplyMode_2.Size = New System.Drawing.Size(238, 21)
        Me._optReplyMode_2.TabIndex = 6
        Me._optReplyMode_2.TabStop = True
        Me._optReplyMode_2.Text = "Subscribers reply to the moderator's address"
        Me._optReplyMode_2.UseVisualStyleBackColor = False
        '
        '_optReplyMode_1
        '
        Me._optReplyMode_1.BackColor = System.Drawing.SystemColors.Control
        Me._optReplyMode_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optReplyMode_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optReplyMode_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optReplyMode_1.Location = New System.Drawing.Point(11, 38)
        Me._optReplyMode_1.Name = "_optReplyMode_1"
        Me._optReplyMode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optReplyMode_1.Size = New System.Drawing.Size(220, 21)
        Me._optReplyMode_1.TabIndex = 5
        Me._optReplyMode_1.TabStop = True
        Me._optReplyMode_1.Text = "Subscribers reply to the poster's address"
        Me._optReplyMode_1.UseVisualStyleBackColor = False
        '
        '_optReplyMode_0
        '
        Me._optReplyMode_0.BackColor = System.Drawing.SystemColors.Control
        Me._optReplyMode_0.Checked = True
        Me._optReplyMode_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optReplyMode_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optReplyMode_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optReplyMode_0.Location = New System.Drawing.Point(11, 19)
        Me._optReplyMode_0.Name = "_optReplyMode_0"
        Me._optReplyMode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optReplyMode_0.Size = New System.Drawing.Size(196, 21)
        Me._optReplyMode_0.TabIndex = 4
        Me._optReplyMode_0.TabStop = True
        Me._optReplyMode_0.Text = "Subscribers reply to the list"
        Me._optReplyMode_0.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me._optSubjectPrefix_2)
        Me.Frame4.Controls.Add(Me._optSubjectPrefix_1)
        Me.Frame4.Controls.Add(Me._optSubjectPrefix_0)
        Me.Frame4.Controls.Add(Me.txtSubjectPrefix)
        Me.Frame4.Controls.Add(Me.Label1)
        Me.Frame4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(8, 280)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(282, 113)
        Me.Frame4.TabIndex = 11
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "List Subject Prefix"
        '
        '_optSubjectPrefix_2
        '
        Me._optSubjectPrefix_2.BackColor = System.Drawing.SystemColors.Control
        Me._optSubjectPrefix_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optSubjectPrefix_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optSubjectPrefix_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optSubjectPrefix_2.Location = New System.Drawing.Point(11, 56)
        Me._optSubjectPrefix_2.Name = "_optSubjectPrefix_2"
        Me._optSubjectPrefix_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optSubjectPrefix_2.Size = New System.Drawing.Size(230, 21)
        Me._optSubjectPrefix_2.TabIndex = 9
        Me._optSubjectPrefix_2.TabStop = True
        Me._optSubjectPrefix_2.Text = "Subject should have the following prefix:"
        Me._optSubjectPrefix_2.UseVisualStyleBackColor = False
        '
        '_optSubjectPrefix_1
        '
        Me._optSubjectPrefix_1.BackColor = System.Drawing.SystemColors.Control
        Me._optSubjectPrefix_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optSubjectPrefix_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optSubjectPrefix_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optSubjectPrefix_1.Location = New System.Drawing.Point(11, 38)
        Me._optSubjectPrefix_1.Name = "_optSubjectPrefix_1"
        Me._optSubjectPrefix_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optSubjectPrefix_1.Size = New System.Drawing.Size(239, 21)
        Me._optSubjectPrefix_1.TabIndex = 8
        Me._optSubjectPrefix_1.TabStop = True
        Me._optSubjectPrefix_1.Text = "Subject is not altered"
        Me._optSubjectPrefix_1.UseVisualStyleBackColor = False
        '
        '_optSubjectPrefix_0
        '
        Me._optSubjectPrefix_0.BackColor = System.Drawing.SystemColors.Control
        Me._optSubjectPrefix_0.Checked = True
        Me._optSubjectPrefix_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optSubjectPrefix_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optSubjectPrefix_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optSubjectPrefix_0.Location = New System.Drawing.Point(11, 19)
        Me._optSubjectPrefix_0.Name = "_optSubjectPrefix_0"
        Me._optSubjectPrefix_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optSubjectPrefix_0.Size = New System.Drawing.Size(239, 21)
        Me._optSubjectPrefix_0.TabIndex = 7
        Me._optSubjectPrefix_0.TabStop = True
        Me._optSubjectPrefix_0.Text = "Subject is prefixed with the name of the list"
        Me._optSubjectPrefix_0.UseVisualStyleBackColor = False
        '
        'txtSubjectPrefix
        '
        Me.txtSubjectPrefix.AcceptsReturn = True
        Me.txtSubjectPrefix.BackColor = System.Drawing.SystemColors.Window
        Me.txtSubjectPrefix.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSubjectPrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubjectPrefix.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSubjectPrefix.Location = New System.Drawing.Point(102, 80)
        Me.txtSubjectPrefix.MaxLength = 0
        Me.txtSubjectPrefix.Name = "txtSubjectPrefix"
        Me.txtSubjectPrefix.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSubjectPrefix.Size = New System.Drawing.Size(152, 20)
        Me.txtSubjectPrefix.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(40, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Prefix:"
        '
        'frmListMode
        '
        Me.frmListMode.BackColor = System.Drawing.SystemColors.Control
        Me.frmListMode.Controls.Add(Me.cmdConfigure)
        Me.frmListMode.Controls.Add(Me.cboSubscriptionMode)
        Me.frmListMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmListMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmListMode.Location = New System.Drawing.Point(8, 8)
        Me.frmListMode.Name = "frmListMode"
        Me.frmListMode.Padding = New System.Windows.Forms.Padding(0)
        Me.frmListMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmListMode.Size = New System.Drawing.Size(282, 65)
        Me.frmListMode.TabIndex = 10
        Me.frmListMode.TabStop = False
        Me.frmListMode.Text = "List Mode"
        '
        'cmdConfigure
        '
        Me.cmdConfigure.BackColor = System.Drawing.SystemColors.Control
        Me.cmdConfigure.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConfigure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfigure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdConfigure.Location = New System.Drawing.Point(88, 48)
        Me.cmdConfigure.Name = "cmdConfigure"
        Me.cmdConfigure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConfigure.Size = New System.Drawing.Size(105, 25)
        Me.cmdConfigure.TabIndex = 18
        Me.cmdConfigure.Text = "Configure..."
        Me.cmdConfigure.UseVisualStyleBackColor = False
        Me.cmdConfigure.Visible = False
        '
        'cboSubscriptionMode
        '
        Me.cboSubscriptionMode.BackColor = System.Drawing.SystemColors.Window
        Me.cboSubscriptionMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSubscriptionMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubscriptionMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSubscriptionMode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSubscriptionMode.Location = New System.Drawing.Point(8, 24)
        Me.cboSubscriptionMode.Name = "cboSubscriptionMode"
        Me.cboSubscriptionMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSubscriptionMode.Size = New System.Drawing.Size(265, 21)
        Me.cboSubscriptionMode.TabIndex = 17
        '
        'ppgListOptions
        '
        Me.Controls.Add(Me.frPostingPermissions)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.frmListMode)
        Me.Name = "ppgListOptions"
        Me.Size = New System.Drawing.Size(299, 401)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frPostingPermissions.ResumeLayout(False)
        Me.frPostingPermissions.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.frmListMode.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
