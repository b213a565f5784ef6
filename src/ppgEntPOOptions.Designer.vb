<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgEntPOOptions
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
	Friend WithEvents cboGreylisting As System.Windows.Forms.ComboBox
    Friend WithEvents chkDeliverJunkReport As System.Windows.Forms.CheckBox
	Friend WithEvents chkJunk As System.Windows.Forms.CheckBox
	Friend WithEvents chkRDNS As System.Windows.Forms.CheckBox
	Friend WithEvents chkAV As System.Windows.Forms.CheckBox
	Friend WithEvents lblGreylisting As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cboGreylisting = New System.Windows.Forms.ComboBox
        Me.chkDeliverJunkReport = New System.Windows.Forms.CheckBox
        Me.chkJunk = New System.Windows.Forms.CheckBox
        Me.chkRDNS = New System.Windows.Forms.CheckBox
        Me.chkAV = New System.Windows.Forms.CheckBox
        Me.lblGreylisting = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboWhitelistOutbound = New System.Windows.Forms.ComboBox
        Me.lblWhitelistOutbound = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboGreylisting
        '
        Me.cboGreylisting.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGreylisting.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGreylisting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGreylisting.Location = New System.Drawing.Point(8, 176)
        Me.cboGreylisting.Name = "cboGreylisting"
        Me.cboGreylisting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGreylisting.Size = New System.Drawing.Size(273, 21)
        Me.cboGreylisting.TabIndex = 4
        '
        'chkDeliverJunkReport
        '
        Me.chkDeliverJunkReport.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDeliverJunkReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDeliverJunkReport.Location = New System.Drawing.Point(8, 128)
        Me.chkDeliverJunkReport.Name = "chkDeliverJunkReport"
        Me.chkDeliverJunkReport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDeliverJunkReport.Size = New System.Drawing.Size(265, 17)
        Me.chkDeliverJunkReport.TabIndex = 3
        Me.chkDeliverJunkReport.Text = "Deliver Junk E-mail folder reports to all mailboxes"
        '
        'chkJunk
        '
        Me.chkJunk.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkJunk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkJunk.Location = New System.Drawing.Point(8, 104)
        Me.chkJunk.Name = "chkJunk"
        Me.chkJunk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkJunk.Size = New System.Drawing.Size(276, 20)
        Me.chkJunk.TabIndex = 2
        Me.chkJunk.Text = "Deliver junk email to Junk E-mail folder"
        '
        'chkRDNS
        '
        Me.chkRDNS.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRDNS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRDNS.Location = New System.Drawing.Point(8, 56)
        Me.chkRDNS.Name = "chkRDNS"
        Me.chkRDNS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRDNS.Size = New System.Drawing.Size(276, 20)
        Me.chkRDNS.TabIndex = 0
        Me.chkRDNS.Text = "Enable DNS Blacklisting"
        '
        'chkAV
        '
        Me.chkAV.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAV.Location = New System.Drawing.Point(8, 80)
        Me.chkAV.Name = "chkAV"
        Me.chkAV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAV.Size = New System.Drawing.Size(276, 20)
        Me.chkAV.TabIndex = 1
        Me.chkAV.Text = "Enable anti-virus scanning"
        '
        'lblGreylisting
        '
        Me.lblGreylisting.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGreylisting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGreylisting.Location = New System.Drawing.Point(8, 160)
        Me.lblGreylisting.Name = "lblGreylisting"
        Me.lblGreylisting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGreylisting.Size = New System.Drawing.Size(145, 17)
        Me.lblGreylisting.TabIndex = 6
        Me.lblGreylisting.Text = "Greylisting:"
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(287, 35)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "The following features can be enabled or disabled for this postoffice:"
        '
        'cboWhitelistOutbound
        '
        Me.cboWhitelistOutbound.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboWhitelistOutbound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWhitelistOutbound.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboWhitelistOutbound.Location = New System.Drawing.Point(8, 225)
        Me.cboWhitelistOutbound.Name = "cboWhitelistOutbound"
        Me.cboWhitelistOutbound.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboWhitelistOutbound.Size = New System.Drawing.Size(273, 21)
        Me.cboWhitelistOutbound.TabIndex = 7
        '
        'lblWhitelistOutbound
        '
        Me.lblWhitelistOutbound.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWhitelistOutbound.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWhitelistOutbound.Location = New System.Drawing.Point(8, 209)
        Me.lblWhitelistOutbound.Name = "lblWhitelistOutbound"
        Me.lblWhitelistOutbound.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWhitelistOutbound.Size = New System.Drawing.Size(157, 17)
        Me.lblWhitelistOutbound.TabIndex = 8
        Me.lblWhitelistOutbound.Text = "Whitelist Outbound Recipients:"
        '
        'ppgEntPOOptions
        '
        Me.Controls.Add(Me.cboWhitelistOutbound)
        Me.Controls.Add(Me.lblWhitelistOutbound)
        Me.Controls.Add(Me.cboGreylisting)
        Me.Controls.Add(Me.chkDeliverJunkReport)
        Me.Controls.Add(Me.chkJunk)
        Me.Controls.Add(Me.chkRDNS)
        Me.Controls.Add(Me.chkAV)
        Me.Controls.Add(Me.lblGreylisting)
        Me.Controls.Add(Me.Label6)
        Me.Name = "ppgEntPOOptions"
        Me.Size = New System.Drawing.Size(312, 263)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboWhitelistOutbound As System.Windows.Forms.ComboBox
    Friend WithEvents lblWhitelistOutbound As System.Windows.Forms.Label
#End Region 
End Class
