<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgSMTPOptions
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()

		' This call is required by the Windows Form Designer.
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
    Friend WithEvents chkPlain As System.Windows.Forms.CheckBox
    Friend WithEvents chkCRAM As System.Windows.Forms.CheckBox
    Friend WithEvents chkNTLM As System.Windows.Forms.CheckBox
    Friend WithEvents frAuthentication As System.Windows.Forms.GroupBox
	Friend WithEvents txtDNS As RestrictedInputTextBox
	Friend WithEvents txtLocalDomainName As RestrictedInputTextBox
	Friend WithEvents txtBadMailAddress As RestrictedInputTextBox
	Friend WithEvents txtHostname As RestrictedInputTextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frAuthentication = New System.Windows.Forms.GroupBox()
        Me.chkPlain = New System.Windows.Forms.CheckBox()
        Me.chkCRAM = New System.Windows.Forms.CheckBox()
        Me.chkNTLM = New System.Windows.Forms.CheckBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.txtDNS = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.txtLocalDomainName = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.txtBadMailAddress = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.txtHostname = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DropFolderSettingsContainer = New System.Windows.Forms.GroupBox()
        Me.DropFolderPathTextBox = New System.Windows.Forms.TextBox()
        Me.DropFolderPathLabel = New System.Windows.Forms.Label()
        Me.DropFolderEnabledCheckbox = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frAuthentication.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.DropFolderSettingsContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'frAuthentication
        '
        Me.frAuthentication.Controls.Add(Me.chkPlain)
        Me.frAuthentication.Controls.Add(Me.chkCRAM)
        Me.frAuthentication.Controls.Add(Me.chkNTLM)
        Me.frAuthentication.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frAuthentication.Location = New System.Drawing.Point(8, 272)
        Me.frAuthentication.Name = "frAuthentication"
        Me.frAuthentication.Padding = New System.Windows.Forms.Padding(0)
        Me.frAuthentication.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frAuthentication.Size = New System.Drawing.Size(329, 105)
        Me.frAuthentication.TabIndex = 12
        Me.frAuthentication.TabStop = False
        Me.frAuthentication.Text = "Authentication/Security Types"
        Me.frAuthentication.Visible = False
        '
        'chkPlain
        '
        Me.chkPlain.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPlain.Location = New System.Drawing.Point(11, 74)
        Me.chkPlain.Name = "chkPlain"
        Me.chkPlain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlain.Size = New System.Drawing.Size(225, 17)
        Me.chkPlain.TabIndex = 6
        Me.chkPlain.Text = "Enable PLAIN authentication"
        '
        'chkCRAM
        '
        Me.chkCRAM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCRAM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCRAM.Location = New System.Drawing.Point(11, 50)
        Me.chkCRAM.Name = "chkCRAM"
        Me.chkCRAM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCRAM.Size = New System.Drawing.Size(225, 17)
        Me.chkCRAM.TabIndex = 5
        Me.chkCRAM.Text = "Enable CRAM-MD5 authentication"
        '
        'chkNTLM
        '
        Me.chkNTLM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNTLM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNTLM.Location = New System.Drawing.Point(11, 26)
        Me.chkNTLM.Name = "chkNTLM"
        Me.chkNTLM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNTLM.Size = New System.Drawing.Size(233, 17)
        Me.chkNTLM.TabIndex = 4
        Me.chkNTLM.Text = "Enable NTLMv1 authentication"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.txtDNS)
        Me.Frame1.Controls.Add(Me.txtLocalDomainName)
        Me.Frame1.Controls.Add(Me.txtBadMailAddress)
        Me.Frame1.Controls.Add(Me.txtHostname)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 16)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(329, 249)
        Me.Frame1.TabIndex = 7
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "General"
        '
        'txtDNS
        '
        Me.txtDNS.AcceptsReturn = True
        Me.txtDNS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDNS.ErrorProvider = Nothing
        Me.txtDNS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDNS.Location = New System.Drawing.Point(8, 152)
        Me.txtDNS.MaximumValue = Nothing
        Me.txtDNS.MaxLength = 0
        Me.txtDNS.MinimumValue = Nothing
        Me.txtDNS.Name = "txtDNS"
        Me.txtDNS.RestrictionFunction = Nothing
        Me.txtDNS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDNS.Size = New System.Drawing.Size(305, 20)
        Me.txtDNS.TabIndex = 2
        '
        'txtLocalDomainName
        '
        Me.txtLocalDomainName.AcceptsReturn = True
        Me.txtLocalDomainName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLocalDomainName.ErrorProvider = Nothing
        Me.txtLocalDomainName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocalDomainName.Location = New System.Drawing.Point(8, 40)
        Me.txtLocalDomainName.MaximumValue = Nothing
        Me.txtLocalDomainName.MaxLength = 0
        Me.txtLocalDomainName.MinimumValue = Nothing
        Me.txtLocalDomainName.Name = "txtLocalDomainName"
        Me.txtLocalDomainName.RestrictionFunction = Nothing
        Me.txtLocalDomainName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLocalDomainName.Size = New System.Drawing.Size(185, 20)
        Me.txtLocalDomainName.TabIndex = 0
        '
        'txtBadMailAddress
        '
        Me.txtBadMailAddress.AcceptsReturn = True
        Me.txtBadMailAddress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBadMailAddress.ErrorProvider = Nothing
        Me.txtBadMailAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBadMailAddress.Location = New System.Drawing.Point(8, 216)
        Me.txtBadMailAddress.MaximumValue = Nothing
        Me.txtBadMailAddress.MaxLength = 0
        Me.txtBadMailAddress.MinimumValue = Nothing
        Me.txtBadMailAddress.Name = "txtBadMailAddress"
        Me.txtBadMailAddress.RestrictionFunction = Nothing
        Me.txtBadMailAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBadMailAddress.Size = New System.Drawing.Size(185, 20)
        Me.txtBadMailAddress.TabIndex = 3
        '
        'txtHostname
        '
        Me.txtHostname.AcceptsReturn = True
        Me.txtHostname.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHostname.ErrorProvider = Nothing
        Me.txtHostname.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHostname.Location = New System.Drawing.Point(8, 88)
        Me.txtHostname.MaximumValue = Nothing
        Me.txtHostname.MaxLength = 0
        Me.txtHostname.MinimumValue = Nothing
        Me.txtHostname.Name = "txtHostname"
        Me.txtHostname.RestrictionFunction = Nothing
        Me.txtHostname.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHostname.Size = New System.Drawing.Size(185, 20)
        Me.txtHostname.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(297, 27)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "DNS address(es). If entering multiple, separate each entry with a space:"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(201, 17)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Local domain name (e.g. example.com):"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 184)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(305, 29)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Specify the email address when sending notifications. This address must be a loca" & _
    "l address:"
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(265, 17)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Default mail domain name (e.g. mail.example.com):"
        '
        'DropFolderSettingsContainer
        '
        Me.DropFolderSettingsContainer.Controls.Add(Me.DropFolderPathTextBox)
        Me.DropFolderSettingsContainer.Controls.Add(Me.DropFolderPathLabel)
        Me.DropFolderSettingsContainer.Controls.Add(Me.DropFolderEnabledCheckbox)
        Me.DropFolderSettingsContainer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DropFolderSettingsContainer.Location = New System.Drawing.Point(8, 384)
        Me.DropFolderSettingsContainer.Name = "DropFolderSettingsContainer"
        Me.DropFolderSettingsContainer.Size = New System.Drawing.Size(329, 95)
        Me.DropFolderSettingsContainer.TabIndex = 13
        Me.DropFolderSettingsContainer.TabStop = False
        Me.DropFolderSettingsContainer.Text = "Drop Folder"
        '
        'DropFolderPathTextBox
        '
        Me.DropFolderPathTextBox.Location = New System.Drawing.Point(11, 64)
        Me.DropFolderPathTextBox.Name = "DropFolderPathTextBox"
        Me.DropFolderPathTextBox.ReadOnly = True
        Me.DropFolderPathTextBox.Size = New System.Drawing.Size(305, 20)
        Me.DropFolderPathTextBox.TabIndex = 2
        '
        'DropFolderPathLabel
        '
        Me.DropFolderPathLabel.AutoSize = True
        Me.DropFolderPathLabel.Location = New System.Drawing.Point(8, 48)
        Me.DropFolderPathLabel.Name = "DropFolderPathLabel"
        Me.DropFolderPathLabel.Size = New System.Drawing.Size(90, 13)
        Me.DropFolderPathLabel.TabIndex = 1
        Me.DropFolderPathLabel.Text = "Drop Folder Path:"
        '
        'DropFolderEnabledCheckbox
        '
        Me.DropFolderEnabledCheckbox.AutoSize = True
        Me.DropFolderEnabledCheckbox.Location = New System.Drawing.Point(11, 24)
        Me.DropFolderEnabledCheckbox.Name = "DropFolderEnabledCheckbox"
        Me.DropFolderEnabledCheckbox.Size = New System.Drawing.Size(123, 17)
        Me.DropFolderEnabledCheckbox.TabIndex = 0
        Me.DropFolderEnabledCheckbox.Text = "Drop Folder Enabled"
        Me.DropFolderEnabledCheckbox.UseVisualStyleBackColor = True
        '
        'ppgSMTPOptions
        '
        Me.Controls.Add(Me.DropFolderSettingsContainer)
        Me.Controls.Add(Me.frAuthentication)
        Me.Controls.Add(Me.Frame1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgSMTPOptions"
        Me.Size = New System.Drawing.Size(346, 487)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frAuthentication.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.DropFolderSettingsContainer.ResumeLayout(False)
        Me.DropFolderSettingsContainer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DropFolderSettingsContainer As System.Windows.Forms.GroupBox
    Friend WithEvents DropFolderEnabledCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents DropFolderPathLabel As System.Windows.Forms.Label
    Friend WithEvents DropFolderPathTextBox As System.Windows.Forms.TextBox

#End Region
End Class
