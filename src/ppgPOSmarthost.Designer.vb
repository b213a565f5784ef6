<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgPOSmarthost
    Inherits GenericPropertyPageControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.frSmarthost = New System.Windows.Forms.GroupBox()
        Me.grpOutboundBinding = New System.Windows.Forms.Panel()
        Me.cboIP = New System.Windows.Forms.ComboBox()
        Me.lblOutbinding = New System.Windows.Forms.Label()
        Me.lblOutAddress = New System.Windows.Forms.Label()
        Me.txtPort = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.txtIP = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.txtPassword = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.txtAccountName = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.chkSMTPAuth = New System.Windows.Forms.CheckBox()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.lblAccountName = New System.Windows.Forms.Label()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkSmarthost = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frSmarthost.SuspendLayout()
        Me.grpOutboundBinding.SuspendLayout()
        Me.SuspendLayout()
        '
        'frSmarthost
        '
        Me.frSmarthost.AutoSize = True
        Me.frSmarthost.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.frSmarthost.Controls.Add(Me.txtPort)
        Me.frSmarthost.Controls.Add(Me.txtIP)
        Me.frSmarthost.Controls.Add(Me.txtPassword)
        Me.frSmarthost.Controls.Add(Me.txtAccountName)
        Me.frSmarthost.Controls.Add(Me.chkSMTPAuth)
        Me.frSmarthost.Controls.Add(Me.lblPassword)
        Me.frSmarthost.Controls.Add(Me.lblAccountName)
        Me.frSmarthost.Controls.Add(Me.lblPort)
        Me.frSmarthost.Controls.Add(Me.Label6)
        Me.frSmarthost.Controls.Add(Me.Label7)
        Me.frSmarthost.Controls.Add(Me.chkSmarthost)
        Me.frSmarthost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.frSmarthost.Location = New System.Drawing.Point(8, 9)
        Me.frSmarthost.Name = "frSmarthost"
        Me.frSmarthost.Size = New System.Drawing.Size(295, 204)
        Me.frSmarthost.TabIndex = 16
        Me.frSmarthost.TabStop = False
        '
        'grpOutboundBinding
        '
        Me.grpOutboundBinding.Controls.Add(Me.cboIP)
        Me.grpOutboundBinding.Controls.Add(Me.lblOutbinding)
        Me.grpOutboundBinding.Controls.Add(Me.lblOutAddress)
        Me.grpOutboundBinding.Location = New System.Drawing.Point(8, 219)
        Me.grpOutboundBinding.Name = "grpOutboundBinding"
        Me.grpOutboundBinding.Size = New System.Drawing.Size(301, 64)
        Me.grpOutboundBinding.TabIndex = 40
        '
        'cboIP
        '
        Me.cboIP.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIP.Location = New System.Drawing.Point(67, 33)
        Me.cboIP.Name = "cboIP"
        Me.cboIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboIP.Size = New System.Drawing.Size(207, 21)
        Me.cboIP.TabIndex = 37
        '
        'lblOutbinding
        '
        Me.lblOutbinding.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutbinding.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutbinding.Location = New System.Drawing.Point(7, 3)
        Me.lblOutbinding.Name = "lblOutbinding"
        Me.lblOutbinding.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutbinding.Size = New System.Drawing.Size(286, 33)
        Me.lblOutbinding.TabIndex = 39
        Me.lblOutbinding.Text = "You can bind the outbound SMTP service to a particular IP address configured on y" & _
    "our server."
        '
        'lblOutAddress
        '
        Me.lblOutAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOutAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutAddress.Location = New System.Drawing.Point(7, 36)
        Me.lblOutAddress.Name = "lblOutAddress"
        Me.lblOutAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOutAddress.Size = New System.Drawing.Size(57, 17)
        Me.lblOutAddress.TabIndex = 38
        Me.lblOutAddress.Text = "Address:"
        '
        'txtPort
        '
        Me.txtPort.ErrorProvider = Nothing
        Me.txtPort.Location = New System.Drawing.Point(73, 82)
        Me.txtPort.MaximumValue = Nothing
        Me.txtPort.MinimumValue = Nothing
        Me.txtPort.Name = "txtPort"
        Me.txtPort.RestrictionFunction = Nothing
        Me.txtPort.Size = New System.Drawing.Size(55, 20)
        Me.txtPort.TabIndex = 36
        '
        'txtIP
        '
        Me.txtIP.ErrorProvider = Nothing
        Me.txtIP.Location = New System.Drawing.Point(73, 55)
        Me.txtIP.MaximumValue = Nothing
        Me.txtIP.MinimumValue = Nothing
        Me.txtIP.Name = "txtIP"
        Me.txtIP.RestrictionFunction = Nothing
        Me.txtIP.Size = New System.Drawing.Size(207, 20)
        Me.txtIP.TabIndex = 35
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.ErrorProvider = Nothing
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassword.Location = New System.Drawing.Point(115, 165)
        Me.txtPassword.MaximumValue = Nothing
        Me.txtPassword.MaxLength = 0
        Me.txtPassword.MinimumValue = Nothing
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.RestrictionFunction = Nothing
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(165, 20)
        Me.txtPassword.TabIndex = 30
        '
        'txtAccountName
        '
        Me.txtAccountName.AcceptsReturn = True
        Me.txtAccountName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAccountName.ErrorProvider = Nothing
        Me.txtAccountName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAccountName.Location = New System.Drawing.Point(115, 139)
        Me.txtAccountName.MaximumValue = Nothing
        Me.txtAccountName.MaxLength = 0
        Me.txtAccountName.MinimumValue = Nothing
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.RestrictionFunction = Nothing
        Me.txtAccountName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAccountName.Size = New System.Drawing.Size(165, 20)
        Me.txtAccountName.TabIndex = 29
        '
        'chkSMTPAuth
        '
        Me.chkSMTPAuth.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSMTPAuth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSMTPAuth.Location = New System.Drawing.Point(16, 114)
        Me.chkSMTPAuth.Name = "chkSMTPAuth"
        Me.chkSMTPAuth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSMTPAuth.Size = New System.Drawing.Size(257, 17)
        Me.chkSMTPAuth.TabIndex = 28
        Me.chkSMTPAuth.Text = "The remote server requires authentication"
        '
        'lblPassword
        '
        Me.lblPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.Location = New System.Drawing.Point(48, 165)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPassword.Size = New System.Drawing.Size(65, 17)
        Me.lblPassword.TabIndex = 33
        Me.lblPassword.Text = "Password:"
        '
        'lblAccountName
        '
        Me.lblAccountName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAccountName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccountName.Location = New System.Drawing.Point(48, 141)
        Me.lblAccountName.Name = "lblAccountName"
        Me.lblAccountName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAccountName.Size = New System.Drawing.Size(81, 17)
        Me.lblAccountName.TabIndex = 32
        Me.lblAccountName.Text = "User name:"
        '
        'lblPort
        '
        Me.lblPort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPort.Location = New System.Drawing.Point(13, 82)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPort.Size = New System.Drawing.Size(57, 17)
        Me.lblPort.TabIndex = 31
        Me.lblPort.Text = "Port:"
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(276, 34)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "You can forward all the email for this postoffice to the one remote IP address."
        '
        'Label7
        '
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(64, 19)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "IP Address:"
        '
        'chkSmarthost
        '
        Me.chkSmarthost.AutoSize = True
        Me.chkSmarthost.Location = New System.Drawing.Point(6, 0)
        Me.chkSmarthost.Name = "chkSmarthost"
        Me.chkSmarthost.Size = New System.Drawing.Size(225, 17)
        Me.chkSmarthost.TabIndex = 23
        Me.chkSmarthost.Text = "Smarthost all outbound email for postoffice"
        Me.chkSmarthost.UseVisualStyleBackColor = True
        '
        'ppgPOSmarthost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpOutboundBinding)
        Me.Controls.Add(Me.frSmarthost)
        Me.Name = "ppgPOSmarthost"
        Me.Size = New System.Drawing.Size(318, 301)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frSmarthost.ResumeLayout(False)
        Me.frSmarthost.PerformLayout()
        Me.grpOutboundBinding.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents frSmarthost As System.Windows.Forms.GroupBox
    Friend WithEvents txtPort As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents txtIP As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents txtPassword As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents txtAccountName As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents chkSMTPAuth As System.Windows.Forms.CheckBox
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblAccountName As System.Windows.Forms.Label
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkSmarthost As System.Windows.Forms.CheckBox
    Friend WithEvents cboIP As System.Windows.Forms.ComboBox
    Friend WithEvents lblOutbinding As System.Windows.Forms.Label
    Friend WithEvents lblOutAddress As System.Windows.Forms.Label
    Friend WithEvents grpOutboundBinding As System.Windows.Forms.Panel

End Class
