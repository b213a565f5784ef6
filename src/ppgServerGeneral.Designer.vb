<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgServerGeneral
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Friend WithEvents chkOutbound As System.Windows.Forms.CheckBox
	Friend WithEvents cmdProperties As System.Windows.Forms.Button
	Friend WithEvents chkPObindings As System.Windows.Forms.CheckBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents frBindings As System.Windows.Forms.GroupBox
	Friend WithEvents cboAccount As System.Windows.Forms.ComboBox
	Friend WithEvents chkEnable As System.Windows.Forms.CheckBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frBindings = New System.Windows.Forms.GroupBox
        Me.lstAddresses = New System.Windows.Forms.ListView
        Me.IPAddressColumn = New System.Windows.Forms.ColumnHeader
        Me.PostofficeColumn = New System.Windows.Forms.ColumnHeader
        Me.HostNameColumn = New System.Windows.Forms.ColumnHeader
        Me.chkOutbound = New System.Windows.Forms.CheckBox
        Me.cmdProperties = New System.Windows.Forms.Button
        Me.chkPObindings = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cboAccount = New System.Windows.Forms.ComboBox
        Me.chkEnable = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ProvisioningContainer = New System.Windows.Forms.GroupBox
        Me.ProvisioningEnabledCheckbox = New System.Windows.Forms.CheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frBindings.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.ProvisioningContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'frBindings
        '
        Me.frBindings.Controls.Add(Me.lstAddresses)
        Me.frBindings.Controls.Add(Me.chkOutbound)
        Me.frBindings.Controls.Add(Me.cmdProperties)
        Me.frBindings.Controls.Add(Me.chkPObindings)
        Me.frBindings.Controls.Add(Me.Label3)
        Me.frBindings.Controls.Add(Me.Label2)
        Me.frBindings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frBindings.Location = New System.Drawing.Point(8, 96)
        Me.frBindings.Name = "frBindings"
        Me.frBindings.Padding = New System.Windows.Forms.Padding(0)
        Me.frBindings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frBindings.Size = New System.Drawing.Size(313, 305)
        Me.frBindings.TabIndex = 4
        Me.frBindings.TabStop = False
        Me.frBindings.Visible = False
        '
        'lstAddresses
        '
        Me.lstAddresses.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.IPAddressColumn, Me.PostofficeColumn, Me.HostNameColumn})
        Me.lstAddresses.FullRowSelect = True
        Me.lstAddresses.Location = New System.Drawing.Point(19, 93)
        Me.lstAddresses.Name = "lstAddresses"
        Me.lstAddresses.Size = New System.Drawing.Size(278, 141)
        Me.lstAddresses.TabIndex = 11
        Me.lstAddresses.UseCompatibleStateImageBehavior = False
        Me.lstAddresses.View = System.Windows.Forms.View.Details
        '
        'IPAddressColumn
        '
        Me.IPAddressColumn.Text = "IP Address"
        Me.IPAddressColumn.Width = 80
        '
        'PostofficeColumn
        '
        Me.PostofficeColumn.Text = "Postoffice"
        Me.PostofficeColumn.Width = 79
        '
        'HostNameColumn
        '
        Me.HostNameColumn.Text = "Host Name"
        Me.HostNameColumn.Width = 106
        '
        'chkOutbound
        '
        Me.chkOutbound.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOutbound.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutbound.Location = New System.Drawing.Point(16, 272)
        Me.chkOutbound.Name = "chkOutbound"
        Me.chkOutbound.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOutbound.Size = New System.Drawing.Size(273, 17)
        Me.chkOutbound.TabIndex = 7
        Me.chkOutbound.Text = "Bind outgoing messages where possible"
        '
        'cmdProperties
        '
        Me.cmdProperties.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProperties.Enabled = False
        Me.cmdProperties.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProperties.Location = New System.Drawing.Point(16, 240)
        Me.cmdProperties.Name = "cmdProperties"
        Me.cmdProperties.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProperties.Size = New System.Drawing.Size(91, 27)
        Me.cmdProperties.TabIndex = 6
        Me.cmdProperties.Text = "Properties..."
        '
        'chkPObindings
        '
        Me.chkPObindings.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPObindings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPObindings.Location = New System.Drawing.Point(8, 0)
        Me.chkPObindings.Name = "chkPObindings"
        Me.chkPObindings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPObindings.Size = New System.Drawing.Size(153, 17)
        Me.chkPObindings.TabIndex = 5
        Me.chkPObindings.Text = "Enable postoffice bindings"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(281, 41)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "You can bind post offices to IP addresses below.  If there is no post office set " & _
            "for an IP, it will use the default post office selected above."
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(177, 17)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "IP Bindings:"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.cboAccount)
        Me.Frame1.Controls.Add(Me.chkEnable)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(313, 81)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        '
        'cboAccount
        '
        Me.cboAccount.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccount.Location = New System.Drawing.Point(24, 40)
        Me.cboAccount.Name = "cboAccount"
        Me.cboAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAccount.Size = New System.Drawing.Size(233, 21)
        Me.cboAccount.Sorted = True
        Me.cboAccount.TabIndex = 1
        '
        'chkEnable
        '
        Me.chkEnable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnable.Location = New System.Drawing.Point(8, 0)
        Me.chkEnable.Name = "chkEnable"
        Me.chkEnable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnable.Size = New System.Drawing.Size(153, 17)
        Me.chkEnable.TabIndex = 0
        Me.chkEnable.Text = "Enable Default Post Office"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(121, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Default Post Office:"
        '
        'ProvisioningContainer
        '
        Me.ProvisioningContainer.Controls.Add(Me.ProvisioningEnabledCheckbox)
        Me.ProvisioningContainer.Location = New System.Drawing.Point(8, 408)
        Me.ProvisioningContainer.Name = "ProvisioningContainer"
        Me.ProvisioningContainer.Size = New System.Drawing.Size(313, 46)
        Me.ProvisioningContainer.TabIndex = 5
        Me.ProvisioningContainer.TabStop = False
        Me.ProvisioningContainer.Text = "Provision"
        '
        'ProvisioningEnabledCheckbox
        '
        Me.ProvisioningEnabledCheckbox.AutoSize = True
        Me.ProvisioningEnabledCheckbox.Location = New System.Drawing.Point(8, 17)
        Me.ProvisioningEnabledCheckbox.Name = "ProvisioningEnabledCheckbox"
        Me.ProvisioningEnabledCheckbox.Size = New System.Drawing.Size(119, 18)
        Me.ProvisioningEnabledCheckbox.TabIndex = 0
        Me.ProvisioningEnabledCheckbox.Text = "Enable Provisioning"
        Me.ProvisioningEnabledCheckbox.UseVisualStyleBackColor = True
        '
        'ppgServerGeneral
        '
        Me.Controls.Add(Me.ProvisioningContainer)
        Me.Controls.Add(Me.frBindings)
        Me.Controls.Add(Me.Frame1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgServerGeneral"
        Me.Size = New System.Drawing.Size(331, 462)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frBindings.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ProvisioningContainer.ResumeLayout(False)
        Me.ProvisioningContainer.PerformLayout()
        Me.ResumeLayout(False)

	End Sub
    Friend WithEvents lstAddresses As System.Windows.Forms.ListView
    Friend WithEvents IPAddressColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents PostofficeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents HostNameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ProvisioningContainer As System.Windows.Forms.GroupBox
    Friend WithEvents ProvisioningEnabledCheckbox As System.Windows.Forms.CheckBox
#End Region
End Class
