<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActiveSyncManagementAndConfigurationControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ActiveSyncManagementAndConfigurationControl))
        Me.ManagementAndConfigurationGroupBox = New System.Windows.Forms.GroupBox()
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.Explanation = New System.Windows.Forms.Label()
        Me.LaunchActiveSyncManagementButton = New System.Windows.Forms.Button()
        Me.LaunchActiveSyncConfigurationWizardButton = New System.Windows.Forms.Button()
        Me.ManagementAndConfigurationGroupBox.SuspendLayout()
        Me.RootLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'ManagementAndConfigurationGroupBox
        '
        Me.ManagementAndConfigurationGroupBox.Controls.Add(Me.RootLayout)
        Me.ManagementAndConfigurationGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ManagementAndConfigurationGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.ManagementAndConfigurationGroupBox.MinimumSize = New System.Drawing.Size(325, 0)
        Me.ManagementAndConfigurationGroupBox.Name = "ManagementAndConfigurationGroupBox"
        Me.ManagementAndConfigurationGroupBox.Size = New System.Drawing.Size(400, 124)
        Me.ManagementAndConfigurationGroupBox.TabIndex = 0
        Me.ManagementAndConfigurationGroupBox.TabStop = False
        Me.ManagementAndConfigurationGroupBox.Text = "Management and Configuration"
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 2
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.RootLayout.Controls.Add(Me.Explanation, 0, 0)
        Me.RootLayout.Controls.Add(Me.LaunchActiveSyncManagementButton, 0, 1)
        Me.RootLayout.Controls.Add(Me.LaunchActiveSyncConfigurationWizardButton, 1, 1)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(3, 16)
        Me.RootLayout.MinimumSize = New System.Drawing.Size(310, 0)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 2
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RootLayout.Size = New System.Drawing.Size(394, 105)
        Me.RootLayout.TabIndex = 0
        '
        'Explanation
        '
        Me.Explanation.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.Explanation, 2)
        Me.Explanation.Location = New System.Drawing.Point(3, 0)
        Me.Explanation.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.Explanation.Name = "Explanation"
        Me.Explanation.Size = New System.Drawing.Size(387, 65)
        Me.Explanation.TabIndex = 0
        Me.Explanation.Text = resources.GetString("Explanation.Text")
        '
        'LaunchActiveSyncManagementButton
        '
        Me.LaunchActiveSyncManagementButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.LaunchActiveSyncManagementButton.Location = New System.Drawing.Point(3, 78)
        Me.LaunchActiveSyncManagementButton.MinimumSize = New System.Drawing.Size(150, 0)
        Me.LaunchActiveSyncManagementButton.Name = "LaunchActiveSyncManagementButton"
        Me.LaunchActiveSyncManagementButton.Size = New System.Drawing.Size(191, 23)
        Me.LaunchActiveSyncManagementButton.TabIndex = 1
        Me.LaunchActiveSyncManagementButton.Text = "ActiveSync Management..."
        Me.LaunchActiveSyncManagementButton.UseVisualStyleBackColor = True
        '
        'LaunchActiveSyncConfigurationWizardButton
        '
        Me.LaunchActiveSyncConfigurationWizardButton.Dock = System.Windows.Forms.DockStyle.Top
        Me.LaunchActiveSyncConfigurationWizardButton.Location = New System.Drawing.Point(200, 78)
        Me.LaunchActiveSyncConfigurationWizardButton.MinimumSize = New System.Drawing.Size(150, 0)
        Me.LaunchActiveSyncConfigurationWizardButton.Name = "LaunchActiveSyncConfigurationWizardButton"
        Me.LaunchActiveSyncConfigurationWizardButton.Size = New System.Drawing.Size(191, 23)
        Me.LaunchActiveSyncConfigurationWizardButton.TabIndex = 2
        Me.LaunchActiveSyncConfigurationWizardButton.Text = "Configuration Wizard..."
        Me.LaunchActiveSyncConfigurationWizardButton.UseVisualStyleBackColor = True
        '
        'ActiveSyncManagementAndConfigurationControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ManagementAndConfigurationGroupBox)
        Me.Name = "ActiveSyncManagementAndConfigurationControl"
        Me.Size = New System.Drawing.Size(400, 124)
        Me.ManagementAndConfigurationGroupBox.ResumeLayout(False)
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ManagementAndConfigurationGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Explanation As System.Windows.Forms.Label
    Friend WithEvents LaunchActiveSyncManagementButton As System.Windows.Forms.Button
    Friend WithEvents LaunchActiveSyncConfigurationWizardButton As System.Windows.Forms.Button

End Class
