<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgWebmailSettings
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
    Friend WithEvents cboBase As System.Windows.Forms.ComboBox
    Friend WithEvents cboSkin As System.Windows.Forms.ComboBox
    Friend WithEvents cboPostoffice As System.Windows.Forms.ComboBox
    Friend WithEvents cboLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents lblBase As System.Windows.Forms.Label
    Friend WithEvents lblSkin As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblLanguage As System.Windows.Forms.Label
    Friend WithEvents frSettings As System.Windows.Forms.GroupBox
    Friend WithEvents txtHostName As RestrictedInputTextBox
    Friend WithEvents cboIPAddress As System.Windows.Forms.ComboBox
    Friend WithEvents txtPort As RestrictedInputTextBox
    Friend WithEvents lblHostName As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblIPAddress As System.Windows.Forms.Label
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frSettings = New System.Windows.Forms.GroupBox
        Me.cboBase = New System.Windows.Forms.ComboBox
        Me.cboSkin = New System.Windows.Forms.ComboBox
        Me.cboPostoffice = New System.Windows.Forms.ComboBox
        Me.cboLanguage = New System.Windows.Forms.ComboBox
        Me.lblBase = New System.Windows.Forms.Label
        Me.lblSkin = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblLanguage = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.txtHostName = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.cboIPAddress = New System.Windows.Forms.ComboBox
        Me.txtPort = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.lblHostName = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblIPAddress = New System.Windows.Forms.Label
        Me.lblPort = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frSettings.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'frSettings
        '
        Me.frSettings.Controls.Add(Me.cboBase)
        Me.frSettings.Controls.Add(Me.cboSkin)
        Me.frSettings.Controls.Add(Me.cboPostoffice)
        Me.frSettings.Controls.Add(Me.cboLanguage)
        Me.frSettings.Controls.Add(Me.lblBase)
        Me.frSettings.Controls.Add(Me.lblSkin)
        Me.frSettings.Controls.Add(Me.Label3)
        Me.frSettings.Controls.Add(Me.lblLanguage)
        Me.frSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frSettings.Location = New System.Drawing.Point(8, 184)
        Me.frSettings.Name = "frSettings"
        Me.frSettings.Padding = New System.Windows.Forms.Padding(0)
        Me.frSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frSettings.Size = New System.Drawing.Size(313, 161)
        Me.frSettings.TabIndex = 13
        Me.frSettings.TabStop = False
        Me.frSettings.Text = "Web mail settings"
        '
        'cboBase
        '
        Me.cboBase.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBase.Location = New System.Drawing.Point(118, 56)
        Me.cboBase.Name = "cboBase"
        Me.cboBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBase.Size = New System.Drawing.Size(145, 21)
        Me.cboBase.TabIndex = 4
        '
        'cboSkin
        '
        Me.cboSkin.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSkin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSkin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSkin.Location = New System.Drawing.Point(118, 88)
        Me.cboSkin.Name = "cboSkin"
        Me.cboSkin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSkin.Size = New System.Drawing.Size(144, 21)
        Me.cboSkin.TabIndex = 5
        '
        'cboPostoffice
        '
        Me.cboPostoffice.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPostoffice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPostoffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPostoffice.Location = New System.Drawing.Point(118, 24)
        Me.cboPostoffice.Name = "cboPostoffice"
        Me.cboPostoffice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPostoffice.Size = New System.Drawing.Size(187, 21)
        Me.cboPostoffice.TabIndex = 3
        '
        'cboLanguage
        '
        Me.cboLanguage.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLanguage.Location = New System.Drawing.Point(118, 120)
        Me.cboLanguage.Name = "cboLanguage"
        Me.cboLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLanguage.Size = New System.Drawing.Size(145, 21)
        Me.cboLanguage.TabIndex = 6
        '
        'lblBase
        '
        Me.lblBase.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBase.Location = New System.Drawing.Point(8, 56)
        Me.lblBase.Name = "lblBase"
        Me.lblBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBase.Size = New System.Drawing.Size(49, 17)
        Me.lblBase.TabIndex = 17
        Me.lblBase.Text = "Base:"
        '
        'lblSkin
        '
        Me.lblSkin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSkin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSkin.Location = New System.Drawing.Point(8, 88)
        Me.lblSkin.Name = "lblSkin"
        Me.lblSkin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSkin.Size = New System.Drawing.Size(49, 15)
        Me.lblSkin.TabIndex = 16
        Me.lblSkin.Text = "Skin:"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(104, 17)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Default postoffice:"
        '
        'lblLanguage
        '
        Me.lblLanguage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLanguage.Location = New System.Drawing.Point(8, 120)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLanguage.Size = New System.Drawing.Size(73, 17)
        Me.lblLanguage.TabIndex = 14
        Me.lblLanguage.Text = "Language:"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.txtHostName)
        Me.Frame1.Controls.Add(Me.cboIPAddress)
        Me.Frame1.Controls.Add(Me.txtPort)
        Me.Frame1.Controls.Add(Me.lblHostName)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.lblIPAddress)
        Me.Frame1.Controls.Add(Me.lblPort)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 48)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(313, 130)
        Me.Frame1.TabIndex = 7
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "IIS Host Details"
        '
        'txtHostName
        '
        Me.txtHostName.AcceptsReturn = True
        Me.txtHostName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHostName.ErrorProvider = Nothing
        Me.txtHostName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHostName.Location = New System.Drawing.Point(80, 24)
        Me.txtHostName.MaximumValue = Nothing
        Me.txtHostName.MaxLength = 0
        Me.txtHostName.MinimumValue = Nothing
        Me.txtHostName.Name = "txtHostName"
        Me.txtHostName.RestrictionFunction = Nothing
        Me.txtHostName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHostName.Size = New System.Drawing.Size(211, 20)
        Me.txtHostName.TabIndex = 0
        '
        'cboIPAddress
        '
        Me.cboIPAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboIPAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIPAddress.Location = New System.Drawing.Point(81, 63)
        Me.cboIPAddress.Name = "cboIPAddress"
        Me.cboIPAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboIPAddress.Size = New System.Drawing.Size(136, 21)
        Me.cboIPAddress.TabIndex = 1
        '
        'txtPort
        '
        Me.txtPort.AcceptsReturn = True
        Me.txtPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPort.ErrorProvider = Nothing
        Me.txtPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPort.Location = New System.Drawing.Point(81, 93)
        Me.txtPort.MaximumValue = Nothing
        Me.txtPort.MaxLength = 0
        Me.txtPort.MinimumValue = Nothing
        Me.txtPort.Name = "txtPort"
        Me.txtPort.RestrictionFunction = Nothing
        Me.txtPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPort.Size = New System.Drawing.Size(49, 20)
        Me.txtPort.TabIndex = 2
        '
        'lblHostName
        '
        Me.lblHostName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHostName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHostName.Location = New System.Drawing.Point(9, 24)
        Me.lblHostName.Name = "lblHostName"
        Me.lblHostName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHostName.Size = New System.Drawing.Size(65, 16)
        Me.lblHostName.TabIndex = 11
        Me.lblHostName.Text = "Host Name:"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(84, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(207, 15)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "eg: webmail.example.com"
        '
        'lblIPAddress
        '
        Me.lblIPAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIPAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPAddress.Location = New System.Drawing.Point(9, 66)
        Me.lblIPAddress.Name = "lblIPAddress"
        Me.lblIPAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIPAddress.Size = New System.Drawing.Size(61, 16)
        Me.lblIPAddress.TabIndex = 9
        Me.lblIPAddress.Text = "IP Address:"
        '
        'lblPort
        '
        Me.lblPort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPort.Location = New System.Drawing.Point(9, 93)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPort.Size = New System.Drawing.Size(61, 16)
        Me.lblPort.TabIndex = 8
        Me.lblPort.Text = "Port:"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(311, 28)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Please review the details for the host name, IP address and port that is used to " & _
            "access the CylaTia Web Application."
        '
        'ppgWebmailSettings
        '
        Me.Controls.Add(Me.frSettings)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgWebmailSettings"
        Me.Size = New System.Drawing.Size(330, 355)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frSettings.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
