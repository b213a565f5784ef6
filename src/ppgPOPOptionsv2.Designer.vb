<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgPOPOptionsv2
    Inherits GenericPropertyPageControl

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkCRAM As System.Windows.Forms.CheckBox
    Friend WithEvents chkNTLM As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlternateSSL As System.Windows.Forms.CheckBox
    Friend WithEvents chkSSL As System.Windows.Forms.CheckBox
    Friend WithEvents txtAltChars As System.Windows.Forms.TextBox
    Friend WithEvents txtPOPThreads As System.Windows.Forms.TextBox
    Friend WithEvents txtPOPPort As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents chkEnableAPOP As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlternateListen As System.Windows.Forms.CheckBox
    Friend WithEvents txtAlternatePort As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnableIPv6 As System.Windows.Forms.CheckBox
    Friend WithEvents optButBindAll As System.Windows.Forms.RadioButton
    Friend WithEvents optButBindSelected As System.Windows.Forms.RadioButton
    Friend WithEvents lstPOPIP As System.Windows.Forms.CheckedListBox
    Friend WithEvents frmeAddressBinding As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPOPAccessControl As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Frame4 As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.chkCRAM = New System.Windows.Forms.CheckBox
        Me.chkNTLM = New System.Windows.Forms.CheckBox
        Me.chkAlternateSSL = New System.Windows.Forms.CheckBox
        Me.chkSSL = New System.Windows.Forms.CheckBox
        Me.txtAltChars = New System.Windows.Forms.TextBox
        Me.txtPOPThreads = New System.Windows.Forms.TextBox
        Me.txtPOPPort = New RestrictedInputTextBox
        Me.chkEnableAPOP = New System.Windows.Forms.CheckBox
        Me.chkAlternateListen = New System.Windows.Forms.CheckBox
        Me.txtAlternatePort = New RestrictedInputTextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.frmeAddressBinding = New System.Windows.Forms.GroupBox
        Me.chkEnableIPv6 = New System.Windows.Forms.CheckBox
        Me.optButBindAll = New System.Windows.Forms.RadioButton
        Me.optButBindSelected = New System.Windows.Forms.RadioButton
        Me.lstPOPIP = New System.Windows.Forms.CheckedListBox
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.cmdPOPAccessControl = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.frmeAddressBinding.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.chkCRAM)
        Me.Frame1.Controls.Add(Me.chkNTLM)
        Me.Frame1.Controls.Add(Me.chkAlternateSSL)
        Me.Frame1.Controls.Add(Me.chkSSL)
        Me.Frame1.Controls.Add(Me.txtAltChars)
        Me.Frame1.Controls.Add(Me.txtPOPThreads)
        Me.Frame1.Controls.Add(Me.txtPOPPort)
        Me.Frame1.Controls.Add(Me.chkEnableAPOP)
        Me.Frame1.Controls.Add(Me.chkAlternateListen)
        Me.Frame1.Controls.Add(Me.txtAlternatePort)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label9)
        Me.Frame1.Controls.Add(Me.Label7)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(337, 193)
        Me.Frame1.TabIndex = 17
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "General Settings"
        '
        'chkCRAM
        '
        Me.chkCRAM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCRAM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCRAM.Location = New System.Drawing.Point(24, 168)
        Me.chkCRAM.Name = "chkCRAM"
        Me.chkCRAM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCRAM.Size = New System.Drawing.Size(241, 17)
        Me.chkCRAM.TabIndex = 9
        Me.chkCRAM.Text = "Enable CRAM-MD5 authentication"
        '
        'chkNTLM
        '
        Me.chkNTLM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNTLM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNTLM.Location = New System.Drawing.Point(24, 144)
        Me.chkNTLM.Name = "chkNTLM"
        Me.chkNTLM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNTLM.Size = New System.Drawing.Size(177, 17)
        Me.chkNTLM.TabIndex = 8
        Me.chkNTLM.Text = "Enable NTLMv1 authentication"
        '
        'chkAlternateSSL
        '
        Me.chkAlternateSSL.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlternateSSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlternateSSL.Location = New System.Drawing.Point(232, 98)
        Me.chkAlternateSSL.Name = "chkAlternateSSL"
        Me.chkAlternateSSL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAlternateSSL.Size = New System.Drawing.Size(92, 17)
        Me.chkAlternateSSL.TabIndex = 6
        Me.chkAlternateSSL.Text = "Requires SSL"
        Me.chkAlternateSSL.Visible = False
        '
        'chkSSL
        '
        Me.chkSSL.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSSL.Location = New System.Drawing.Point(168, 66)
        Me.chkSSL.Name = "chkSSL"
        Me.chkSSL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSSL.Size = New System.Drawing.Size(137, 17)
        Me.chkSSL.TabIndex = 3
        Me.chkSSL.Text = "Requires SSL"
        Me.chkSSL.Visible = False
        '
        'txtAltChars
        '
        Me.txtAltChars.AcceptsReturn = True
        Me.txtAltChars.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAltChars.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAltChars.Location = New System.Drawing.Point(216, 40)
        Me.txtAltChars.MaxLength = 0
        Me.txtAltChars.Name = "txtAltChars"
        Me.txtAltChars.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAltChars.Size = New System.Drawing.Size(65, 20)
        Me.txtAltChars.TabIndex = 1
        '
        'txtPOPThreads
        '
        Me.txtPOPThreads.AcceptsReturn = True
        Me.txtPOPThreads.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPOPThreads.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPOPThreads.Location = New System.Drawing.Point(216, 16)
        Me.txtPOPThreads.MaxLength = 0
        Me.txtPOPThreads.Name = "txtPOPThreads"
        Me.txtPOPThreads.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPOPThreads.Size = New System.Drawing.Size(41, 20)
        Me.txtPOPThreads.TabIndex = 0
        Me.txtPOPThreads.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtPOPPort
        '
        Me.txtPOPPort.AcceptsReturn = True
        Me.txtPOPPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPOPPort.ErrorProvider = Nothing
        Me.txtPOPPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPOPPort.Location = New System.Drawing.Point(120, 64)
        Me.txtPOPPort.MaximumValue = Nothing
        Me.txtPOPPort.MaxLength = 0
        Me.txtPOPPort.MinimumValue = Nothing
        Me.txtPOPPort.Name = "txtPOPPort"
        Me.txtPOPPort.RestrictionFunction = Nothing
        Me.txtPOPPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPOPPort.Size = New System.Drawing.Size(41, 20)
        Me.txtPOPPort.TabIndex = 2
        Me.txtPOPPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkEnableAPOP
        '
        Me.chkEnableAPOP.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnableAPOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnableAPOP.Location = New System.Drawing.Point(24, 120)
        Me.chkEnableAPOP.Name = "chkEnableAPOP"
        Me.chkEnableAPOP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnableAPOP.Size = New System.Drawing.Size(161, 17)
        Me.chkEnableAPOP.TabIndex = 7
        Me.chkEnableAPOP.Text = "Enable APOP authentication"
        '
        'chkAlternateListen
        '
        Me.chkAlternateListen.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlternateListen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlternateListen.Location = New System.Drawing.Point(24, 96)
        Me.chkAlternateListen.Name = "chkAlternateListen"
        Me.chkAlternateListen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAlternateListen.Size = New System.Drawing.Size(153, 17)
        Me.chkAlternateListen.TabIndex = 4
        Me.chkAlternateListen.Text = "Also listen on alternate port"
        '
        'txtAlternatePort
        '
        Me.txtAlternatePort.AcceptsReturn = True
        Me.txtAlternatePort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAlternatePort.ErrorProvider = Nothing
        Me.txtAlternatePort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlternatePort.Location = New System.Drawing.Point(184, 96)
        Me.txtAlternatePort.MaximumValue = Nothing
        Me.txtAlternatePort.MaxLength = 0
        Me.txtAlternatePort.MinimumValue = Nothing
        Me.txtAlternatePort.Name = "txtAlternatePort"
        Me.txtAlternatePort.RestrictionFunction = Nothing
        Me.txtAlternatePort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAlternatePort.Size = New System.Drawing.Size(41, 20)
        Me.txtAlternatePort.TabIndex = 5
        Me.txtAlternatePort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(186, 17)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Alternate @ characters for username:"
        '
        'Label9
        '
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(24, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(177, 17)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Maximum concurrent connections:"
        '
        'Label7
        '
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(24, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(56, 17)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "POP Port:"
        '
        'frmeAddressBinding
        '
        Me.frmeAddressBinding.Controls.Add(Me.chkEnableIPv6)
        Me.frmeAddressBinding.Controls.Add(Me.optButBindAll)
        Me.frmeAddressBinding.Controls.Add(Me.optButBindSelected)
        Me.frmeAddressBinding.Controls.Add(Me.lstPOPIP)
        Me.frmeAddressBinding.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmeAddressBinding.Location = New System.Drawing.Point(8, 296)
        Me.frmeAddressBinding.Name = "frmeAddressBinding"
        Me.frmeAddressBinding.Padding = New System.Windows.Forms.Padding(0)
        Me.frmeAddressBinding.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmeAddressBinding.Size = New System.Drawing.Size(337, 161)
        Me.frmeAddressBinding.TabIndex = 16
        Me.frmeAddressBinding.TabStop = False
        Me.frmeAddressBinding.Text = "Inbound IP Bindings"
        '
        'chkEnableIPv6
        '
        Me.chkEnableIPv6.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnableIPv6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnableIPv6.Location = New System.Drawing.Point(19, 139)
        Me.chkEnableIPv6.Name = "chkEnableIPv6"
        Me.chkEnableIPv6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnableIPv6.Size = New System.Drawing.Size(169, 17)
        Me.chkEnableIPv6.TabIndex = 21
        Me.chkEnableIPv6.Text = "Allow IPv6 client connectivity"
        '
        'optButBindAll
        '
        Me.optButBindAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.optButBindAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optButBindAll.Location = New System.Drawing.Point(16, 24)
        Me.optButBindAll.Name = "optButBindAll"
        Me.optButBindAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optButBindAll.Size = New System.Drawing.Size(297, 17)
        Me.optButBindAll.TabIndex = 11
        Me.optButBindAll.TabStop = True
        Me.optButBindAll.Text = "Always bind the service to all available IP addresses"
        '
        'optButBindSelected
        '
        Me.optButBindSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.optButBindSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optButBindSelected.Location = New System.Drawing.Point(16, 48)
        Me.optButBindSelected.Name = "optButBindSelected"
        Me.optButBindSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optButBindSelected.Size = New System.Drawing.Size(257, 17)
        Me.optButBindSelected.TabIndex = 12
        Me.optButBindSelected.TabStop = True
        Me.optButBindSelected.Text = "Only bind to these selected IP addresses"
        '
        'lstPOPIP
        '
        Me.lstPOPIP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPOPIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPOPIP.Location = New System.Drawing.Point(64, 72)
        Me.lstPOPIP.Name = "lstPOPIP"
        Me.lstPOPIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPOPIP.Size = New System.Drawing.Size(217, 64)
        Me.lstPOPIP.TabIndex = 13
        '
        'Frame4
        '
        Me.Frame4.Controls.Add(Me.cmdPOPAccessControl)
        Me.Frame4.Controls.Add(Me.Label4)
        Me.Frame4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.Location = New System.Drawing.Point(8, 208)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(337, 81)
        Me.Frame4.TabIndex = 14
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "IP Address Connection Restrictions"
        '
        'cmdPOPAccessControl
        '
        Me.cmdPOPAccessControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPOPAccessControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPOPAccessControl.Location = New System.Drawing.Point(208, 32)
        Me.cmdPOPAccessControl.Name = "cmdPOPAccessControl"
        Me.cmdPOPAccessControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPOPAccessControl.Size = New System.Drawing.Size(105, 25)
        Me.cmdPOPAccessControl.TabIndex = 10
        Me.cmdPOPAccessControl.Text = "Access Control..."
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(185, 41)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "You can specify which IP addresses are allowed to connect to the POP service to r" & _
            "eceive any email"
        '
        'ppgPOPOptionsv2
        '
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.frmeAddressBinding)
        Me.Controls.Add(Me.Frame4)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgPOPOptionsv2"
        Me.Size = New System.Drawing.Size(354, 464)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.frmeAddressBinding.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
