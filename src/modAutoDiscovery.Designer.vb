<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutodiscoveryServerSettings

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AutodiscoveryServerSettings))
        Me.iPhoneAutomaticConfigurationEnabledCheckBox = New System.Windows.Forms.CheckBox
        Me.iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.AutodiscoverCustomisationControl = New CylaTia.Administration.Console.AutodiscoverCustomisationControl
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'iPhoneAutomaticConfigurationEnabledCheckBox
        '
        Me.iPhoneAutomaticConfigurationEnabledCheckBox.AutoSize = True
        Me.iPhoneAutomaticConfigurationEnabledCheckBox.Location = New System.Drawing.Point(6, 0)
        Me.iPhoneAutomaticConfigurationEnabledCheckBox.Name = "iPhoneAutomaticConfigurationEnabledCheckBox"
        Me.iPhoneAutomaticConfigurationEnabledCheckBox.Size = New System.Drawing.Size(195, 17)
        Me.iPhoneAutomaticConfigurationEnabledCheckBox.TabIndex = 0
        Me.iPhoneAutomaticConfigurationEnabledCheckBox.Text = "Enable iOS publishing for this server"
        Me.iPhoneAutomaticConfigurationEnabledCheckBox.UseVisualStyleBackColor = True
        '
        'iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox
        '
        Me.iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox.AutoSize = True
        Me.iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox.Location = New System.Drawing.Point(10, 67)
        Me.iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox.Name = "iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox"
        Me.iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox.Size = New System.Drawing.Size(230, 17)
        Me.iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox.TabIndex = 1
        Me.iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox.Text = "Automatically detect Autodiscovery settings"
        Me.iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.iPhoneAutomaticConfigurationEnabledCheckBox)
        Me.GroupBox1.Controls.Add(Me.iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(321, 149)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(309, 59)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(309, 44)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Enabling iOS publishing will create links on the webmail and webadmin login pages" & _
            " for iOS devices to automatically configure mail accounts."
        '
        'AutodiscoverCustomisationControl
        '
        Me.AutodiscoverCustomisationControl.Config = Nothing
        Me.AutodiscoverCustomisationControl.Location = New System.Drawing.Point(8, 163)
        Me.AutodiscoverCustomisationControl.Name = "AutodiscoverCustomisationControl"
        Me.AutodiscoverCustomisationControl.Size = New System.Drawing.Size(321, 325)
        Me.AutodiscoverCustomisationControl.TabIndex = 3
        '
        'AutodiscoveryServerSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.AutodiscoverCustomisationControl)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "AutodiscoveryServerSettings"
        Me.Size = New System.Drawing.Size(338, 486)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents iPhoneAutomaticConfigurationEnabledCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents iPhoneAutomaticConfigurationAutoDetectionEnabledCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AutodiscoverCustomisationControl As CylaTia.Administration.Console.AutodiscoverCustomisationControl
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DomainAutoDiscoverCustomisationPage

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.AutodiscoverCustomisationControl = New CylaTia.Administration.Console.AutodiscoverCustomisationControl
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AutodiscoverCustomisationControl
        '
        Me.AutodiscoverCustomisationControl.Config = Nothing
        Me.AutodiscoverCustomisationControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AutodiscoverCustomisationControl.Location = New System.Drawing.Point(0, 0)
        Me.AutodiscoverCustomisationControl.Name = "AutodiscoverCustomisationControl"
        Me.AutodiscoverCustomisationControl.Size = New System.Drawing.Size(358, 410)
        Me.AutodiscoverCustomisationControl.TabIndex = 0
        '
        'DomainAutoDiscoverCustomisationPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.AutodiscoverCustomisationControl)
        Me.Name = "DomainAutoDiscoverCustomisationPage"
        Me.Size = New System.Drawing.Size(358, 410)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AutodiscoverCustomisationControl As CylaTia.Administration.Console.AutodiscoverCustomisationControl
End Class
