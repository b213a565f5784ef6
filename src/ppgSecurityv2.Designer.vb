<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgSecurityv2
    Inherits GenericPropertyPageControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Control Gallery
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkAllowDomainLiterals As System.Windows.Forms.CheckBox
    Friend WithEvents cmdExtraDomain As System.Windows.Forms.Button
    Friend WithEvents chkResolveSender As System.Windows.Forms.CheckBox
    Friend WithEvents chkValidSender As System.Windows.Forms.CheckBox
    Friend WithEvents chkHideIP As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisableCatchalls As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlternateWelcome As System.Windows.Forms.CheckBox
    Friend WithEvents txtWelcome As System.Windows.Forms.TextBox
    Friend WithEvents frmeWelcomeMessage As System.Windows.Forms.GroupBox
    Friend WithEvents chkRestrictRecipients As System.Windows.Forms.CheckBox
    Friend WithEvents txtMaxRecipients As RestrictedInputTextBox
    Friend WithEvents txtAttempts As RestrictedInputTextBox
    Friend WithEvents chkTarpit As System.Windows.Forms.CheckBox
    Friend WithEvents lblBan As System.Windows.Forms.Label
    Friend WithEvents frmeFailedNumber As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Control Gallery
    'It can be modified using the Control Gallery.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAllowDomainLiterals = New System.Windows.Forms.CheckBox
        Me.cmdExtraDomain = New System.Windows.Forms.Button
        Me.chkResolveSender = New System.Windows.Forms.CheckBox
        Me.chkValidSender = New System.Windows.Forms.CheckBox
        Me.chkHideIP = New System.Windows.Forms.CheckBox
        Me.chkDisableCatchalls = New System.Windows.Forms.CheckBox
        Me.frmeWelcomeMessage = New System.Windows.Forms.GroupBox
        Me.chkAlternateWelcome = New System.Windows.Forms.CheckBox
        Me.txtWelcome = New System.Windows.Forms.TextBox
        Me.chkRestrictRecipients = New System.Windows.Forms.CheckBox
        Me.txtMaxRecipients = New RestrictedInputTextBox
        Me.frmeFailedNumber = New System.Windows.Forms.GroupBox
        Me.txtAttempts = New RestrictedInputTextBox
        Me.chkTarpit = New System.Windows.Forms.CheckBox
        Me.lblBan = New System.Windows.Forms.Label
        Me.chkLimitRecipientsPerHour = New System.Windows.Forms.CheckBox
        Me.txtRecipientsPerHourLimit = New RestrictedInputTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdSpoofing = New System.Windows.Forms.Button
        Me.lstRequirePTR = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.frEHLOBlocking = New System.Windows.Forms.GroupBox
        Me.cmdConfigureEHLOBlocks = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkValidSenderAddress = New System.Windows.Forms.CheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmeWelcomeMessage.SuspendLayout()
        Me.frmeFailedNumber.SuspendLayout()
        Me.frEHLOBlocking.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkAllowDomainLiterals
        '
        Me.chkAllowDomainLiterals.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAllowDomainLiterals.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllowDomainLiterals.Location = New System.Drawing.Point(16, 133)
        Me.chkAllowDomainLiterals.Name = "chkAllowDomainLiterals"
        Me.chkAllowDomainLiterals.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAllowDomainLiterals.Size = New System.Drawing.Size(121, 17)
        Me.chkAllowDomainLiterals.TabIndex = 6
        Me.chkAllowDomainLiterals.Text = "Allow domain literals"
        '
        'cmdExtraDomain
        '
        Me.cmdExtraDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExtraDomain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExtraDomain.Location = New System.Drawing.Point(143, 128)
        Me.cmdExtraDomain.Name = "cmdExtraDomain"
        Me.cmdExtraDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExtraDomain.Size = New System.Drawing.Size(97, 25)
        Me.cmdExtraDomain.TabIndex = 7
        Me.cmdExtraDomain.Text = "Advanced..."
        '
        'chkResolveSender
        '
        Me.chkResolveSender.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkResolveSender.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkResolveSender.Location = New System.Drawing.Point(16, 16)
        Me.chkResolveSender.Name = "chkResolveSender"
        Me.chkResolveSender.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkResolveSender.Size = New System.Drawing.Size(329, 18)
        Me.chkResolveSender.TabIndex = 0
        Me.chkResolveSender.Text = "Sender email domain must be local or resolvable through DNS"
        '
        'chkValidSender
        '
        Me.chkValidSender.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkValidSender.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkValidSender.Location = New System.Drawing.Point(16, 40)
        Me.chkValidSender.Name = "chkValidSender"
        Me.chkValidSender.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkValidSender.Size = New System.Drawing.Size(335, 17)
        Me.chkValidSender.TabIndex = 1
        Me.chkValidSender.Text = "Authenticated senders must use address from their postoffice"
        '
        'chkHideIP
        '
        Me.chkHideIP.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHideIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHideIP.Location = New System.Drawing.Point(16, 85)
        Me.chkHideIP.Name = "chkHideIP"
        Me.chkHideIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHideIP.Size = New System.Drawing.Size(314, 18)
        Me.chkHideIP.TabIndex = 2
        Me.chkHideIP.Text = "Hide sender IP address in Received email header"
        '
        'chkDisableCatchalls
        '
        Me.chkDisableCatchalls.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDisableCatchalls.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisableCatchalls.Location = New System.Drawing.Point(16, 109)
        Me.chkDisableCatchalls.Name = "chkDisableCatchalls"
        Me.chkDisableCatchalls.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDisableCatchalls.Size = New System.Drawing.Size(121, 17)
        Me.chkDisableCatchalls.TabIndex = 5
        Me.chkDisableCatchalls.Text = "Disable all catchalls"
        '
        'frmeWelcomeMessage
        '
        Me.frmeWelcomeMessage.Controls.Add(Me.chkAlternateWelcome)
        Me.frmeWelcomeMessage.Controls.Add(Me.txtWelcome)
        Me.frmeWelcomeMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmeWelcomeMessage.Location = New System.Drawing.Point(16, 264)
        Me.frmeWelcomeMessage.Name = "frmeWelcomeMessage"
        Me.frmeWelcomeMessage.Padding = New System.Windows.Forms.Padding(0)
        Me.frmeWelcomeMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmeWelcomeMessage.Size = New System.Drawing.Size(329, 57)
        Me.frmeWelcomeMessage.TabIndex = 18
        Me.frmeWelcomeMessage.TabStop = False
        '
        'chkAlternateWelcome
        '
        Me.chkAlternateWelcome.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlternateWelcome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlternateWelcome.Location = New System.Drawing.Point(8, 0)
        Me.chkAlternateWelcome.Name = "chkAlternateWelcome"
        Me.chkAlternateWelcome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAlternateWelcome.Size = New System.Drawing.Size(197, 17)
        Me.chkAlternateWelcome.TabIndex = 16
        Me.chkAlternateWelcome.Text = "Use an alternate welcome message"
        '
        'txtWelcome
        '
        Me.txtWelcome.AcceptsReturn = True
        Me.txtWelcome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWelcome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWelcome.Location = New System.Drawing.Point(24, 24)
        Me.txtWelcome.MaxLength = 0
        Me.txtWelcome.Name = "txtWelcome"
        Me.txtWelcome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWelcome.Size = New System.Drawing.Size(290, 20)
        Me.txtWelcome.TabIndex = 17
        '
        'chkRestrictRecipients
        '
        Me.chkRestrictRecipients.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRestrictRecipients.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRestrictRecipients.Location = New System.Drawing.Point(16, 156)
        Me.chkRestrictRecipients.Name = "chkRestrictRecipients"
        Me.chkRestrictRecipients.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRestrictRecipients.Size = New System.Drawing.Size(242, 17)
        Me.chkRestrictRecipients.TabIndex = 10
        Me.chkRestrictRecipients.Text = "Restrict the number of recipients per email to"
        '
        'txtMaxRecipients
        '
        Me.txtMaxRecipients.AcceptsReturn = True
        Me.txtMaxRecipients.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxRecipients.ErrorProvider = Nothing
        Me.txtMaxRecipients.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxRecipients.Location = New System.Drawing.Point(256, 154)
        Me.txtMaxRecipients.MaximumValue = Nothing
        Me.txtMaxRecipients.MaxLength = 0
        Me.txtMaxRecipients.MinimumValue = Nothing
        Me.txtMaxRecipients.Name = "txtMaxRecipients"
        Me.txtMaxRecipients.RestrictionFunction = Nothing
        Me.txtMaxRecipients.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxRecipients.Size = New System.Drawing.Size(49, 20)
        Me.txtMaxRecipients.TabIndex = 11
        Me.txtMaxRecipients.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmeFailedNumber
        '
        Me.frmeFailedNumber.Controls.Add(Me.txtAttempts)
        Me.frmeFailedNumber.Controls.Add(Me.chkTarpit)
        Me.frmeFailedNumber.Controls.Add(Me.lblBan)
        Me.frmeFailedNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmeFailedNumber.Location = New System.Drawing.Point(16, 327)
        Me.frmeFailedNumber.Name = "frmeFailedNumber"
        Me.frmeFailedNumber.Padding = New System.Windows.Forms.Padding(0)
        Me.frmeFailedNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmeFailedNumber.Size = New System.Drawing.Size(329, 86)
        Me.frmeFailedNumber.TabIndex = 14
        Me.frmeFailedNumber.TabStop = False
        Me.frmeFailedNumber.Text = "Connection Dropping"
        '
        'txtAttempts
        '
        Me.txtAttempts.AcceptsReturn = True
        Me.txtAttempts.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAttempts.ErrorProvider = Nothing
        Me.txtAttempts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAttempts.Location = New System.Drawing.Point(265, 30)
        Me.txtAttempts.MaximumValue = Nothing
        Me.txtAttempts.MaxLength = 0
        Me.txtAttempts.MinimumValue = Nothing
        Me.txtAttempts.Name = "txtAttempts"
        Me.txtAttempts.RestrictionFunction = Nothing
        Me.txtAttempts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAttempts.Size = New System.Drawing.Size(49, 20)
        Me.txtAttempts.TabIndex = 18
        Me.txtAttempts.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTarpit
        '
        Me.chkTarpit.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTarpit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTarpit.Location = New System.Drawing.Point(24, 56)
        Me.chkTarpit.Name = "chkTarpit"
        Me.chkTarpit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTarpit.Size = New System.Drawing.Size(273, 25)
        Me.chkTarpit.TabIndex = 19
        Me.chkTarpit.Text = "Add to denied IP addresses if this number is reached"
        '
        'lblBan
        '
        Me.lblBan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBan.Location = New System.Drawing.Point(15, 24)
        Me.lblBan.Name = "lblBan"
        Me.lblBan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBan.Size = New System.Drawing.Size(244, 33)
        Me.lblBan.TabIndex = 15
        Me.lblBan.Text = "Drop a connection when the failed number of commands or recipients reaches:"
        '
        'chkLimitRecipientsPerHour
        '
        Me.chkLimitRecipientsPerHour.AutoSize = True
        Me.chkLimitRecipientsPerHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLimitRecipientsPerHour.Location = New System.Drawing.Point(16, 179)
        Me.chkLimitRecipientsPerHour.Name = "chkLimitRecipientsPerHour"
        Me.chkLimitRecipientsPerHour.Size = New System.Drawing.Size(199, 17)
        Me.chkLimitRecipientsPerHour.TabIndex = 12
        Me.chkLimitRecipientsPerHour.Text = "Limit number of recipients per hour to"
        '
        'txtRecipientsPerHourLimit
        '
        Me.txtRecipientsPerHourLimit.ErrorProvider = Nothing
        Me.txtRecipientsPerHourLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtRecipientsPerHourLimit.Location = New System.Drawing.Point(227, 178)
        Me.txtRecipientsPerHourLimit.MaximumValue = Nothing
        Me.txtRecipientsPerHourLimit.MinimumValue = Nothing
        Me.txtRecipientsPerHourLimit.Name = "txtRecipientsPerHourLimit"
        Me.txtRecipientsPerHourLimit.RestrictionFunction = Nothing
        Me.txtRecipientsPerHourLimit.Size = New System.Drawing.Size(51, 20)
        Me.txtRecipientsPerHourLimit.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(284, 180)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "per hour"
        '
        'cmdSpoofing
        '
        Me.cmdSpoofing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.cmdSpoofing.Location = New System.Drawing.Point(16, 235)
        Me.cmdSpoofing.Name = "cmdSpoofing"
        Me.cmdSpoofing.Size = New System.Drawing.Size(121, 23)
        Me.cmdSpoofing.TabIndex = 15
        Me.cmdSpoofing.Text = "Address spoofing..."
        Me.cmdSpoofing.UseVisualStyleBackColor = True
        '
        'lstRequirePTR
        '
        Me.lstRequirePTR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstRequirePTR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lstRequirePTR.FormattingEnabled = True
        Me.lstRequirePTR.Location = New System.Drawing.Point(119, 206)
        Me.lstRequirePTR.Name = "lstRequirePTR"
        Me.lstRequirePTR.Size = New System.Drawing.Size(226, 21)
        Me.lstRequirePTR.TabIndex = 22
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(13, 209)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "PTR Record Check:"
        '
        'frEHLOBlocking
        '
        Me.frEHLOBlocking.Controls.Add(Me.cmdConfigureEHLOBlocks)
        Me.frEHLOBlocking.Controls.Add(Me.Label3)
        Me.frEHLOBlocking.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frEHLOBlocking.Location = New System.Drawing.Point(16, 419)
        Me.frEHLOBlocking.Name = "frEHLOBlocking"
        Me.frEHLOBlocking.Padding = New System.Windows.Forms.Padding(0)
        Me.frEHLOBlocking.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frEHLOBlocking.Size = New System.Drawing.Size(329, 76)
        Me.frEHLOBlocking.TabIndex = 24
        Me.frEHLOBlocking.TabStop = False
        Me.frEHLOBlocking.Text = "EHLO Blocking"
        '
        'cmdConfigureEHLOBlocks
        '
        Me.cmdConfigureEHLOBlocks.Location = New System.Drawing.Point(90, 44)
        Me.cmdConfigureEHLOBlocks.Name = "cmdConfigureEHLOBlocks"
        Me.cmdConfigureEHLOBlocks.Size = New System.Drawing.Size(134, 23)
        Me.cmdConfigureEHLOBlocks.TabIndex = 17
        Me.cmdConfigureEHLOBlocks.Text = "Configure Blocks..."
        Me.cmdConfigureEHLOBlocks.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(299, 33)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Drop a connection when the EHLO command sent to server matches a string."
        '
        'chkValidSenderAddress
        '
        Me.chkValidSenderAddress.AutoSize = True
        Me.chkValidSenderAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkValidSenderAddress.Location = New System.Drawing.Point(34, 62)
        Me.chkValidSenderAddress.Name = "chkValidSenderAddress"
        Me.chkValidSenderAddress.Size = New System.Drawing.Size(286, 17)
        Me.chkValidSenderAddress.TabIndex = 25
        Me.chkValidSenderAddress.Text = "Authenticated senders must only use a mailbox address"
        Me.chkValidSenderAddress.UseVisualStyleBackColor = True
        '
        'ppgSecurityv2
        '
        Me.Controls.Add(Me.chkValidSenderAddress)
        Me.Controls.Add(Me.frEHLOBlocking)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lstRequirePTR)
        Me.Controls.Add(Me.cmdSpoofing)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtRecipientsPerHourLimit)
        Me.Controls.Add(Me.chkLimitRecipientsPerHour)
        Me.Controls.Add(Me.txtMaxRecipients)
        Me.Controls.Add(Me.chkAllowDomainLiterals)
        Me.Controls.Add(Me.chkRestrictRecipients)
        Me.Controls.Add(Me.cmdExtraDomain)
        Me.Controls.Add(Me.chkResolveSender)
        Me.Controls.Add(Me.chkValidSender)
        Me.Controls.Add(Me.chkHideIP)
        Me.Controls.Add(Me.chkDisableCatchalls)
        Me.Controls.Add(Me.frmeWelcomeMessage)
        Me.Controls.Add(Me.frmeFailedNumber)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgSecurityv2"
        Me.Size = New System.Drawing.Size(354, 506)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmeWelcomeMessage.ResumeLayout(False)
        Me.frmeWelcomeMessage.PerformLayout()
        Me.frmeFailedNumber.ResumeLayout(False)
        Me.frmeFailedNumber.PerformLayout()
        Me.frEHLOBlocking.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkLimitRecipientsPerHour As System.Windows.Forms.CheckBox
    Friend WithEvents txtRecipientsPerHourLimit As RestrictedInputTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSpoofing As System.Windows.Forms.Button
    Friend WithEvents lstRequirePTR As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents frEHLOBlocking As System.Windows.Forms.GroupBox
    Friend WithEvents cmdConfigureEHLOBlocks As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkValidSenderAddress As System.Windows.Forms.CheckBox
End Class
