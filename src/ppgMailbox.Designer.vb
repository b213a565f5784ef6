<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgMailbox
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
    Friend WithEvents cmdUnlockmailbox As System.Windows.Forms.Button
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents txtPassword As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents txtMailbox As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents txtPopLogon As System.Windows.Forms.TextBox
    Friend WithEvents cmdSetRandomPassword As System.Windows.Forms.Button
    Friend WithEvents txtMaxSize As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents chkLimited As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblQuota As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDisabledMailbox As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDeleteMessages As System.Windows.Forms.Button
    Friend WithEvents chkDisabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblMailboxLocked As System.Windows.Forms.Label
    Friend WithEvents lblMailboxType As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents imgProgress As System.Windows.Forms.PictureBox
    Friend WithEvents imgProgressRed As System.Windows.Forms.PictureBox
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgMailbox))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdUnlockmailbox = New System.Windows.Forms.Button
        Me.cboType = New System.Windows.Forms.ComboBox
        Me.txtPassword = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.txtMailbox = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.txtPopLogon = New System.Windows.Forms.TextBox
        Me.cmdSetRandomPassword = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.txtMaxSize = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.chkLimited = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblQuota = New System.Windows.Forms.Label
        Me.chkDisabledMailbox = New System.Windows.Forms.CheckBox
        Me.cmdDeleteMessages = New System.Windows.Forms.Button
        Me.chkDisabled = New System.Windows.Forms.CheckBox
        Me.lblMailboxLocked = New System.Windows.Forms.Label
        Me.lblMailboxType = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.imgProgress = New System.Windows.Forms.PictureBox
        Me.imgProgressRed = New System.Windows.Forms.PictureBox
        Me.lblSize = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkPriority = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblLastLogin = New System.Windows.Forms.Label
        Me.chkMustChangePassword = New System.Windows.Forms.CheckBox
        Me.tmrUnlock = New System.Windows.Forms.Timer(Me.components)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        CType(Me.imgProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProgressRed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdUnlockmailbox
        '
        Me.cmdUnlockmailbox.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUnlockmailbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUnlockmailbox.Location = New System.Drawing.Point(176, 112)
        Me.cmdUnlockmailbox.Name = "cmdUnlockmailbox"
        Me.cmdUnlockmailbox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUnlockmailbox.Size = New System.Drawing.Size(105, 25)
        Me.cmdUnlockmailbox.TabIndex = 19
        Me.cmdUnlockmailbox.Text = "Unlock mailbox..."
        Me.cmdUnlockmailbox.Visible = False
        '
        'cboType
        '
        Me.cboType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboType.Location = New System.Drawing.Point(88, 165)
        Me.cboType.Name = "cboType"
        Me.cboType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboType.Size = New System.Drawing.Size(105, 21)
        Me.cboType.TabIndex = 4
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.ErrorProvider = Nothing
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassword.Location = New System.Drawing.Point(5, 115)
        Me.txtPassword.MaximumValue = Nothing
        Me.txtPassword.MaxLength = 30
        Me.txtPassword.MinimumValue = Nothing
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.RestrictionFunction = Nothing
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(113, 20)
        Me.txtPassword.TabIndex = 2
        '
        'txtMailbox
        '
        Me.txtMailbox.AcceptsReturn = True
        Me.txtMailbox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMailbox.ErrorProvider = Nothing
        Me.txtMailbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMailbox.Location = New System.Drawing.Point(5, 26)
        Me.txtMailbox.MaximumValue = Nothing
        Me.txtMailbox.MaxLength = 0
        Me.txtMailbox.MinimumValue = Nothing
        Me.txtMailbox.Name = "txtMailbox"
        Me.txtMailbox.ReadOnly = True
        Me.txtMailbox.RestrictionFunction = Nothing
        Me.txtMailbox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMailbox.Size = New System.Drawing.Size(225, 20)
        Me.txtMailbox.TabIndex = 0
        '
        'txtPopLogon
        '
        Me.txtPopLogon.AcceptsReturn = True
        Me.txtPopLogon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPopLogon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPopLogon.Location = New System.Drawing.Point(5, 67)
        Me.txtPopLogon.MaxLength = 0
        Me.txtPopLogon.Name = "txtPopLogon"
        Me.txtPopLogon.ReadOnly = True
        Me.txtPopLogon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPopLogon.Size = New System.Drawing.Size(225, 20)
        Me.txtPopLogon.TabIndex = 1
        Me.txtPopLogon.TabStop = False
        '
        'cmdSetRandomPassword
        '
        Me.cmdSetRandomPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetRandomPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetRandomPassword.Location = New System.Drawing.Point(128, 112)
        Me.cmdSetRandomPassword.Name = "cmdSetRandomPassword"
        Me.cmdSetRandomPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetRandomPassword.Size = New System.Drawing.Size(105, 25)
        Me.cmdSetRandomPassword.TabIndex = 3
        Me.cmdSetRandomPassword.Text = "Select random..."
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.txtMaxSize)
        Me.Frame1.Controls.Add(Me.chkLimited)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.lblQuota)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 192)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(281, 49)
        Me.Frame1.TabIndex = 12
        Me.Frame1.TabStop = False
        '
        'txtMaxSize
        '
        Me.txtMaxSize.AcceptsReturn = True
        Me.txtMaxSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxSize.ErrorProvider = Nothing
        Me.txtMaxSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxSize.Location = New System.Drawing.Point(81, 22)
        Me.txtMaxSize.MaximumValue = Nothing
        Me.txtMaxSize.MaxLength = 0
        Me.txtMaxSize.MinimumValue = Nothing
        Me.txtMaxSize.Name = "txtMaxSize"
        Me.txtMaxSize.RestrictionFunction = Nothing
        Me.txtMaxSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxSize.Size = New System.Drawing.Size(65, 20)
        Me.txtMaxSize.TabIndex = 6
        Me.txtMaxSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkLimited
        '
        Me.chkLimited.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLimited.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLimited.Location = New System.Drawing.Point(8, 0)
        Me.chkLimited.Name = "chkLimited"
        Me.chkLimited.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLimited.Size = New System.Drawing.Size(137, 17)
        Me.chkLimited.TabIndex = 5
        Me.chkLimited.Text = "Mailbox has a size limit"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(85, 17)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Mailbox quota:"
        '
        'lblQuota
        '
        Me.lblQuota.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQuota.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuota.Location = New System.Drawing.Point(152, 24)
        Me.lblQuota.Name = "lblQuota"
        Me.lblQuota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQuota.Size = New System.Drawing.Size(125, 17)
        Me.lblQuota.TabIndex = 13
        Me.lblQuota.Text = "kilobytes (0Kb)"
        '
        'chkDisabledMailbox
        '
        Me.chkDisabledMailbox.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDisabledMailbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisabledMailbox.Location = New System.Drawing.Point(8, 271)
        Me.chkDisabledMailbox.Name = "chkDisabledMailbox"
        Me.chkDisabledMailbox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDisabledMailbox.Size = New System.Drawing.Size(121, 17)
        Me.chkDisabledMailbox.TabIndex = 8
        Me.chkDisabledMailbox.Text = "Mailbox is disabled"
        '
        'cmdDeleteMessages
        '
        Me.cmdDeleteMessages.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeleteMessages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDeleteMessages.Location = New System.Drawing.Point(8, 358)
        Me.cmdDeleteMessages.Name = "cmdDeleteMessages"
        Me.cmdDeleteMessages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeleteMessages.Size = New System.Drawing.Size(185, 25)
        Me.cmdDeleteMessages.TabIndex = 9
        Me.cmdDeleteMessages.Text = "Delete Inbox Messages..."
        '
        'chkDisabled
        '
        Me.chkDisabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDisabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisabled.Location = New System.Drawing.Point(8, 248)
        Me.chkDisabled.Name = "chkDisabled"
        Me.chkDisabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDisabled.Size = New System.Drawing.Size(185, 17)
        Me.chkDisabled.TabIndex = 7
        Me.chkDisabled.Text = "Prevent user from authenticating"
        '
        'lblMailboxLocked
        '
        Me.lblMailboxLocked.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMailboxLocked.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMailboxLocked.Location = New System.Drawing.Point(4, 118)
        Me.lblMailboxLocked.Name = "lblMailboxLocked"
        Me.lblMailboxLocked.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMailboxLocked.Size = New System.Drawing.Size(169, 17)
        Me.lblMailboxLocked.TabIndex = 20
        Me.lblMailboxLocked.Text = "Mailbox locked for next 60 mins"
        Me.lblMailboxLocked.Visible = False
        '
        'lblMailboxType
        '
        Me.lblMailboxType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMailboxType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMailboxType.Location = New System.Drawing.Point(8, 168)
        Me.lblMailboxType.Name = "lblMailboxType"
        Me.lblMailboxType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMailboxType.Size = New System.Drawing.Size(81, 17)
        Me.lblMailboxType.TabIndex = 18
        Me.lblMailboxType.Text = "Mailbox Type:"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Password:"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(105, 17)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Mailbox Name:"
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(161, 17)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Username for mail clients:"
        '
        'imgProgress
        '
        Me.imgProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgProgress.Image = CType(resources.GetObject("imgProgress.Image"), System.Drawing.Image)
        Me.imgProgress.Location = New System.Drawing.Point(33, 472)
        Me.imgProgress.Name = "imgProgress"
        Me.imgProgress.Size = New System.Drawing.Size(479, 15)
        Me.imgProgress.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgProgress.TabIndex = 21
        Me.imgProgress.TabStop = False
        '
        'imgProgressRed
        '
        Me.imgProgressRed.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgProgressRed.Image = CType(resources.GetObject("imgProgressRed.Image"), System.Drawing.Image)
        Me.imgProgressRed.Location = New System.Drawing.Point(32, 496)
        Me.imgProgressRed.Name = "imgProgressRed"
        Me.imgProgressRed.Size = New System.Drawing.Size(479, 15)
        Me.imgProgressRed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgProgressRed.TabIndex = 22
        Me.imgProgressRed.TabStop = False
        '
        'lblSize
        '
        Me.lblSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSize.Location = New System.Drawing.Point(76, 318)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSize.Size = New System.Drawing.Size(205, 15)
        Me.lblSize.TabIndex = 11
        Me.lblSize.Text = "0 bytes"
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 318)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(81, 15)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Mailbox Size:"
        '
        'chkPriority
        '
        Me.chkPriority.AutoSize = True
        Me.chkPriority.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkPriority.Location = New System.Drawing.Point(8, 294)
        Me.chkPriority.Name = "chkPriority"
        Me.chkPriority.Size = New System.Drawing.Size(187, 17)
        Me.chkPriority.TabIndex = 23
        Me.chkPriority.Text = "Deliver messages with high priority"
        Me.chkPriority.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(8, 331)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(281, 17)
        Me.Panel1.TabIndex = 24
        '
        'lblLastLogin
        '
        Me.lblLastLogin.AutoSize = True
        Me.lblLastLogin.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblLastLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblLastLogin.Location = New System.Drawing.Point(0, 411)
        Me.lblLastLogin.Name = "lblLastLogin"
        Me.lblLastLogin.Size = New System.Drawing.Size(173, 13)
        Me.lblLastLogin.TabIndex = 25
        Me.lblLastLogin.Text = "Last successful login: Not recorded"
        '
        'chkMustChangePassword
        '
        Me.chkMustChangePassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMustChangePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMustChangePassword.Location = New System.Drawing.Point(8, 142)
        Me.chkMustChangePassword.Name = "chkMustChangePassword"
        Me.chkMustChangePassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMustChangePassword.Size = New System.Drawing.Size(270, 17)
        Me.chkMustChangePassword.TabIndex = 26
        Me.chkMustChangePassword.Text = "User must change password at next login"
        '
        'tmrUnlock
        '
        Me.tmrUnlock.Interval = 5000
        '
        'ppgMailbox
        '
        Me.Controls.Add(Me.chkMustChangePassword)
        Me.Controls.Add(Me.lblLastLogin)
        Me.Controls.Add(Me.chkPriority)
        Me.Controls.Add(Me.cmdUnlockmailbox)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtMailbox)
        Me.Controls.Add(Me.txtPopLogon)
        Me.Controls.Add(Me.cmdSetRandomPassword)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.chkDisabledMailbox)
        Me.Controls.Add(Me.cmdDeleteMessages)
        Me.Controls.Add(Me.chkDisabled)
        Me.Controls.Add(Me.lblMailboxLocked)
        Me.Controls.Add(Me.lblMailboxType)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.imgProgress)
        Me.Controls.Add(Me.imgProgressRed)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblSize)
        Me.Controls.Add(Me.Label6)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgMailbox"
        Me.Size = New System.Drawing.Size(297, 424)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.imgProgress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProgressRed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkPriority As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblLastLogin As System.Windows.Forms.Label
    Friend WithEvents chkMustChangePassword As System.Windows.Forms.CheckBox
    Friend WithEvents tmrUnlock As System.Windows.Forms.Timer
#End Region

End Class
