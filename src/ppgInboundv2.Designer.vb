<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgInboundv2
    Inherits GenericPropertyPageControl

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
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdAdvancedSettings As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPortSettings As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnableIPv6 As System.Windows.Forms.CheckBox
    Friend WithEvents optButBindAll As System.Windows.Forms.RadioButton
    Friend WithEvents optButBindSelected As System.Windows.Forms.RadioButton
    Friend WithEvents lstSMTPIP As System.Windows.Forms.CheckedListBox
    Friend WithEvents frmeAddressBinding As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSMTPAccessControl As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.cmdAdvancedSettings = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.cmdPortSettings = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.frmeAddressBinding = New System.Windows.Forms.GroupBox
        Me.chkEnableIPv6 = New System.Windows.Forms.CheckBox
        Me.optButBindAll = New System.Windows.Forms.RadioButton
        Me.optButBindSelected = New System.Windows.Forms.RadioButton
        Me.lstSMTPIP = New System.Windows.Forms.CheckedListBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cmdSMTPAccessControl = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.frTLS = New System.Windows.Forms.GroupBox
        Me.chkTLS = New System.Windows.Forms.CheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.frmeAddressBinding.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.frTLS.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me.cmdAdvancedSettings)
        Me.Frame3.Controls.Add(Me.Label3)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.Location = New System.Drawing.Point(8, 88)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(329, 73)
        Me.Frame3.TabIndex = 11
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Advanced Settings"
        '
        'cmdAdvancedSettings
        '
        Me.cmdAdvancedSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdvancedSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdvancedSettings.Location = New System.Drawing.Point(200, 24)
        Me.cmdAdvancedSettings.Name = "cmdAdvancedSettings"
        Me.cmdAdvancedSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdvancedSettings.Size = New System.Drawing.Size(113, 25)
        Me.cmdAdvancedSettings.TabIndex = 1
        Me.cmdAdvancedSettings.Text = "Settings..."
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(185, 41)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Edit the number of concurrent connections and the maximum message size the service" & _
            " accepts"
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.cmdPortSettings)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 8)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(329, 73)
        Me.Frame2.TabIndex = 9
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Port Settings"
        '
        'cmdPortSettings
        '
        Me.cmdPortSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPortSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPortSettings.Location = New System.Drawing.Point(200, 24)
        Me.cmdPortSettings.Name = "cmdPortSettings"
        Me.cmdPortSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPortSettings.Size = New System.Drawing.Size(113, 25)
        Me.cmdPortSettings.TabIndex = 0
        Me.cmdPortSettings.Text = "Settings..."
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(185, 41)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Edit the port settings for the SMTP and submission port."
        '
        'frmeAddressBinding
        '
        Me.frmeAddressBinding.Controls.Add(Me.chkEnableIPv6)
        Me.frmeAddressBinding.Controls.Add(Me.optButBindAll)
        Me.frmeAddressBinding.Controls.Add(Me.optButBindSelected)
        Me.frmeAddressBinding.Controls.Add(Me.lstSMTPIP)
        Me.frmeAddressBinding.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmeAddressBinding.Location = New System.Drawing.Point(8, 248)
        Me.frmeAddressBinding.Name = "frmeAddressBinding"
        Me.frmeAddressBinding.Padding = New System.Windows.Forms.Padding(0)
        Me.frmeAddressBinding.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmeAddressBinding.Size = New System.Drawing.Size(329, 161)
        Me.frmeAddressBinding.TabIndex = 8
        Me.frmeAddressBinding.TabStop = False
        Me.frmeAddressBinding.Text = "Inbound IP Bindings"
        '
        'chkEnableIPv6
        '
        Me.chkEnableIPv6.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnableIPv6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnableIPv6.Location = New System.Drawing.Point(18, 139)
        Me.chkEnableIPv6.Name = "chkEnableIPv6"
        Me.chkEnableIPv6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnableIPv6.Size = New System.Drawing.Size(169, 17)
        Me.chkEnableIPv6.TabIndex = 13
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
        Me.optButBindAll.TabIndex = 3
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
        Me.optButBindSelected.TabIndex = 4
        Me.optButBindSelected.TabStop = True
        Me.optButBindSelected.Text = "Only bind to these selected IP addresses"
        '
        'lstSMTPIP
        '
        Me.lstSMTPIP.CheckOnClick = True
        Me.lstSMTPIP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSMTPIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSMTPIP.Location = New System.Drawing.Point(64, 72)
        Me.lstSMTPIP.Name = "lstSMTPIP"
        Me.lstSMTPIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSMTPIP.Size = New System.Drawing.Size(217, 64)
        Me.lstSMTPIP.TabIndex = 5
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.cmdSMTPAccessControl)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 168)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(329, 73)
        Me.Frame1.TabIndex = 6
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "IP Address Connection Restrictions"
        '
        'cmdSMTPAccessControl
        '
        Me.cmdSMTPAccessControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSMTPAccessControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSMTPAccessControl.Location = New System.Drawing.Point(200, 32)
        Me.cmdSMTPAccessControl.Name = "cmdSMTPAccessControl"
        Me.cmdSMTPAccessControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSMTPAccessControl.Size = New System.Drawing.Size(113, 25)
        Me.cmdSMTPAccessControl.TabIndex = 2
        Me.cmdSMTPAccessControl.Text = "Access Control..."
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(185, 41)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "You can specify which IP addresses are allowed to connect to the SMTP service to " & _
            "send any email"
        '
        'frTLS
        '
        Me.frTLS.Controls.Add(Me.chkTLS)
        Me.frTLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frTLS.Location = New System.Drawing.Point(8, 415)
        Me.frTLS.Name = "frTLS"
        Me.frTLS.Padding = New System.Windows.Forms.Padding(0)
        Me.frTLS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frTLS.Size = New System.Drawing.Size(329, 52)
        Me.frTLS.TabIndex = 21
        Me.frTLS.TabStop = False
        Me.frTLS.Text = "Inbound TLS"
        '
        'chkTLS
        '
        Me.chkTLS.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTLS.Location = New System.Drawing.Point(16, 24)
        Me.chkTLS.Name = "chkTLS"
        Me.chkTLS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTLS.Size = New System.Drawing.Size(297, 17)
        Me.chkTLS.TabIndex = 7
        Me.chkTLS.Text = "Allow clients to establish secure sessions via STARTTLS"
        '
        'ppgInboundv2
        '
        Me.Controls.Add(Me.frTLS)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.frmeAddressBinding)
        Me.Controls.Add(Me.Frame1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgInboundv2"
        Me.Size = New System.Drawing.Size(346, 487)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame3.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.frmeAddressBinding.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.frTLS.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents frTLS As System.Windows.Forms.GroupBox
    Friend WithEvents chkTLS As System.Windows.Forms.CheckBox
End Class
