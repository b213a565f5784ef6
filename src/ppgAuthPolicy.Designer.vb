<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgAuthPolicy
    Inherits GenericPropertyPageControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlCountryAuth = New CylaTia.Administration.Console.CountryAuthentication
        Me.cboMethod = New System.Windows.Forms.ComboBox
        Me.chkEnabled = New System.Windows.Forms.CheckBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.chkGeoIP = New System.Windows.Forms.CheckBox
        Me.TwoFactorSettings1 = New CylaTia.Administration.Console.TwoFactorSettings
        Me.chkEnableTwoFactor = New System.Windows.Forms.CheckBox
        Me.chkEmailForUserNames = New System.Windows.Forms.CheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctlCountryAuth
        '
        Me.ctlCountryAuth.Host = Nothing
        Me.ctlCountryAuth.Location = New System.Drawing.Point(12, 83)
        Me.ctlCountryAuth.Mailbox = ""
        Me.ctlCountryAuth.Name = "ctlCountryAuth"
        Me.ctlCountryAuth.Postoffice = ""
        Me.ctlCountryAuth.Size = New System.Drawing.Size(303, 220)
        Me.ctlCountryAuth.TabIndex = 0
        '
        'cboMethod
        '
        Me.cboMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMethod.FormattingEnabled = True
        Me.cboMethod.Location = New System.Drawing.Point(17, 56)
        Me.cboMethod.Name = "cboMethod"
        Me.cboMethod.Size = New System.Drawing.Size(278, 21)
        Me.cboMethod.TabIndex = 1
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Location = New System.Drawing.Point(12, 36)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(220, 17)
        Me.chkEnabled.TabIndex = 2
        Me.chkEnabled.Text = "Enable country authentication restrictions"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(9, 34)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(301, 19)
        Me.lblInfo.TabIndex = 3
        Me.lblInfo.Text = "Authentication restrictions are enabled."
        '
        'chkGeoIP
        '
        Me.chkGeoIP.AutoSize = True
        Me.chkGeoIP.Location = New System.Drawing.Point(12, 9)
        Me.chkGeoIP.Name = "chkGeoIP"
        Me.chkGeoIP.Size = New System.Drawing.Size(283, 17)
        Me.chkGeoIP.TabIndex = 4
        Me.chkGeoIP.Text = "Enable location services for filtering and authentication"
        Me.chkGeoIP.UseVisualStyleBackColor = True
        '
        'TwoFactorSettings1
        '
        Me.TwoFactorSettings1.Location = New System.Drawing.Point(7, 332)
        Me.TwoFactorSettings1.Name = "TwoFactorSettings1"
        Me.TwoFactorSettings1.Size = New System.Drawing.Size(317, 140)
        Me.TwoFactorSettings1.TabIndex = 5
        '
        'chkEnableTwoFactor
        '
        Me.chkEnableTwoFactor.AutoSize = True
        Me.chkEnableTwoFactor.Location = New System.Drawing.Point(12, 332)
        Me.chkEnableTwoFactor.Name = "chkEnableTwoFactor"
        Me.chkEnableTwoFactor.Size = New System.Drawing.Size(266, 17)
        Me.chkEnableTwoFactor.TabIndex = 6
        Me.chkEnableTwoFactor.Text = "Allow users to configure Two Factor Authentication"
        Me.chkEnableTwoFactor.UseVisualStyleBackColor = True
        '
        'chkEmailForUserNames
        '
        Me.chkEmailForUserNames.AutoSize = True
        Me.chkEmailForUserNames.Location = New System.Drawing.Point(12, 309)
        Me.chkEmailForUserNames.Name = "chkEmailForUserNames"
        Me.chkEmailForUserNames.Size = New System.Drawing.Size(262, 17)
        Me.chkEmailForUserNames.TabIndex = 7
        Me.chkEmailForUserNames.Text = "Allow valid postoffice domain aliases in usernames"
        Me.chkEmailForUserNames.UseVisualStyleBackColor = True
        Me.chkEmailForUserNames.Visible = False
        '
        'ppgAuthPolicy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkEmailForUserNames)
        Me.Controls.Add(Me.chkEnableTwoFactor)
        Me.Controls.Add(Me.TwoFactorSettings1)
        Me.Controls.Add(Me.chkGeoIP)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.cboMethod)
        Me.Controls.Add(Me.ctlCountryAuth)
        Me.Name = "ppgAuthPolicy"
        Me.Size = New System.Drawing.Size(330, 483)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ctlCountryAuth As CylaTia.Administration.Console.CountryAuthentication
    Friend WithEvents cboMethod As System.Windows.Forms.ComboBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents chkGeoIP As System.Windows.Forms.CheckBox
    Friend WithEvents TwoFactorSettings1 As CylaTia.Administration.Console.TwoFactorSettings
    Friend WithEvents chkEnableTwoFactor As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmailForUserNames As System.Windows.Forms.CheckBox

End Class
