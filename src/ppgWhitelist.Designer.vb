<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgWhitelist
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents cmdRemoveIP As System.Windows.Forms.Button
	Friend WithEvents cmdAddIP As System.Windows.Forms.Button
	Friend WithEvents chkOutboundWhitelist As System.Windows.Forms.CheckBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents frOutboundWhitelist As System.Windows.Forms.GroupBox
	Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
	Friend WithEvents lstAddresses As System.Windows.Forms.ListBox
	Friend WithEvents cmdAdd As System.Windows.Forms.Button
	Friend WithEvents cmdRemove As System.Windows.Forms.Button
	Friend WithEvents lblInfo As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.frOutboundWhitelist = New System.Windows.Forms.GroupBox
		Me.cmdRemoveIP = New System.Windows.Forms.Button
		Me.cmdAddIP = New System.Windows.Forms.Button
		Me.chkOutboundWhitelist = New System.Windows.Forms.CheckBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.chkEnabled = New System.Windows.Forms.CheckBox
		Me.lstAddresses = New System.Windows.Forms.ListBox
		Me.cmdAdd = New System.Windows.Forms.Button
		Me.cmdRemove = New System.Windows.Forms.Button
		Me.lblInfo = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.chkWhitelistAuthorizedRecipients = New System.Windows.Forms.CheckBox
		Me.grpWhitelistAuthorizedRecipients = New System.Windows.Forms.GroupBox
		Me.cboWhitelistKnownRecipients = New System.Windows.Forms.ComboBox
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.frOutboundWhitelist.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.grpWhitelistAuthorizedRecipients.SuspendLayout()
		Me.SuspendLayout()
		'
		'frOutboundWhitelist
		'
		Me.frOutboundWhitelist.Controls.Add(Me.cmdRemoveIP)
		Me.frOutboundWhitelist.Controls.Add(Me.cmdAddIP)
		Me.frOutboundWhitelist.Controls.Add(Me.chkOutboundWhitelist)
		Me.frOutboundWhitelist.Controls.Add(Me.Label3)
		Me.frOutboundWhitelist.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frOutboundWhitelist.Location = New System.Drawing.Point(8, 269)
		Me.frOutboundWhitelist.Name = "frOutboundWhitelist"
		Me.frOutboundWhitelist.Padding = New System.Windows.Forms.Padding(0)
		Me.frOutboundWhitelist.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frOutboundWhitelist.Size = New System.Drawing.Size(337, 105)
		Me.frOutboundWhitelist.TabIndex = 10
		Me.frOutboundWhitelist.TabStop = False
		Me.frOutboundWhitelist.Visible = False
		'
		'cmdRemoveIP
		'
		Me.cmdRemoveIP.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRemoveIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRemoveIP.Location = New System.Drawing.Point(168, 72)
		Me.cmdRemoveIP.Name = "cmdRemoveIP"
		Me.cmdRemoveIP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRemoveIP.Size = New System.Drawing.Size(129, 25)
		Me.cmdRemoveIP.TabIndex = 6
		Me.cmdRemoveIP.Text = "Remove IP address..."
		'
		'cmdAddIP
		'
		Me.cmdAddIP.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAddIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAddIP.Location = New System.Drawing.Point(32, 72)
		Me.cmdAddIP.Name = "cmdAddIP"
		Me.cmdAddIP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAddIP.Size = New System.Drawing.Size(129, 25)
		Me.cmdAddIP.TabIndex = 5
		Me.cmdAddIP.Text = "Add IP address..."
		'
		'chkOutboundWhitelist
		'
		Me.chkOutboundWhitelist.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOutboundWhitelist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkOutboundWhitelist.Location = New System.Drawing.Point(8, 0)
		Me.chkOutboundWhitelist.Name = "chkOutboundWhitelist"
		Me.chkOutboundWhitelist.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkOutboundWhitelist.Size = New System.Drawing.Size(153, 17)
		Me.chkOutboundWhitelist.TabIndex = 4
		Me.chkOutboundWhitelist.Text = "Enable Outbound Whitelist"
		'
		'Label3
		'
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.Location = New System.Drawing.Point(16, 24)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(305, 41)
		Me.Label3.TabIndex = 11
		Me.Label3.Text = "The IP addresses of remote servers can be automatically whitelisted when an email" & _
			" is sent to them so the recipient server emails are accepted without spam checks" & _
			"."
		'
		'Frame1
		'
		Me.Frame1.Controls.Add(Me.chkEnabled)
		Me.Frame1.Controls.Add(Me.lstAddresses)
		Me.Frame1.Controls.Add(Me.cmdAdd)
		Me.Frame1.Controls.Add(Me.cmdRemove)
		Me.Frame1.Controls.Add(Me.lblInfo)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.Location = New System.Drawing.Point(8, 16)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(337, 247)
		Me.Frame1.TabIndex = 7
		Me.Frame1.TabStop = False
		'
		'chkEnabled
		'
		Me.chkEnabled.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkEnabled.Location = New System.Drawing.Point(8, 0)
		Me.chkEnabled.Name = "chkEnabled"
		Me.chkEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkEnabled.Size = New System.Drawing.Size(105, 17)
		Me.chkEnabled.TabIndex = 0
		Me.chkEnabled.Text = "Enable Whitelist"
		'
		'lstAddresses
		'
		Me.lstAddresses.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstAddresses.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lstAddresses.Location = New System.Drawing.Point(16, 75)
		Me.lstAddresses.Name = "lstAddresses"
		Me.lstAddresses.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstAddresses.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lstAddresses.Size = New System.Drawing.Size(233, 160)
		Me.lstAddresses.TabIndex = 3
		'
		'cmdAdd
		'
		Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAdd.Location = New System.Drawing.Point(256, 75)
		Me.cmdAdd.Name = "cmdAdd"
		Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAdd.Size = New System.Drawing.Size(73, 25)
		Me.cmdAdd.TabIndex = 1
		Me.cmdAdd.Text = "Add..."
		'
		'cmdRemove
		'
		Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRemove.Location = New System.Drawing.Point(256, 107)
		Me.cmdRemove.Name = "cmdRemove"
		Me.cmdRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRemove.Size = New System.Drawing.Size(73, 25)
		Me.cmdRemove.TabIndex = 2
		Me.cmdRemove.Text = "Remove"
		'
		'lblInfo
		'
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInfo.Location = New System.Drawing.Point(16, 24)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(313, 35)
		Me.lblInfo.TabIndex = 9
		Me.lblInfo.Text = "Whitelisted IP addresses are not checked for reverse DNS blacklisting, PTR record" & _
			"s or SPF and will not be auto-banned."
		'
		'Label1
		'
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(16, 59)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(73, 17)
		Me.Label1.TabIndex = 8
		Me.Label1.Text = "IP Addresses:"
		'
		'chkWhitelistAuthorizedRecipients
		'
		Me.chkWhitelistAuthorizedRecipients.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkWhitelistAuthorizedRecipients.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkWhitelistAuthorizedRecipients.Location = New System.Drawing.Point(6, -1)
		Me.chkWhitelistAuthorizedRecipients.Name = "chkWhitelistAuthorizedRecipients"
		Me.chkWhitelistAuthorizedRecipients.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkWhitelistAuthorizedRecipients.Size = New System.Drawing.Size(155, 17)
		Me.chkWhitelistAuthorizedRecipients.TabIndex = 11
		Me.chkWhitelistAuthorizedRecipients.Text = "Whitelist Known Recipients"
		'
		'grpWhitelistAuthorizedRecipients
		'
		Me.grpWhitelistAuthorizedRecipients.Controls.Add(Me.cboWhitelistKnownRecipients)
		Me.grpWhitelistAuthorizedRecipients.Controls.Add(Me.chkWhitelistAuthorizedRecipients)
		Me.grpWhitelistAuthorizedRecipients.Location = New System.Drawing.Point(8, 381)
		Me.grpWhitelistAuthorizedRecipients.Name = "grpWhitelistAuthorizedRecipients"
		Me.grpWhitelistAuthorizedRecipients.Size = New System.Drawing.Size(337, 62)
		Me.grpWhitelistAuthorizedRecipients.TabIndex = 12
		Me.grpWhitelistAuthorizedRecipients.TabStop = False
		'
		'cboWhitelistKnownRecipients
		'
		Me.cboWhitelistKnownRecipients.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboWhitelistKnownRecipients.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboWhitelistKnownRecipients.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboWhitelistKnownRecipients.Location = New System.Drawing.Point(20, 21)
		Me.cboWhitelistKnownRecipients.Name = "cboWhitelistKnownRecipients"
		Me.cboWhitelistKnownRecipients.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboWhitelistKnownRecipients.Size = New System.Drawing.Size(297, 21)
		Me.cboWhitelistKnownRecipients.TabIndex = 12
		'
		'ppgWhitelist
		'
		Me.Controls.Add(Me.grpWhitelistAuthorizedRecipients)
		Me.Controls.Add(Me.frOutboundWhitelist)
		Me.Controls.Add(Me.Frame1)
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Name = "ppgWhitelist"
		Me.Size = New System.Drawing.Size(353, 452)
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.frOutboundWhitelist.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.grpWhitelistAuthorizedRecipients.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents chkWhitelistAuthorizedRecipients As System.Windows.Forms.CheckBox
	Friend WithEvents grpWhitelistAuthorizedRecipients As System.Windows.Forms.GroupBox
	Friend WithEvents cboWhitelistKnownRecipients As System.Windows.Forms.ComboBox
#End Region 
End Class
