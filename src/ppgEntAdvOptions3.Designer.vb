<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ppgEntAdvOptions3

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Friend WithEvents chkForgottenPassword As System.Windows.Forms.CheckBox
    Friend WithEvents txtHelpBase As System.Windows.Forms.TextBox
    Friend WithEvents chkHelp As System.Windows.Forms.CheckBox
    Friend WithEvents chkTasks As System.Windows.Forms.CheckBox
    Friend WithEvents chkBanner As System.Windows.Forms.CheckBox
    Friend WithEvents chkPublicFolders As System.Windows.Forms.CheckBox
    Friend WithEvents chkGlobal As System.Windows.Forms.CheckBox
    Friend WithEvents txtNotificationTime As RestrictedInputTextBox
    Friend WithEvents chkNotifications As System.Windows.Forms.CheckBox
    Friend WithEvents chkCalendaring As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents frGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents chkHyperlink As System.Windows.Forms.CheckBox
    Friend WithEvents chkPreviewHTML As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterHTML As System.Windows.Forms.CheckBox
    Friend WithEvents chkPreventRemoteImages As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisplayInlineImages As System.Windows.Forms.CheckBox
    Friend WithEvents frMessage As System.Windows.Forms.GroupBox
    Friend WithEvents chkHideIPs As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlayer As System.Windows.Forms.CheckBox
    Friend WithEvents chkYoutube As System.Windows.Forms.CheckBox
    Friend WithEvents IdentitiesEnabledCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents ListHeaderCommandsEnabledCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents MobileWebmailAssociationControl As System.Windows.Forms.CheckBox
    Friend WithEvents PromptForMobileCheckbox As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frGeneral = New System.Windows.Forms.GroupBox
        Me.PromptForMobileCheckbox = New System.Windows.Forms.CheckBox
        Me.MobileWebmailAssociationControl = New System.Windows.Forms.CheckBox
        Me.ListHeaderCommandsEnabledCheckbox = New System.Windows.Forms.CheckBox
        Me.IdentitiesEnabledCheckbox = New System.Windows.Forms.CheckBox
        Me.chkHideIPs = New System.Windows.Forms.CheckBox
        Me.chkForgottenPassword = New System.Windows.Forms.CheckBox
        Me.txtHelpBase = New System.Windows.Forms.TextBox
        Me.chkHelp = New System.Windows.Forms.CheckBox
        Me.chkTasks = New System.Windows.Forms.CheckBox
        Me.chkBanner = New System.Windows.Forms.CheckBox
        Me.chkPublicFolders = New System.Windows.Forms.CheckBox
        Me.chkGlobal = New System.Windows.Forms.CheckBox
        Me.txtNotificationTime = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.chkNotifications = New System.Windows.Forms.CheckBox
        Me.chkCalendaring = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.frMessage = New System.Windows.Forms.GroupBox
        Me.chkPlayer = New System.Windows.Forms.CheckBox
        Me.chkYoutube = New System.Windows.Forms.CheckBox
        Me.chkHyperlink = New System.Windows.Forms.CheckBox
        Me.chkPreviewHTML = New System.Windows.Forms.CheckBox
        Me.chkFilterHTML = New System.Windows.Forms.CheckBox
        Me.chkPreventRemoteImages = New System.Windows.Forms.CheckBox
        Me.chkDisplayInlineImages = New System.Windows.Forms.CheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frGeneral.SuspendLayout()
        Me.frMessage.SuspendLayout()
        Me.SuspendLayout()
        '
        'frGeneral
        '
        Me.frGeneral.Controls.Add(Me.PromptForMobileCheckbox)
        Me.frGeneral.Controls.Add(Me.MobileWebmailAssociationControl)
        Me.frGeneral.Controls.Add(Me.ListHeaderCommandsEnabledCheckbox)
        Me.frGeneral.Controls.Add(Me.IdentitiesEnabledCheckbox)
        Me.frGeneral.Controls.Add(Me.chkHideIPs)
        Me.frGeneral.Controls.Add(Me.chkForgottenPassword)
        Me.frGeneral.Controls.Add(Me.txtHelpBase)
        Me.frGeneral.Controls.Add(Me.chkHelp)
        Me.frGeneral.Controls.Add(Me.chkTasks)
        Me.frGeneral.Controls.Add(Me.chkBanner)
        Me.frGeneral.Controls.Add(Me.chkPublicFolders)
        Me.frGeneral.Controls.Add(Me.chkGlobal)
        Me.frGeneral.Controls.Add(Me.txtNotificationTime)
        Me.frGeneral.Controls.Add(Me.chkNotifications)
        Me.frGeneral.Controls.Add(Me.chkCalendaring)
        Me.frGeneral.Controls.Add(Me.Label5)
        Me.frGeneral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frGeneral.Location = New System.Drawing.Point(8, 8)
        Me.frGeneral.Name = "frGeneral"
        Me.frGeneral.Padding = New System.Windows.Forms.Padding(0)
        Me.frGeneral.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frGeneral.Size = New System.Drawing.Size(329, 336)
        Me.frGeneral.TabIndex = 16
        Me.frGeneral.TabStop = False
        Me.frGeneral.Text = "General Options"
        '
        'PromptForMobileCheckbox
        '
        Me.PromptForMobileCheckbox.AutoSize = True
        Me.PromptForMobileCheckbox.Location = New System.Drawing.Point(16, 312)
        Me.PromptForMobileCheckbox.Name = "PromptForMobileCheckbox"
        Me.PromptForMobileCheckbox.Size = New System.Drawing.Size(293, 17)
        Me.PromptForMobileCheckbox.TabIndex = 14
        Me.PromptForMobileCheckbox.Text = "Detect mobile devices and prompt to use mobile webmail"
        Me.PromptForMobileCheckbox.UseVisualStyleBackColor = True
        '
        'MobileWebmailAssociationControl
        '
        Me.MobileWebmailAssociationControl.AutoSize = True
        Me.MobileWebmailAssociationControl.Location = New System.Drawing.Point(16, 288)
        Me.MobileWebmailAssociationControl.Name = "MobileWebmailAssociationControl"
        Me.MobileWebmailAssociationControl.Size = New System.Drawing.Size(225, 17)
        Me.MobileWebmailAssociationControl.TabIndex = 13
        Me.MobileWebmailAssociationControl.Text = "Show link to mobile webmail on login page"
        Me.MobileWebmailAssociationControl.UseVisualStyleBackColor = True
        '
        'ListHeaderCommandsEnabledCheckbox
        '
        Me.ListHeaderCommandsEnabledCheckbox.AutoSize = True
        Me.ListHeaderCommandsEnabledCheckbox.Location = New System.Drawing.Point(16, 264)
        Me.ListHeaderCommandsEnabledCheckbox.Name = "ListHeaderCommandsEnabledCheckbox"
        Me.ListHeaderCommandsEnabledCheckbox.Size = New System.Drawing.Size(183, 17)
        Me.ListHeaderCommandsEnabledCheckbox.TabIndex = 12
        Me.ListHeaderCommandsEnabledCheckbox.Text = "Enable list unsubscribe command"
        Me.ListHeaderCommandsEnabledCheckbox.UseVisualStyleBackColor = True
        '
        'IdentitiesEnabledCheckbox
        '
        Me.IdentitiesEnabledCheckbox.AutoSize = True
        Me.IdentitiesEnabledCheckbox.Location = New System.Drawing.Point(16, 240)
        Me.IdentitiesEnabledCheckbox.Name = "IdentitiesEnabledCheckbox"
        Me.IdentitiesEnabledCheckbox.Size = New System.Drawing.Size(104, 17)
        Me.IdentitiesEnabledCheckbox.TabIndex = 11
        Me.IdentitiesEnabledCheckbox.Text = "Enable Identities"
        Me.IdentitiesEnabledCheckbox.UseVisualStyleBackColor = True
        '
        'chkHideIPs
        '
        Me.chkHideIPs.AutoSize = True
        Me.chkHideIPs.Location = New System.Drawing.Point(16, 216)
        Me.chkHideIPs.Name = "chkHideIPs"
        Me.chkHideIPs.Size = New System.Drawing.Size(206, 17)
        Me.chkHideIPs.TabIndex = 10
        Me.chkHideIPs.Text = "Don't add client IP address to headers"
        Me.chkHideIPs.UseVisualStyleBackColor = True
        '
        'chkForgottenPassword
        '
        Me.chkForgottenPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkForgottenPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkForgottenPassword.Location = New System.Drawing.Point(16, 192)
        Me.chkForgottenPassword.Name = "chkForgottenPassword"
        Me.chkForgottenPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkForgottenPassword.Size = New System.Drawing.Size(297, 17)
        Me.chkForgottenPassword.TabIndex = 9
        Me.chkForgottenPassword.Text = "Enable forgotten password recovery option"
        '
        'txtHelpBase
        '
        Me.txtHelpBase.AcceptsReturn = True
        Me.txtHelpBase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHelpBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHelpBase.Location = New System.Drawing.Point(170, 142)
        Me.txtHelpBase.MaxLength = 0
        Me.txtHelpBase.Name = "txtHelpBase"
        Me.txtHelpBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHelpBase.Size = New System.Drawing.Size(143, 20)
        Me.txtHelpBase.TabIndex = 6
        '
        'chkHelp
        '
        Me.chkHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHelp.Location = New System.Drawing.Point(16, 144)
        Me.chkHelp.Name = "chkHelp"
        Me.chkHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHelp.Size = New System.Drawing.Size(148, 17)
        Me.chkHelp.TabIndex = 5
        Me.chkHelp.Text = "Enable help. Help base:"
        '
        'chkTasks
        '
        Me.chkTasks.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTasks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTasks.Location = New System.Drawing.Point(16, 96)
        Me.chkTasks.Name = "chkTasks"
        Me.chkTasks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTasks.Size = New System.Drawing.Size(233, 17)
        Me.chkTasks.TabIndex = 3
        Me.chkTasks.Text = "Enable tasks"
        '
        'chkBanner
        '
        Me.chkBanner.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBanner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBanner.Location = New System.Drawing.Point(16, 120)
        Me.chkBanner.Name = "chkBanner"
        Me.chkBanner.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBanner.Size = New System.Drawing.Size(233, 17)
        Me.chkBanner.TabIndex = 4
        Me.chkBanner.Text = "Enable banner and usage display"
        '
        'chkPublicFolders
        '
        Me.chkPublicFolders.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPublicFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPublicFolders.Location = New System.Drawing.Point(16, 48)
        Me.chkPublicFolders.Name = "chkPublicFolders"
        Me.chkPublicFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPublicFolders.Size = New System.Drawing.Size(129, 17)
        Me.chkPublicFolders.TabIndex = 1
        Me.chkPublicFolders.Text = "Enable Public Folders"
        '
        'chkGlobal
        '
        Me.chkGlobal.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGlobal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGlobal.Location = New System.Drawing.Point(16, 24)
        Me.chkGlobal.Name = "chkGlobal"
        Me.chkGlobal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGlobal.Size = New System.Drawing.Size(209, 17)
        Me.chkGlobal.TabIndex = 0
        Me.chkGlobal.Text = "Enable Global Address Lists"
        '
        'txtNotificationTime
        '
        Me.txtNotificationTime.AcceptsReturn = True
        Me.txtNotificationTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNotificationTime.ErrorProvider = Nothing
        Me.txtNotificationTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotificationTime.Location = New System.Drawing.Point(223, 166)
        Me.txtNotificationTime.MaximumValue = Nothing
        Me.txtNotificationTime.MaxLength = 0
        Me.txtNotificationTime.MinimumValue = Nothing
        Me.txtNotificationTime.Name = "txtNotificationTime"
        Me.txtNotificationTime.RestrictionFunction = Nothing
        Me.txtNotificationTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNotificationTime.Size = New System.Drawing.Size(41, 20)
        Me.txtNotificationTime.TabIndex = 8
        Me.txtNotificationTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkNotifications
        '
        Me.chkNotifications.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNotifications.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNotifications.Location = New System.Drawing.Point(16, 168)
        Me.chkNotifications.Name = "chkNotifications"
        Me.chkNotifications.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNotifications.Size = New System.Drawing.Size(217, 17)
        Me.chkNotifications.TabIndex = 7
        Me.chkNotifications.Text = "Enable notification of new emails every"
        '
        'chkCalendaring
        '
        Me.chkCalendaring.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCalendaring.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCalendaring.Location = New System.Drawing.Point(16, 72)
        Me.chkCalendaring.Name = "chkCalendaring"
        Me.chkCalendaring.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCalendaring.Size = New System.Drawing.Size(233, 17)
        Me.chkCalendaring.TabIndex = 2
        Me.chkCalendaring.Text = "Enable calendaring"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(264, 169)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(49, 17)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "seconds"
        '
        'frMessage
        '
        Me.frMessage.Controls.Add(Me.chkPlayer)
        Me.frMessage.Controls.Add(Me.chkYoutube)
        Me.frMessage.Controls.Add(Me.chkHyperlink)
        Me.frMessage.Controls.Add(Me.chkPreviewHTML)
        Me.frMessage.Controls.Add(Me.chkFilterHTML)
        Me.frMessage.Controls.Add(Me.chkPreventRemoteImages)
        Me.frMessage.Controls.Add(Me.chkDisplayInlineImages)
        Me.frMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frMessage.Location = New System.Drawing.Point(8, 350)
        Me.frMessage.Name = "frMessage"
        Me.frMessage.Padding = New System.Windows.Forms.Padding(0)
        Me.frMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frMessage.Size = New System.Drawing.Size(329, 190)
        Me.frMessage.TabIndex = 15
        Me.frMessage.TabStop = False
        Me.frMessage.Text = "Message Display"
        '
        'chkPlayer
        '
        Me.chkPlayer.AutoSize = True
        Me.chkPlayer.Location = New System.Drawing.Point(16, 167)
        Me.chkPlayer.Name = "chkPlayer"
        Me.chkPlayer.Size = New System.Drawing.Size(121, 17)
        Me.chkPlayer.TabIndex = 21
        Me.chkPlayer.Text = "Enable media player"
        Me.chkPlayer.UseVisualStyleBackColor = True
        Me.chkPlayer.Visible = False
        '
        'chkYoutube
        '
        Me.chkYoutube.AutoSize = True
        Me.chkYoutube.Location = New System.Drawing.Point(16, 144)
        Me.chkYoutube.Name = "chkYoutube"
        Me.chkYoutube.Size = New System.Drawing.Size(145, 17)
        Me.chkYoutube.TabIndex = 20
        Me.chkYoutube.Text = "Show YouTube previews"
        Me.chkYoutube.UseVisualStyleBackColor = True
        Me.chkYoutube.Visible = False
        '
        'chkHyperlink
        '
        Me.chkHyperlink.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHyperlink.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHyperlink.Location = New System.Drawing.Point(16, 48)
        Me.chkHyperlink.Name = "chkHyperlink"
        Me.chkHyperlink.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHyperlink.Size = New System.Drawing.Size(297, 17)
        Me.chkHyperlink.TabIndex = 16
        Me.chkHyperlink.Text = "Create URL and email hyperlinks for plain text messages"
        '
        'chkPreviewHTML
        '
        Me.chkPreviewHTML.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPreviewHTML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPreviewHTML.Location = New System.Drawing.Point(16, 24)
        Me.chkPreviewHTML.Name = "chkPreviewHTML"
        Me.chkPreviewHTML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPreviewHTML.Size = New System.Drawing.Size(217, 17)
        Me.chkPreviewHTML.TabIndex = 15
        Me.chkPreviewHTML.Text = "Display HTML mails in preview window"
        '
        'chkFilterHTML
        '
        Me.chkFilterHTML.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilterHTML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilterHTML.Location = New System.Drawing.Point(16, 72)
        Me.chkFilterHTML.Name = "chkFilterHTML"
        Me.chkFilterHTML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilterHTML.Size = New System.Drawing.Size(297, 17)
        Me.chkFilterHTML.TabIndex = 17
        Me.chkFilterHTML.Text = "Remove unknown tags and scripts from HTML emails"
        '
        'chkPreventRemoteImages
        '
        Me.chkPreventRemoteImages.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPreventRemoteImages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPreventRemoteImages.Location = New System.Drawing.Point(16, 97)
        Me.chkPreventRemoteImages.Name = "chkPreventRemoteImages"
        Me.chkPreventRemoteImages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPreventRemoteImages.Size = New System.Drawing.Size(273, 17)
        Me.chkPreventRemoteImages.TabIndex = 18
        Me.chkPreventRemoteImages.Text = "Prevent the loading of remote images in HTML emails"
        '
        'chkDisplayInlineImages
        '
        Me.chkDisplayInlineImages.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDisplayInlineImages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisplayInlineImages.Location = New System.Drawing.Point(16, 120)
        Me.chkDisplayInlineImages.Name = "chkDisplayInlineImages"
        Me.chkDisplayInlineImages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDisplayInlineImages.Size = New System.Drawing.Size(273, 17)
        Me.chkDisplayInlineImages.TabIndex = 19
        Me.chkDisplayInlineImages.Text = "Display image attachments when viewing message"
        '
        'ppgEntAdvOptions3
        '
        Me.Controls.Add(Me.frGeneral)
        Me.Controls.Add(Me.frMessage)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgEntAdvOptions3"
        Me.Size = New System.Drawing.Size(348, 546)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frGeneral.ResumeLayout(False)
        Me.frGeneral.PerformLayout()
        Me.frMessage.ResumeLayout(False)
        Me.frMessage.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
