<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgHTTPMailOptions
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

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

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtHTTPMailPort As RestrictedInputTextBox
    Friend WithEvents txtHTTPMailTimeout As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents frIPSettings As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnableIPv6 As System.Windows.Forms.CheckBox
    Friend WithEvents optBindSelected As System.Windows.Forms.RadioButton
    Friend WithEvents optBindAll As System.Windows.Forms.RadioButton
    Friend WithEvents lstHTTPMailIP As System.Windows.Forms.CheckedListBox
    Friend WithEvents frBindings As System.Windows.Forms.GroupBox
    Friend WithEvents lblHTTPMailService As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frIPSettings = New System.Windows.Forms.GroupBox
        Me.txtHTTPMailTimeout = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtHTTPMailPort = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.frBindings = New System.Windows.Forms.GroupBox
        Me.chkEnableIPv6 = New System.Windows.Forms.CheckBox
        Me.optBindSelected = New System.Windows.Forms.RadioButton
        Me.optBindAll = New System.Windows.Forms.RadioButton
        Me.lstHTTPMailIP = New System.Windows.Forms.CheckedListBox
        Me.lblHTTPMailService = New System.Windows.Forms.Label
        Me.ListeningPortContainer = New System.Windows.Forms.GroupBox
        Me.AlternatePortRequiresSSLCheckbox = New System.Windows.Forms.CheckBox
        Me.AlternatePortField = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.AlternatePortCheckbox = New System.Windows.Forms.CheckBox
        Me.PrimaryPortRequiresSSLCheckbox = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkDigest = New System.Windows.Forms.CheckBox
        Me.chkBasic = New System.Windows.Forms.CheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frIPSettings.SuspendLayout()
        Me.frBindings.SuspendLayout()
        Me.ListeningPortContainer.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'frIPSettings
        '
        Me.frIPSettings.Controls.Add(Me.txtHTTPMailTimeout)
        Me.frIPSettings.Controls.Add(Me.Label2)
        Me.frIPSettings.Controls.Add(Me.Label7)
        Me.frIPSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frIPSettings.Location = New System.Drawing.Point(8, 52)
        Me.frIPSettings.Name = "frIPSettings"
        Me.frIPSettings.Padding = New System.Windows.Forms.Padding(0)
        Me.frIPSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frIPSettings.Size = New System.Drawing.Size(329, 54)
        Me.frIPSettings.TabIndex = 4
        Me.frIPSettings.TabStop = False
        Me.frIPSettings.Text = "General Settings"
        '
        'txtHTTPMailTimeout
        '
        Me.txtHTTPMailTimeout.AcceptsReturn = True
        Me.txtHTTPMailTimeout.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHTTPMailTimeout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHTTPMailTimeout.Location = New System.Drawing.Point(125, 22)
        Me.txtHTTPMailTimeout.MaxLength = 0
        Me.txtHTTPMailTimeout.Name = "txtHTTPMailTimeout"
        Me.txtHTTPMailTimeout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHTTPMailTimeout.Size = New System.Drawing.Size(49, 20)
        Me.txtHTTPMailTimeout.TabIndex = 5
        Me.txtHTTPMailTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Inactivity timeout:"
        '
        'Label7
        '
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(181, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(49, 17)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "seconds"
        '
        'txtHTTPMailPort
        '
        Me.txtHTTPMailPort.AcceptsReturn = True
        Me.txtHTTPMailPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHTTPMailPort.ErrorProvider = Nothing
        Me.txtHTTPMailPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHTTPMailPort.Location = New System.Drawing.Point(172, 13)
        Me.txtHTTPMailPort.MaximumValue = Nothing
        Me.txtHTTPMailPort.MaxLength = 0
        Me.txtHTTPMailPort.MinimumValue = Nothing
        Me.txtHTTPMailPort.Name = "txtHTTPMailPort"
        Me.txtHTTPMailPort.RestrictionFunction = Nothing
        Me.txtHTTPMailPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHTTPMailPort.Size = New System.Drawing.Size(49, 20)
        Me.txtHTTPMailPort.TabIndex = 6
        Me.txtHTTPMailPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(10, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(144, 17)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Service listens on port:"
        '
        'frBindings
        '
        Me.frBindings.Controls.Add(Me.chkEnableIPv6)
        Me.frBindings.Controls.Add(Me.optBindSelected)
        Me.frBindings.Controls.Add(Me.optBindAll)
        Me.frBindings.Controls.Add(Me.lstHTTPMailIP)
        Me.frBindings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frBindings.Location = New System.Drawing.Point(8, 264)
        Me.frBindings.Name = "frBindings"
        Me.frBindings.Padding = New System.Windows.Forms.Padding(0)
        Me.frBindings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frBindings.Size = New System.Drawing.Size(329, 212)
        Me.frBindings.TabIndex = 3
        Me.frBindings.TabStop = False
        Me.frBindings.Text = "IP Binding"
        '
        'chkEnableIPv6
        '
        Me.chkEnableIPv6.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnableIPv6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnableIPv6.Location = New System.Drawing.Point(20, 187)
        Me.chkEnableIPv6.Name = "chkEnableIPv6"
        Me.chkEnableIPv6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnableIPv6.Size = New System.Drawing.Size(169, 17)
        Me.chkEnableIPv6.TabIndex = 11
        Me.chkEnableIPv6.Text = "Allow IPv6 client connectivity"
        '
        'optBindSelected
        '
        Me.optBindSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBindSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBindSelected.Location = New System.Drawing.Point(16, 48)
        Me.optBindSelected.Name = "optBindSelected"
        Me.optBindSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBindSelected.Size = New System.Drawing.Size(265, 17)
        Me.optBindSelected.TabIndex = 1
        Me.optBindSelected.TabStop = True
        Me.optBindSelected.Text = "Only bind to these selected IP addresses"
        '
        'optBindAll
        '
        Me.optBindAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.optBindAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optBindAll.Location = New System.Drawing.Point(16, 24)
        Me.optBindAll.Name = "optBindAll"
        Me.optBindAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optBindAll.Size = New System.Drawing.Size(289, 17)
        Me.optBindAll.TabIndex = 0
        Me.optBindAll.TabStop = True
        Me.optBindAll.Text = "Always bind the service to all available IP addresses"
        '
        'lstHTTPMailIP
        '
        Me.lstHTTPMailIP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstHTTPMailIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstHTTPMailIP.Location = New System.Drawing.Point(48, 72)
        Me.lstHTTPMailIP.Name = "lstHTTPMailIP"
        Me.lstHTTPMailIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstHTTPMailIP.Size = New System.Drawing.Size(233, 109)
        Me.lstHTTPMailIP.TabIndex = 2
        '
        'lblHTTPMailService
        '
        Me.lblHTTPMailService.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHTTPMailService.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHTTPMailService.Location = New System.Drawing.Point(8, 8)
        Me.lblHTTPMailService.Name = "lblHTTPMailService"
        Me.lblHTTPMailService.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHTTPMailService.Size = New System.Drawing.Size(329, 41)
        Me.lblHTTPMailService.TabIndex = 10
        Me.lblHTTPMailService.Text = "The Synchronization service provides extensions that allow clients to access and " & _
            "synchronize messaging data over an array of protocols."
        '
        'ListeningPortContainer
        '
        Me.ListeningPortContainer.Controls.Add(Me.AlternatePortRequiresSSLCheckbox)
        Me.ListeningPortContainer.Controls.Add(Me.AlternatePortField)
        Me.ListeningPortContainer.Controls.Add(Me.AlternatePortCheckbox)
        Me.ListeningPortContainer.Controls.Add(Me.PrimaryPortRequiresSSLCheckbox)
        Me.ListeningPortContainer.Controls.Add(Me.txtHTTPMailPort)
        Me.ListeningPortContainer.Controls.Add(Me.Label16)
        Me.ListeningPortContainer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ListeningPortContainer.Location = New System.Drawing.Point(8, 112)
        Me.ListeningPortContainer.Name = "ListeningPortContainer"
        Me.ListeningPortContainer.Size = New System.Drawing.Size(329, 72)
        Me.ListeningPortContainer.TabIndex = 11
        Me.ListeningPortContainer.TabStop = False
        Me.ListeningPortContainer.Text = "Listening Port"
        '
        'AlternatePortRequiresSSLCheckbox
        '
        Me.AlternatePortRequiresSSLCheckbox.AutoSize = True
        Me.AlternatePortRequiresSSLCheckbox.Location = New System.Drawing.Point(227, 40)
        Me.AlternatePortRequiresSSLCheckbox.Name = "AlternatePortRequiresSSLCheckbox"
        Me.AlternatePortRequiresSSLCheckbox.Size = New System.Drawing.Size(91, 17)
        Me.AlternatePortRequiresSSLCheckbox.TabIndex = 13
        Me.AlternatePortRequiresSSLCheckbox.Text = "Requires SSL"
        Me.AlternatePortRequiresSSLCheckbox.UseVisualStyleBackColor = True
        '
        'AlternatePortField
        '
        Me.AlternatePortField.ErrorProvider = Nothing
        Me.AlternatePortField.Location = New System.Drawing.Point(172, 39)
        Me.AlternatePortField.MaximumValue = Nothing
        Me.AlternatePortField.MinimumValue = Nothing
        Me.AlternatePortField.Name = "AlternatePortField"
        Me.AlternatePortField.RestrictionFunction = Nothing
        Me.AlternatePortField.Size = New System.Drawing.Size(49, 20)
        Me.AlternatePortField.TabIndex = 12
        Me.AlternatePortField.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'AlternatePortCheckbox
        '
        Me.AlternatePortCheckbox.AutoSize = True
        Me.AlternatePortCheckbox.Location = New System.Drawing.Point(12, 40)
        Me.AlternatePortCheckbox.Name = "AlternatePortCheckbox"
        Me.AlternatePortCheckbox.Size = New System.Drawing.Size(156, 17)
        Me.AlternatePortCheckbox.TabIndex = 11
        Me.AlternatePortCheckbox.Text = "Also listen on alternate port:"
        Me.AlternatePortCheckbox.UseVisualStyleBackColor = True
        '
        'PrimaryPortRequiresSSLCheckbox
        '
        Me.PrimaryPortRequiresSSLCheckbox.AutoSize = True
        Me.PrimaryPortRequiresSSLCheckbox.Location = New System.Drawing.Point(227, 15)
        Me.PrimaryPortRequiresSSLCheckbox.Name = "PrimaryPortRequiresSSLCheckbox"
        Me.PrimaryPortRequiresSSLCheckbox.Size = New System.Drawing.Size(91, 17)
        Me.PrimaryPortRequiresSSLCheckbox.TabIndex = 10
        Me.PrimaryPortRequiresSSLCheckbox.Text = "Requires SSL"
        Me.PrimaryPortRequiresSSLCheckbox.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkDigest)
        Me.GroupBox1.Controls.Add(Me.chkBasic)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 190)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(329, 68)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Authentication"
        '
        'chkDigest
        '
        Me.chkDigest.AutoSize = True
        Me.chkDigest.Location = New System.Drawing.Point(16, 44)
        Me.chkDigest.Name = "chkDigest"
        Me.chkDigest.Size = New System.Drawing.Size(162, 17)
        Me.chkDigest.TabIndex = 1
        Me.chkDigest.Text = "Enable Digest authentication"
        Me.chkDigest.UseVisualStyleBackColor = True
        '
        'chkBasic
        '
        Me.chkBasic.AutoSize = True
        Me.chkBasic.Location = New System.Drawing.Point(16, 21)
        Me.chkBasic.Name = "chkBasic"
        Me.chkBasic.Size = New System.Drawing.Size(158, 17)
        Me.chkBasic.TabIndex = 0
        Me.chkBasic.Text = "Enable Basic authentication"
        Me.chkBasic.UseVisualStyleBackColor = True
        '
        'ppgHTTPMailOptions
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ListeningPortContainer)
        Me.Controls.Add(Me.frIPSettings)
        Me.Controls.Add(Me.frBindings)
        Me.Controls.Add(Me.lblHTTPMailService)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgHTTPMailOptions"
        Me.Size = New System.Drawing.Size(348, 479)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frIPSettings.ResumeLayout(False)
        Me.frIPSettings.PerformLayout()
        Me.frBindings.ResumeLayout(False)
        Me.ListeningPortContainer.ResumeLayout(False)
        Me.ListeningPortContainer.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListeningPortContainer As System.Windows.Forms.GroupBox
    Friend WithEvents AlternatePortField As RestrictedInputTextBox
    Friend WithEvents AlternatePortCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents PrimaryPortRequiresSSLCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents AlternatePortRequiresSSLCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDigest As System.Windows.Forms.CheckBox
    Friend WithEvents chkBasic As System.Windows.Forms.CheckBox

End Class
