<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgWebAdminFeatures
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkDistributionsEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents chkDKIMManagementEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents chkCampaignSubscriptionEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents chkCampaignManagementEnabled As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkDistributionsEnabled = New System.Windows.Forms.CheckBox
        Me.chkDKIMManagementEnabled = New System.Windows.Forms.CheckBox
        Me.chkCampaignSubscriptionEnabled = New System.Windows.Forms.CheckBox
        Me.chkCampaignManagementEnabled = New System.Windows.Forms.CheckBox
        Me.chkSMSEnabled = New System.Windows.Forms.CheckBox
        Me.SysAdminEnabledCheckBox = New System.Windows.Forms.CheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkDistributionsEnabled
        '
        Me.chkDistributionsEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDistributionsEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDistributionsEnabled.Location = New System.Drawing.Point(8, 128)
        Me.chkDistributionsEnabled.Name = "chkDistributionsEnabled"
        Me.chkDistributionsEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDistributionsEnabled.Size = New System.Drawing.Size(289, 25)
        Me.chkDistributionsEnabled.TabIndex = 3
        Me.chkDistributionsEnabled.Text = "Enable List Tracking"
        Me.chkDistributionsEnabled.Visible = False
        '
        'chkDKIMManagementEnabled
        '
        Me.chkDKIMManagementEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDKIMManagementEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDKIMManagementEnabled.Location = New System.Drawing.Point(8, 88)
        Me.chkDKIMManagementEnabled.Name = "chkDKIMManagementEnabled"
        Me.chkDKIMManagementEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDKIMManagementEnabled.Size = New System.Drawing.Size(289, 25)
        Me.chkDKIMManagementEnabled.TabIndex = 2
        Me.chkDKIMManagementEnabled.Text = "Enable DKIM management"
        Me.chkDKIMManagementEnabled.Visible = False
        '
        'chkCampaignSubscriptionEnabled
        '
        Me.chkCampaignSubscriptionEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCampaignSubscriptionEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCampaignSubscriptionEnabled.Location = New System.Drawing.Point(8, 48)
        Me.chkCampaignSubscriptionEnabled.Name = "chkCampaignSubscriptionEnabled"
        Me.chkCampaignSubscriptionEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCampaignSubscriptionEnabled.Size = New System.Drawing.Size(309, 25)
        Me.chkCampaignSubscriptionEnabled.TabIndex = 1
        Me.chkCampaignSubscriptionEnabled.Text = "Allow Postoffice administrators to subscribe to campaigns"
        Me.chkCampaignSubscriptionEnabled.Visible = False
        '
        'chkCampaignManagementEnabled
        '
        Me.chkCampaignManagementEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCampaignManagementEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCampaignManagementEnabled.Location = New System.Drawing.Point(8, 8)
        Me.chkCampaignManagementEnabled.Name = "chkCampaignManagementEnabled"
        Me.chkCampaignManagementEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCampaignManagementEnabled.Size = New System.Drawing.Size(289, 25)
        Me.chkCampaignManagementEnabled.TabIndex = 0
        Me.chkCampaignManagementEnabled.Text = "Enable campaign management"
        Me.chkCampaignManagementEnabled.Visible = False
        '
        'chkSMSEnabled
        '
        Me.chkSMSEnabled.AutoSize = True
        Me.chkSMSEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSMSEnabled.Location = New System.Drawing.Point(8, 169)
        Me.chkSMSEnabled.Name = "chkSMSEnabled"
        Me.chkSMSEnabled.Size = New System.Drawing.Size(159, 17)
        Me.chkSMSEnabled.TabIndex = 4
        Me.chkSMSEnabled.Text = "Enable SMS address editing"
        '
        'SysAdminEnabledCheckBox
        '
        Me.SysAdminEnabledCheckBox.AutoSize = True
        Me.SysAdminEnabledCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SysAdminEnabledCheckBox.Location = New System.Drawing.Point(8, 205)
        Me.SysAdminEnabledCheckBox.Name = "SysAdminEnabledCheckBox"
        Me.SysAdminEnabledCheckBox.Size = New System.Drawing.Size(205, 17)
        Me.SysAdminEnabledCheckBox.TabIndex = 5
        Me.SysAdminEnabledCheckBox.Text = "Enable System Administration features"
        Me.SysAdminEnabledCheckBox.UseVisualStyleBackColor = True
        '
        'ppgWebAdminFeatures
        '
        Me.Controls.Add(Me.SysAdminEnabledCheckBox)
        Me.Controls.Add(Me.chkSMSEnabled)
        Me.Controls.Add(Me.chkDistributionsEnabled)
        Me.Controls.Add(Me.chkDKIMManagementEnabled)
        Me.Controls.Add(Me.chkCampaignSubscriptionEnabled)
        Me.Controls.Add(Me.chkCampaignManagementEnabled)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgWebAdminFeatures"
        Me.Size = New System.Drawing.Size(320, 304)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkSMSEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents SysAdminEnabledCheckBox As System.Windows.Forms.CheckBox
End Class
