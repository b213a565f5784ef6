<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgServerPolicies
	Inherits CylaTia.Administration.Console.GenericPropertyPageControl

	'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents chkAbuseDetection As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents fmAbuse As System.Windows.Forms.GroupBox
    Friend WithEvents cboSenderPolicy As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents frSenderPolicy As System.Windows.Forms.GroupBox
    Friend WithEvents chkPasswordPolicy As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockout As System.Windows.Forms.CheckBox
    Friend WithEvents txtAttempts As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents frmPolicies As System.Windows.Forms.GroupBox
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fmAbuse = New System.Windows.Forms.GroupBox
        Me.cmdUnblockIPAddress = New System.Windows.Forms.Button
        Me.chkAbuseDetection = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.frSenderPolicy = New System.Windows.Forms.GroupBox
        Me.cboSenderPolicy = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.frmPolicies = New System.Windows.Forms.GroupBox
        Me.cmdPasswordCheck = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtLength = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.chkLength = New System.Windows.Forms.CheckBox
        Me.chkSymbol = New System.Windows.Forms.CheckBox
        Me.chkNumeric = New System.Windows.Forms.CheckBox
        Me.chkAlpha = New System.Windows.Forms.CheckBox
        Me.chkCaseMix = New System.Windows.Forms.CheckBox
        Me.chkPasswordPolicy = New System.Windows.Forms.CheckBox
        Me.chkLockout = New System.Windows.Forms.CheckBox
        Me.txtAttempts = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmAbuse.SuspendLayout()
        Me.frSenderPolicy.SuspendLayout()
        Me.frmPolicies.SuspendLayout()
        Me.SuspendLayout()
        '
        'fmAbuse
        '
        Me.fmAbuse.Controls.Add(Me.cmdUnblockIPAddress)
        Me.fmAbuse.Controls.Add(Me.chkAbuseDetection)
        Me.fmAbuse.Controls.Add(Me.Label6)
        Me.fmAbuse.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmAbuse.Location = New System.Drawing.Point(8, 293)
        Me.fmAbuse.Name = "fmAbuse"
        Me.fmAbuse.Padding = New System.Windows.Forms.Padding(0)
        Me.fmAbuse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmAbuse.Size = New System.Drawing.Size(313, 80)
        Me.fmAbuse.TabIndex = 12
        Me.fmAbuse.TabStop = False
        '
        'cmdUnblockIPAddress
        '
        Me.cmdUnblockIPAddress.Location = New System.Drawing.Point(159, 54)
        Me.cmdUnblockIPAddress.Name = "cmdUnblockIPAddress"
        Me.cmdUnblockIPAddress.Size = New System.Drawing.Size(151, 23)
        Me.cmdUnblockIPAddress.TabIndex = 17
        Me.cmdUnblockIPAddress.Text = "Unblock IP Address.."
        Me.cmdUnblockIPAddress.UseVisualStyleBackColor = True
        '
        'chkAbuseDetection
        '
        Me.chkAbuseDetection.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAbuseDetection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAbuseDetection.Location = New System.Drawing.Point(8, 0)
        Me.chkAbuseDetection.Name = "chkAbuseDetection"
        Me.chkAbuseDetection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAbuseDetection.Size = New System.Drawing.Size(217, 17)
        Me.chkAbuseDetection.TabIndex = 3
        Me.chkAbuseDetection.Text = "Enable Abuse Detection and Prevention"
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(11, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(295, 41)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Temporarily block IP addresses if they attempt to abuse the server (eg: password " & _
            "dictionary attacks). Whitelisted SMTP IP addresses are excluded."
        '
        'frSenderPolicy
        '
        Me.frSenderPolicy.Controls.Add(Me.cboSenderPolicy)
        Me.frSenderPolicy.Controls.Add(Me.Label5)
        Me.frSenderPolicy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frSenderPolicy.Location = New System.Drawing.Point(8, 381)
        Me.frSenderPolicy.Name = "frSenderPolicy"
        Me.frSenderPolicy.Padding = New System.Windows.Forms.Padding(0)
        Me.frSenderPolicy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frSenderPolicy.Size = New System.Drawing.Size(313, 97)
        Me.frSenderPolicy.TabIndex = 10
        Me.frSenderPolicy.TabStop = False
        Me.frSenderPolicy.Text = "Sender Policy"
        Me.frSenderPolicy.Visible = False
        '
        'cboSenderPolicy
        '
        Me.cboSenderPolicy.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSenderPolicy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSenderPolicy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSenderPolicy.Location = New System.Drawing.Point(16, 56)
        Me.cboSenderPolicy.Name = "cboSenderPolicy"
        Me.cboSenderPolicy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSenderPolicy.Size = New System.Drawing.Size(273, 21)
        Me.cboSenderPolicy.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(273, 33)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "The sender policy determines whether users can only send messages to a local doma" & _
            "in."
        '
        'frmPolicies
        '
        Me.frmPolicies.Controls.Add(Me.cmdPasswordCheck)
        Me.frmPolicies.Controls.Add(Me.Label1)
        Me.frmPolicies.Controls.Add(Me.txtLength)
        Me.frmPolicies.Controls.Add(Me.chkLength)
        Me.frmPolicies.Controls.Add(Me.chkSymbol)
        Me.frmPolicies.Controls.Add(Me.chkNumeric)
        Me.frmPolicies.Controls.Add(Me.chkAlpha)
        Me.frmPolicies.Controls.Add(Me.chkCaseMix)
        Me.frmPolicies.Controls.Add(Me.chkPasswordPolicy)
        Me.frmPolicies.Controls.Add(Me.chkLockout)
        Me.frmPolicies.Controls.Add(Me.txtAttempts)
        Me.frmPolicies.Controls.Add(Me.Label3)
        Me.frmPolicies.Controls.Add(Me.Label2)
        Me.frmPolicies.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmPolicies.Location = New System.Drawing.Point(8, 8)
        Me.frmPolicies.Name = "frmPolicies"
        Me.frmPolicies.Padding = New System.Windows.Forms.Padding(0)
        Me.frmPolicies.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmPolicies.Size = New System.Drawing.Size(313, 279)
        Me.frmPolicies.TabIndex = 5
        Me.frmPolicies.TabStop = False
        Me.frmPolicies.Text = "Password Policies"
        '
        'cmdPasswordCheck
        '
        Me.cmdPasswordCheck.Location = New System.Drawing.Point(155, 244)
        Me.cmdPasswordCheck.Name = "cmdPasswordCheck"
        Me.cmdPasswordCheck.Size = New System.Drawing.Size(151, 23)
        Me.cmdPasswordCheck.TabIndex = 16
        Me.cmdPasswordCheck.Text = "Check existing passwords..."
        Me.cmdPasswordCheck.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(193, 222)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "characters"
        '
        'txtLength
        '
        Me.txtLength.ErrorProvider = Nothing
        Me.txtLength.Location = New System.Drawing.Point(155, 218)
        Me.txtLength.MaximumValue = Nothing
        Me.txtLength.MinimumValue = Nothing
        Me.txtLength.Name = "txtLength"
        Me.txtLength.RestrictionFunction = Nothing
        Me.txtLength.Size = New System.Drawing.Size(32, 20)
        Me.txtLength.TabIndex = 14
        Me.txtLength.Text = "6"
        '
        'chkLength
        '
        Me.chkLength.AutoSize = True
        Me.chkLength.Location = New System.Drawing.Point(30, 221)
        Me.chkLength.Name = "chkLength"
        Me.chkLength.Size = New System.Drawing.Size(119, 17)
        Me.chkLength.TabIndex = 13
        Me.chkLength.Text = "Must be minimum of"
        Me.chkLength.UseVisualStyleBackColor = True
        '
        'chkSymbol
        '
        Me.chkSymbol.AutoSize = True
        Me.chkSymbol.Location = New System.Drawing.Point(30, 197)
        Me.chkSymbol.Name = "chkSymbol"
        Me.chkSymbol.Size = New System.Drawing.Size(180, 17)
        Me.chkSymbol.TabIndex = 12
        Me.chkSymbol.Text = "Must contain at least one symbol"
        Me.chkSymbol.UseVisualStyleBackColor = True
        '
        'chkNumeric
        '
        Me.chkNumeric.AutoSize = True
        Me.chkNumeric.Location = New System.Drawing.Point(30, 173)
        Me.chkNumeric.Name = "chkNumeric"
        Me.chkNumeric.Size = New System.Drawing.Size(233, 17)
        Me.chkNumeric.TabIndex = 11
        Me.chkNumeric.Text = "Must contain at least one numeric character"
        Me.chkNumeric.UseVisualStyleBackColor = True
        '
        'chkAlpha
        '
        Me.chkAlpha.AutoSize = True
        Me.chkAlpha.Location = New System.Drawing.Point(30, 148)
        Me.chkAlpha.Name = "chkAlpha"
        Me.chkAlpha.Size = New System.Drawing.Size(171, 17)
        Me.chkAlpha.TabIndex = 10
        Me.chkAlpha.Text = "Must contain at least one letter"
        Me.chkAlpha.UseVisualStyleBackColor = True
        '
        'chkCaseMix
        '
        Me.chkCaseMix.AutoSize = True
        Me.chkCaseMix.Location = New System.Drawing.Point(30, 125)
        Me.chkCaseMix.Name = "chkCaseMix"
        Me.chkCaseMix.Size = New System.Drawing.Size(223, 17)
        Me.chkCaseMix.TabIndex = 9
        Me.chkCaseMix.Text = "Must contain mix of uppercase/lowercase"
        Me.chkCaseMix.UseVisualStyleBackColor = True
        '
        'chkPasswordPolicy
        '
        Me.chkPasswordPolicy.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPasswordPolicy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPasswordPolicy.Location = New System.Drawing.Point(11, 71)
        Me.chkPasswordPolicy.Name = "chkPasswordPolicy"
        Me.chkPasswordPolicy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPasswordPolicy.Size = New System.Drawing.Size(145, 17)
        Me.chkPasswordPolicy.TabIndex = 2
        Me.chkPasswordPolicy.Text = "Enforce password policy"
        '
        'chkLockout
        '
        Me.chkLockout.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLockout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLockout.Location = New System.Drawing.Point(11, 22)
        Me.chkLockout.Name = "chkLockout"
        Me.chkLockout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLockout.Size = New System.Drawing.Size(177, 17)
        Me.chkLockout.TabIndex = 0
        Me.chkLockout.Text = "Lock out user for one hour after"
        '
        'txtAttempts
        '
        Me.txtAttempts.AcceptsReturn = True
        Me.txtAttempts.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAttempts.ErrorProvider = Nothing
        Me.txtAttempts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAttempts.Location = New System.Drawing.Point(50, 45)
        Me.txtAttempts.MaximumValue = Nothing
        Me.txtAttempts.MaxLength = 4
        Me.txtAttempts.MinimumValue = Nothing
        Me.txtAttempts.Name = "txtAttempts"
        Me.txtAttempts.RestrictionFunction = Nothing
        Me.txtAttempts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAttempts.Size = New System.Drawing.Size(41, 20)
        Me.txtAttempts.TabIndex = 1
        Me.txtAttempts.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(27, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(257, 29)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Passwords cannot be 'password, 'pass', 'test', etc. or include the mailbox or pos" & _
            "t office name."
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(98, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(129, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "failed login attempts"
        '
        'ppgServerPolicies
        '
        Me.Controls.Add(Me.fmAbuse)
        Me.Controls.Add(Me.frSenderPolicy)
        Me.Controls.Add(Me.frmPolicies)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgServerPolicies"
        Me.Size = New System.Drawing.Size(331, 486)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmAbuse.ResumeLayout(False)
        Me.frSenderPolicy.ResumeLayout(False)
        Me.frmPolicies.ResumeLayout(False)
        Me.frmPolicies.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdPasswordCheck As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLength As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents chkLength As System.Windows.Forms.CheckBox
    Friend WithEvents chkSymbol As System.Windows.Forms.CheckBox
    Friend WithEvents chkNumeric As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlpha As System.Windows.Forms.CheckBox
    Friend WithEvents chkCaseMix As System.Windows.Forms.CheckBox
    Friend WithEvents cmdUnblockIPAddress As System.Windows.Forms.Button
End Class
