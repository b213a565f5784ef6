<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgOutbound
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
    Friend WithEvents chkTLSFallback As System.Windows.Forms.CheckBox
    Friend WithEvents chkTLS As System.Windows.Forms.CheckBox
    Friend WithEvents frTLS As System.Windows.Forms.GroupBox
    Friend WithEvents cboIP As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkLimitOutboundMessageSize As System.Windows.Forms.CheckBox
    Friend WithEvents txtOutboundMessageSize As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSMTPTimeout As System.Windows.Forms.TextBox
    Friend WithEvents txtQueueTime As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents txtSMTPMaxSendThreads As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Frame4 As System.Windows.Forms.GroupBox
    Friend WithEvents frOutboundThresholds As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents smtpOutboundRecipientLimitThreshold As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents smtpOutboundMessageLimitThresholdEnabled As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frTLS = New System.Windows.Forms.GroupBox()
        Me.chkTLS = New System.Windows.Forms.CheckBox()
        Me.chkTLSFallback = New System.Windows.Forms.CheckBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.cboIP = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.chkLimitOutboundMessageSize = New System.Windows.Forms.CheckBox()
        Me.txtOutboundMessageSize = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.txtSMTPTimeout = New System.Windows.Forms.TextBox()
        Me.txtQueueTime = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.txtSMTPMaxSendThreads = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.frOutboundThresholds = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.smtpOutboundRecipientLimitThreshold = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.smtpOutboundMessageLimitThresholdEnabled = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frTLS.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.frOutboundThresholds.SuspendLayout()
        Me.SuspendLayout()
        '
        'frTLS
        '
        Me.frTLS.Controls.Add(Me.chkTLS)
        Me.frTLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frTLS.Location = New System.Drawing.Point(8, 296)
        Me.frTLS.Name = "frTLS"
        Me.frTLS.Padding = New System.Windows.Forms.Padding(0)
        Me.frTLS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frTLS.Size = New System.Drawing.Size(337, 52)
        Me.frTLS.TabIndex = 20
        Me.frTLS.TabStop = False
        Me.frTLS.Text = "Outbound TLS"
        Me.frTLS.Visible = False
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
        Me.chkTLS.Text = "Send using TLS if remote server supports it"
        '
        'chkTLSFallback
        '
        Me.chkTLSFallback.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTLSFallback.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTLSFallback.Location = New System.Drawing.Point(16, 412)
        Me.chkTLSFallback.Name = "chkTLSFallback"
        Me.chkTLSFallback.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTLSFallback.Size = New System.Drawing.Size(289, 37)
        Me.chkTLSFallback.TabIndex = 8
        Me.chkTLSFallback.Text = "Certificate must be valid and match recipient domain (caution, this causes strict matching)"
        Me.chkTLSFallback.Visible = False
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.cboIP)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 192)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(337, 97)
        Me.Frame1.TabIndex = 17
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Outbound IP Binding"
        '
        'cboIP
        '
        Me.cboIP.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIP.Location = New System.Drawing.Point(96, 64)
        Me.cboIP.Name = "cboIP"
        Me.cboIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboIP.Size = New System.Drawing.Size(201, 21)
        Me.cboIP.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(313, 33)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "You can bind the outbound SMTP service to a particular IP address configured on your server."
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(57, 17)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Address:"
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.chkLimitOutboundMessageSize)
        Me.Frame2.Controls.Add(Me.txtOutboundMessageSize)
        Me.Frame2.Controls.Add(Me.lblSize)
        Me.Frame2.Controls.Add(Me.Label5)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 128)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(336, 57)
        Me.Frame2.TabIndex = 14
        Me.Frame2.TabStop = False
        '
        'chkLimitOutboundMessageSize
        '
        Me.chkLimitOutboundMessageSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLimitOutboundMessageSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLimitOutboundMessageSize.Location = New System.Drawing.Point(8, 0)
        Me.chkLimitOutboundMessageSize.Name = "chkLimitOutboundMessageSize"
        Me.chkLimitOutboundMessageSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLimitOutboundMessageSize.Size = New System.Drawing.Size(161, 17)
        Me.chkLimitOutboundMessageSize.TabIndex = 4
        Me.chkLimitOutboundMessageSize.Text = "Limit outbound message size"
        '
        'txtOutboundMessageSize
        '
        Me.txtOutboundMessageSize.AcceptsReturn = True
        Me.txtOutboundMessageSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutboundMessageSize.ErrorProvider = Nothing
        Me.txtOutboundMessageSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutboundMessageSize.Location = New System.Drawing.Point(80, 24)
        Me.txtOutboundMessageSize.MaximumValue = Nothing
        Me.txtOutboundMessageSize.MaxLength = 10
        Me.txtOutboundMessageSize.MinimumValue = Nothing
        Me.txtOutboundMessageSize.Name = "txtOutboundMessageSize"
        Me.txtOutboundMessageSize.RestrictionFunction = Nothing
        Me.txtOutboundMessageSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutboundMessageSize.Size = New System.Drawing.Size(73, 20)
        Me.txtOutboundMessageSize.TabIndex = 5
        Me.txtOutboundMessageSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSize
        '
        Me.lblSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSize.Location = New System.Drawing.Point(160, 27)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSize.Size = New System.Drawing.Size(161, 17)
        Me.lblSize.TabIndex = 16
        Me.lblSize.Text = "kilobytes"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(24, 27)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(57, 17)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Maximum:"
        '
        'Frame4
        '
        Me.Frame4.Controls.Add(Me.txtSMTPTimeout)
        Me.Frame4.Controls.Add(Me.txtQueueTime)
        Me.Frame4.Controls.Add(Me.txtSMTPMaxSendThreads)
        Me.Frame4.Controls.Add(Me.Label11)
        Me.Frame4.Controls.Add(Me.Label12)
        Me.Frame4.Controls.Add(Me.Label14)
        Me.Frame4.Controls.Add(Me.Label15)
        Me.Frame4.Controls.Add(Me.Label16)
        Me.Frame4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.Location = New System.Drawing.Point(8, 16)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(337, 105)
        Me.Frame4.TabIndex = 0
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Advanced"
        '
        'txtSMTPTimeout
        '
        Me.txtSMTPTimeout.AcceptsReturn = True
        Me.txtSMTPTimeout.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSMTPTimeout.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMTPTimeout.Location = New System.Drawing.Point(216, 48)
        Me.txtSMTPTimeout.MaxLength = 0
        Me.txtSMTPTimeout.Name = "txtSMTPTimeout"
        Me.txtSMTPTimeout.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSMTPTimeout.Size = New System.Drawing.Size(41, 20)
        Me.txtSMTPTimeout.TabIndex = 2
        Me.txtSMTPTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtQueueTime
        '
        Me.txtQueueTime.AcceptsReturn = True
        Me.txtQueueTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQueueTime.ErrorProvider = Nothing
        Me.txtQueueTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQueueTime.Location = New System.Drawing.Point(216, 72)
        Me.txtQueueTime.MaximumValue = Nothing
        Me.txtQueueTime.MaxLength = 0
        Me.txtQueueTime.MinimumValue = Nothing
        Me.txtQueueTime.Name = "txtQueueTime"
        Me.txtQueueTime.RestrictionFunction = Nothing
        Me.txtQueueTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQueueTime.Size = New System.Drawing.Size(41, 20)
        Me.txtQueueTime.TabIndex = 3
        Me.txtQueueTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSMTPMaxSendThreads
        '
        Me.txtSMTPMaxSendThreads.AcceptsReturn = True
        Me.txtSMTPMaxSendThreads.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSMTPMaxSendThreads.ErrorProvider = Nothing
        Me.txtSMTPMaxSendThreads.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMTPMaxSendThreads.Location = New System.Drawing.Point(216, 24)
        Me.txtSMTPMaxSendThreads.MaximumValue = Nothing
        Me.txtSMTPMaxSendThreads.MaxLength = 5
        Me.txtSMTPMaxSendThreads.MinimumValue = Nothing
        Me.txtSMTPMaxSendThreads.Name = "txtSMTPMaxSendThreads"
        Me.txtSMTPMaxSendThreads.RestrictionFunction = Nothing
        Me.txtSMTPMaxSendThreads.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSMTPMaxSendThreads.Size = New System.Drawing.Size(41, 20)
        Me.txtSMTPMaxSendThreads.TabIndex = 1
        Me.txtSMTPMaxSendThreads.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(8, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(153, 17)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Timeout for remote mailservers:"
        '
        'Label12
        '
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(153, 17)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Outbound queue poll interval:"
        '
        'Label14
        '
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(264, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(49, 17)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "seconds"
        '
        'Label15
        '
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(264, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(49, 17)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "seconds"
        '
        'Label16
        '
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(185, 17)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "Maximum number of send threads:"
        '
        'frOutboundThresholds
        '
        Me.frOutboundThresholds.Controls.Add(Me.Label3)
        Me.frOutboundThresholds.Controls.Add(Me.smtpOutboundRecipientLimitThreshold)
        Me.frOutboundThresholds.Controls.Add(Me.smtpOutboundMessageLimitThresholdEnabled)
        Me.frOutboundThresholds.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frOutboundThresholds.Location = New System.Drawing.Point(8, 354)
        Me.frOutboundThresholds.Name = "frOutboundThresholds"
        Me.frOutboundThresholds.Padding = New System.Windows.Forms.Padding(0)
        Me.frOutboundThresholds.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frOutboundThresholds.Size = New System.Drawing.Size(337, 52)
        Me.frOutboundThresholds.TabIndex = 25
        Me.frOutboundThresholds.TabStop = False
        Me.frOutboundThresholds.Text = "Outbound Abuse Monitoring"
        Me.frOutboundThresholds.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(245, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "per hour"
        '
        'smtpOutboundRecipientLimitThreshold
        '
        Me.smtpOutboundRecipientLimitThreshold.ErrorProvider = Nothing
        Me.smtpOutboundRecipientLimitThreshold.Location = New System.Drawing.Point(188, 20)
        Me.smtpOutboundRecipientLimitThreshold.MaximumValue = Nothing
        Me.smtpOutboundRecipientLimitThreshold.MinimumValue = Nothing
        Me.smtpOutboundRecipientLimitThreshold.Name = "smtpOutboundRecipientLimitThreshold"
        Me.smtpOutboundRecipientLimitThreshold.RestrictionFunction = Nothing
        Me.smtpOutboundRecipientLimitThreshold.Size = New System.Drawing.Size(51, 20)
        Me.smtpOutboundRecipientLimitThreshold.TabIndex = 26
        '
        'smtpOutboundMessageLimitThresholdEnabled
        '
        Me.smtpOutboundMessageLimitThresholdEnabled.AutoSize = True
        Me.smtpOutboundMessageLimitThresholdEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.smtpOutboundMessageLimitThresholdEnabled.Location = New System.Drawing.Point(11, 20)
        Me.smtpOutboundMessageLimitThresholdEnabled.Name = "smtpOutboundMessageLimitThresholdEnabled"
        Me.smtpOutboundMessageLimitThresholdEnabled.Size = New System.Drawing.Size(171, 17)
        Me.smtpOutboundMessageLimitThresholdEnabled.TabIndex = 25
        Me.smtpOutboundMessageLimitThresholdEnabled.Text = "Log if failed recipients exceeds"
        '
        'ppgOutbound
        '
        Me.Controls.Add(Me.frOutboundThresholds)
        Me.Controls.Add(Me.chkTLSFallback)
        Me.Controls.Add(Me.frTLS)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame4)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgOutbound"
        Me.Size = New System.Drawing.Size(354, 457)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frTLS.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.frOutboundThresholds.ResumeLayout(False)
        Me.frOutboundThresholds.PerformLayout()
        Me.ResumeLayout(False)
    End Sub
End Class
