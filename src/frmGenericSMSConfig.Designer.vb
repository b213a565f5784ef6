<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenericSMSConfig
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents lblActiveDeviceLabel As System.Windows.Forms.Label
	Public WithEvents fmActiveSMSDevice As System.Windows.Forms.GroupBox
	Public WithEvents cmdSetAsActive As System.Windows.Forms.Button
	Public WithEvents cmdRefresh As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents frmCapableDevices As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGenericSMSConfig))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdSetAsActive = New System.Windows.Forms.Button
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.fmActiveSMSDevice = New System.Windows.Forms.GroupBox
        Me.lblActiveDeviceLabel = New System.Windows.Forms.Label
        Me.frmCapableDevices = New System.Windows.Forms.GroupBox
        Me.RefreshLabel = New System.Windows.Forms.Label
        Me.lvDevices = New System.Windows.Forms.ListView
        Me.PortColumn = New System.Windows.Forms.ColumnHeader
        Me.ManufacturerColumn = New System.Windows.Forms.ColumnHeader
        Me.ModelColumn = New System.Windows.Forms.ColumnHeader
        Me.StatusColumn = New System.Windows.Forms.ColumnHeader
        Me.Label1 = New System.Windows.Forms.Label
        Me.fmActiveSMSDevice.SuspendLayout()
        Me.frmCapableDevices.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSetAsActive
        '
        Me.cmdSetAsActive.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetAsActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetAsActive.Location = New System.Drawing.Point(336, 140)
        Me.cmdSetAsActive.Name = "cmdSetAsActive"
        Me.cmdSetAsActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetAsActive.Size = New System.Drawing.Size(81, 25)
        Me.cmdSetAsActive.TabIndex = 2
        Me.cmdSetAsActive.Text = "Activate"
        Me.ToolTip1.SetToolTip(Me.cmdSetAsActive, "Refreshes the list of devices connected to this computer")
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.Location = New System.Drawing.Point(248, 140)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRefresh.Size = New System.Drawing.Size(81, 25)
        Me.cmdRefresh.TabIndex = 1
        Me.cmdRefresh.Text = "Refresh"
        Me.ToolTip1.SetToolTip(Me.cmdRefresh, "Refreshes the list of devices connected to this computer")
        '
        'cmdCancel
        '
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(360, 256)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(272, 256)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        '
        'fmActiveSMSDevice
        '
        Me.fmActiveSMSDevice.Controls.Add(Me.lblActiveDeviceLabel)
        Me.fmActiveSMSDevice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmActiveSMSDevice.Location = New System.Drawing.Point(8, 8)
        Me.fmActiveSMSDevice.Name = "fmActiveSMSDevice"
        Me.fmActiveSMSDevice.Padding = New System.Windows.Forms.Padding(0)
        Me.fmActiveSMSDevice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmActiveSMSDevice.Size = New System.Drawing.Size(433, 56)
        Me.fmActiveSMSDevice.TabIndex = 7
        Me.fmActiveSMSDevice.TabStop = False
        Me.fmActiveSMSDevice.Text = "Active SMS Device"
        '
        'lblActiveDeviceLabel
        '
        Me.lblActiveDeviceLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblActiveDeviceLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActiveDeviceLabel.Location = New System.Drawing.Point(11, 23)
        Me.lblActiveDeviceLabel.Name = "lblActiveDeviceLabel"
        Me.lblActiveDeviceLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblActiveDeviceLabel.Size = New System.Drawing.Size(333, 15)
        Me.lblActiveDeviceLabel.TabIndex = 8
        Me.lblActiveDeviceLabel.Text = "None Selected"
        '
        'frmCapableDevices
        '
        Me.frmCapableDevices.Controls.Add(Me.RefreshLabel)
        Me.frmCapableDevices.Controls.Add(Me.lvDevices)
        Me.frmCapableDevices.Controls.Add(Me.cmdSetAsActive)
        Me.frmCapableDevices.Controls.Add(Me.cmdRefresh)
        Me.frmCapableDevices.Controls.Add(Me.Label1)
        Me.frmCapableDevices.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmCapableDevices.Location = New System.Drawing.Point(8, 72)
        Me.frmCapableDevices.Name = "frmCapableDevices"
        Me.frmCapableDevices.Padding = New System.Windows.Forms.Padding(0)
        Me.frmCapableDevices.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmCapableDevices.Size = New System.Drawing.Size(433, 177)
        Me.frmCapableDevices.TabIndex = 5
        Me.frmCapableDevices.TabStop = False
        Me.frmCapableDevices.Text = "SMS Capable Devices"
        '
        'RefreshLabel
        '
        Me.RefreshLabel.AutoSize = True
        Me.RefreshLabel.BackColor = System.Drawing.Color.White
        Me.RefreshLabel.Location = New System.Drawing.Point(23, 72)
        Me.RefreshLabel.Name = "RefreshLabel"
        Me.RefreshLabel.Size = New System.Drawing.Size(283, 13)
        Me.RefreshLabel.TabIndex = 8
        Me.RefreshLabel.Text = "Please refresh the list if you want to view available devices"
        Me.RefreshLabel.Visible = False
        '
        'lvDevices
        '
        Me.lvDevices.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.PortColumn, Me.ManufacturerColumn, Me.ModelColumn, Me.StatusColumn})
        Me.lvDevices.Location = New System.Drawing.Point(14, 43)
        Me.lvDevices.Name = "lvDevices"
        Me.lvDevices.Size = New System.Drawing.Size(403, 91)
        Me.lvDevices.TabIndex = 7
        Me.lvDevices.UseCompatibleStateImageBehavior = False
        Me.lvDevices.View = System.Windows.Forms.View.Details
        '
        'PortColumn
        '
        Me.PortColumn.Text = "Port"
        Me.PortColumn.Width = 48
        '
        'ManufacturerColumn
        '
        Me.ManufacturerColumn.Text = "Manufacturer"
        Me.ManufacturerColumn.Width = 147
        '
        'ModelColumn
        '
        Me.ModelColumn.Text = "Model"
        Me.ModelColumn.Width = 127
        '
        'StatusColumn
        '
        Me.StatusColumn.Text = "Status"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(280, 20)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "This computer has the following SMS capable devices:"
        '
        'frmGenericSMSConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(451, 290)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.fmActiveSMSDevice)
        Me.Controls.Add(Me.frmCapableDevices)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGenericSMSConfig"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Generic SMS Device Details"
        Me.fmActiveSMSDevice.ResumeLayout(False)
        Me.frmCapableDevices.ResumeLayout(False)
        Me.frmCapableDevices.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvDevices As System.Windows.Forms.ListView
    Friend WithEvents PortColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ManufacturerColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ModelColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents StatusColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents RefreshLabel As System.Windows.Forms.Label
#End Region

End Class
