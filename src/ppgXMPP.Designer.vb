<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgXMPP
    Inherits GenericPropertyPageControl

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.sysChatAdvertiseOMEMO = New System.Windows.Forms.CheckBox
        Me.sysChatPEPNotifyPresence = New System.Windows.Forms.CheckBox
        Me.sysChatPEPStatus = New System.Windows.Forms.CheckBox
        Me.sysChatPubSubStatus = New System.Windows.Forms.CheckBox
        Me.sysChatBlockingStatus = New System.Windows.Forms.CheckBox
        Me.sysChatMAMStatus = New System.Windows.Forms.CheckBox
        Me.sysChatCSIStatus = New System.Windows.Forms.CheckBox
        Me.sysChatStreamManagement = New System.Windows.Forms.CheckBox
        Me.sysChatTime = New System.Windows.Forms.CheckBox
        Me.sysChatCarbons = New System.Windows.Forms.CheckBox
        Me.chkRequireTLS = New System.Windows.Forms.CheckBox
        Me.chkAdvertiseTLS = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboChatStatus = New System.Windows.Forms.ComboBox
        Me.chkSOCKS5 = New System.Windows.Forms.CheckBox
        Me.chkXMPPBOSH = New System.Windows.Forms.CheckBox
        Me.chkXMPPSocket = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sysChatAdvertiseOMEMO
        '
        Me.sysChatAdvertiseOMEMO.AutoSize = True
        Me.sysChatAdvertiseOMEMO.Location = New System.Drawing.Point(15, 419)
        Me.sysChatAdvertiseOMEMO.Name = "sysChatAdvertiseOMEMO"
        Me.sysChatAdvertiseOMEMO.Size = New System.Drawing.Size(151, 18)
        Me.sysChatAdvertiseOMEMO.TabIndex = 47
        Me.sysChatAdvertiseOMEMO.Text = "sysChatAdvertiseOMEMO"
        Me.sysChatAdvertiseOMEMO.UseVisualStyleBackColor = True
        '
        'sysChatPEPNotifyPresence
        '
        Me.sysChatPEPNotifyPresence.AutoSize = True
        Me.sysChatPEPNotifyPresence.Location = New System.Drawing.Point(15, 396)
        Me.sysChatPEPNotifyPresence.Name = "sysChatPEPNotifyPresence"
        Me.sysChatPEPNotifyPresence.Size = New System.Drawing.Size(158, 18)
        Me.sysChatPEPNotifyPresence.TabIndex = 46
        Me.sysChatPEPNotifyPresence.Text = "sysChatPEPNotifyPresence"
        Me.sysChatPEPNotifyPresence.UseVisualStyleBackColor = True
        '
        'sysChatPEPStatus
        '
        Me.sysChatPEPStatus.AutoSize = True
        Me.sysChatPEPStatus.Location = New System.Drawing.Point(15, 373)
        Me.sysChatPEPStatus.Name = "sysChatPEPStatus"
        Me.sysChatPEPStatus.Size = New System.Drawing.Size(115, 18)
        Me.sysChatPEPStatus.TabIndex = 45
        Me.sysChatPEPStatus.Text = "sysChatPEPStatus"
        Me.sysChatPEPStatus.UseVisualStyleBackColor = True
        '
        'sysChatPubSubStatus
        '
        Me.sysChatPubSubStatus.AutoSize = True
        Me.sysChatPubSubStatus.Location = New System.Drawing.Point(15, 350)
        Me.sysChatPubSubStatus.Name = "sysChatPubSubStatus"
        Me.sysChatPubSubStatus.Size = New System.Drawing.Size(134, 18)
        Me.sysChatPubSubStatus.TabIndex = 44
        Me.sysChatPubSubStatus.Text = "sysChatPubSubStatus"
        Me.sysChatPubSubStatus.UseVisualStyleBackColor = True
        '
        'sysChatBlockingStatus
        '
        Me.sysChatBlockingStatus.AutoSize = True
        Me.sysChatBlockingStatus.Location = New System.Drawing.Point(15, 327)
        Me.sysChatBlockingStatus.Name = "sysChatBlockingStatus"
        Me.sysChatBlockingStatus.Size = New System.Drawing.Size(137, 18)
        Me.sysChatBlockingStatus.TabIndex = 43
        Me.sysChatBlockingStatus.Text = "sysChatBlockingStatus"
        Me.sysChatBlockingStatus.UseVisualStyleBackColor = True
        '
        'sysChatMAMStatus
        '
        Me.sysChatMAMStatus.AutoSize = True
        Me.sysChatMAMStatus.Location = New System.Drawing.Point(15, 304)
        Me.sysChatMAMStatus.Name = "sysChatMAMStatus"
        Me.sysChatMAMStatus.Size = New System.Drawing.Size(121, 18)
        Me.sysChatMAMStatus.TabIndex = 42
        Me.sysChatMAMStatus.Text = "sysChatMAMStatus"
        Me.sysChatMAMStatus.UseVisualStyleBackColor = True
        '
        'sysChatCSIStatus
        '
        Me.sysChatCSIStatus.AutoSize = True
        Me.sysChatCSIStatus.Location = New System.Drawing.Point(15, 281)
        Me.sysChatCSIStatus.Name = "sysChatCSIStatus"
        Me.sysChatCSIStatus.Size = New System.Drawing.Size(113, 18)
        Me.sysChatCSIStatus.TabIndex = 41
        Me.sysChatCSIStatus.Text = "sysChatCSIStatus"
        Me.sysChatCSIStatus.UseVisualStyleBackColor = True
        '
        'sysChatStreamManagement
        '
        Me.sysChatStreamManagement.AutoSize = True
        Me.sysChatStreamManagement.Location = New System.Drawing.Point(15, 258)
        Me.sysChatStreamManagement.Name = "sysChatStreamManagement"
        Me.sysChatStreamManagement.Size = New System.Drawing.Size(161, 18)
        Me.sysChatStreamManagement.TabIndex = 40
        Me.sysChatStreamManagement.Text = "sysChatStreamManagement"
        Me.sysChatStreamManagement.UseVisualStyleBackColor = True
        '
        'sysChatTime
        '
        Me.sysChatTime.AutoSize = True
        Me.sysChatTime.Location = New System.Drawing.Point(15, 235)
        Me.sysChatTime.Name = "sysChatTime"
        Me.sysChatTime.Size = New System.Drawing.Size(88, 18)
        Me.sysChatTime.TabIndex = 39
        Me.sysChatTime.Text = "sysChatTime"
        Me.sysChatTime.UseVisualStyleBackColor = True
        '
        'sysChatCarbons
        '
        Me.sysChatCarbons.AutoSize = True
        Me.sysChatCarbons.Location = New System.Drawing.Point(15, 212)
        Me.sysChatCarbons.Name = "sysChatCarbons"
        Me.sysChatCarbons.Size = New System.Drawing.Size(107, 18)
        Me.sysChatCarbons.TabIndex = 38
        Me.sysChatCarbons.Text = "sysChatCarbons"
        Me.sysChatCarbons.UseVisualStyleBackColor = True
        '
        'chkRequireTLS
        '
        Me.chkRequireTLS.AutoSize = True
        Me.chkRequireTLS.Location = New System.Drawing.Point(15, 189)
        Me.chkRequireTLS.Name = "chkRequireTLS"
        Me.chkRequireTLS.Size = New System.Drawing.Size(126, 18)
        Me.chkRequireTLS.TabIndex = 37
        Me.chkRequireTLS.Text = "Require TLS Support"
        Me.chkRequireTLS.UseVisualStyleBackColor = True
        '
        'chkAdvertiseTLS
        '
        Me.chkAdvertiseTLS.AutoSize = True
        Me.chkAdvertiseTLS.Location = New System.Drawing.Point(15, 166)
        Me.chkAdvertiseTLS.Name = "chkAdvertiseTLS"
        Me.chkAdvertiseTLS.Size = New System.Drawing.Size(136, 18)
        Me.chkAdvertiseTLS.TabIndex = 36
        Me.chkAdvertiseTLS.Text = "Advertise TLS Support"
        Me.chkAdvertiseTLS.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(65, 18)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "Chat Status:"
        '
        'cboChatStatus
        '
        Me.cboChatStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChatStatus.FormattingEnabled = True
        Me.cboChatStatus.Location = New System.Drawing.Point(83, 60)
        Me.cboChatStatus.Name = "cboChatStatus"
        Me.cboChatStatus.Size = New System.Drawing.Size(224, 22)
        Me.cboChatStatus.TabIndex = 34
        '
        'chkSOCKS5
        '
        Me.chkSOCKS5.AutoSize = True
        Me.chkSOCKS5.Location = New System.Drawing.Point(15, 143)
        Me.chkSOCKS5.Name = "chkSOCKS5"
        Me.chkSOCKS5.Size = New System.Drawing.Size(197, 18)
        Me.chkSOCKS5.TabIndex = 33
        Me.chkSOCKS5.Text = "Enable SOCKS5 / bytestream proxy"
        Me.chkSOCKS5.UseVisualStyleBackColor = True
        '
        'chkXMPPBOSH
        '
        Me.chkXMPPBOSH.AutoSize = True
        Me.chkXMPPBOSH.Location = New System.Drawing.Point(15, 120)
        Me.chkXMPPBOSH.Name = "chkXMPPBOSH"
        Me.chkXMPPBOSH.Size = New System.Drawing.Size(182, 18)
        Me.chkXMPPBOSH.TabIndex = 32
        Me.chkXMPPBOSH.Text = "Enable XMPP BOSH connections"
        Me.chkXMPPBOSH.UseVisualStyleBackColor = True
        '
        'chkXMPPSocket
        '
        Me.chkXMPPSocket.AutoSize = True
        Me.chkXMPPSocket.Location = New System.Drawing.Point(15, 97)
        Me.chkXMPPSocket.Name = "chkXMPPSocket"
        Me.chkXMPPSocket.Size = New System.Drawing.Size(185, 18)
        Me.chkXMPPSocket.TabIndex = 31
        Me.chkXMPPSocket.Text = "Enable XMPP socket connections"
        Me.chkXMPPSocket.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(318, 45)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "XMPP/Chat allows users to communicate with each other in real time. Users are abl" & _
            "e to transfer files and participate in real-time messaging."
        '
        'ppgXMPP
        '
        Me.Controls.Add(Me.sysChatAdvertiseOMEMO)
        Me.Controls.Add(Me.sysChatPEPNotifyPresence)
        Me.Controls.Add(Me.sysChatPEPStatus)
        Me.Controls.Add(Me.sysChatPubSubStatus)
        Me.Controls.Add(Me.sysChatBlockingStatus)
        Me.Controls.Add(Me.sysChatMAMStatus)
        Me.Controls.Add(Me.sysChatCSIStatus)
        Me.Controls.Add(Me.sysChatStreamManagement)
        Me.Controls.Add(Me.sysChatTime)
        Me.Controls.Add(Me.sysChatCarbons)
        Me.Controls.Add(Me.chkRequireTLS)
        Me.Controls.Add(Me.chkAdvertiseTLS)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboChatStatus)
        Me.Controls.Add(Me.chkSOCKS5)
        Me.Controls.Add(Me.chkXMPPBOSH)
        Me.Controls.Add(Me.chkXMPPSocket)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgXMPP"
        Me.Size = New System.Drawing.Size(350, 487)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents sysChatAdvertiseOMEMO As System.Windows.Forms.CheckBox
    Friend WithEvents sysChatPEPNotifyPresence As System.Windows.Forms.CheckBox
    Friend WithEvents sysChatPEPStatus As System.Windows.Forms.CheckBox
    Friend WithEvents sysChatPubSubStatus As System.Windows.Forms.CheckBox
    Friend WithEvents sysChatBlockingStatus As System.Windows.Forms.CheckBox
    Friend WithEvents sysChatMAMStatus As System.Windows.Forms.CheckBox
    Friend WithEvents sysChatCSIStatus As System.Windows.Forms.CheckBox
    Friend WithEvents sysChatStreamManagement As System.Windows.Forms.CheckBox
    Friend WithEvents sysChatTime As System.Windows.Forms.CheckBox
    Friend WithEvents sysChatCarbons As System.Windows.Forms.CheckBox
    Friend WithEvents chkRequireTLS As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdvertiseTLS As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboChatStatus As System.Windows.Forms.ComboBox
    Friend WithEvents chkSOCKS5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkXMPPBOSH As System.Windows.Forms.CheckBox
    Friend WithEvents chkXMPPSocket As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
