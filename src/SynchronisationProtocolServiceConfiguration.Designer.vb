<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SynchronisationProtocolServiceConfiguration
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SynchronisationProtocolServiceConfiguration))
        Me.ServiceConfigurationGroupBox = New System.Windows.Forms.GroupBox()
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.Explanation = New System.Windows.Forms.Label()
        Me.PublishInIisCheckbox = New System.Windows.Forms.CheckBox()
        Me.ServiceConfigurationGroupBox.SuspendLayout()
        Me.RootLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'ServiceConfigurationGroupBox
        '
        Me.ServiceConfigurationGroupBox.Controls.Add(Me.RootLayout)
        Me.ServiceConfigurationGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ServiceConfigurationGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.ServiceConfigurationGroupBox.Name = "ServiceConfigurationGroupBox"
        Me.ServiceConfigurationGroupBox.Size = New System.Drawing.Size(400, 118)
        Me.ServiceConfigurationGroupBox.TabIndex = 0
        Me.ServiceConfigurationGroupBox.TabStop = False
        Me.ServiceConfigurationGroupBox.Text = "Service Configuration"
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 1
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Controls.Add(Me.Explanation, 0, 0)
        Me.RootLayout.Controls.Add(Me.PublishInIisCheckbox, 0, 1)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(3, 16)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 3
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Size = New System.Drawing.Size(394, 99)
        Me.RootLayout.TabIndex = 3
        '
        'Explanation
        '
        Me.Explanation.AutoSize = True
        Me.Explanation.Location = New System.Drawing.Point(3, 0)
        Me.Explanation.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.Explanation.Name = "Explanation"
        Me.Explanation.Size = New System.Drawing.Size(388, 65)
        Me.Explanation.TabIndex = 0
        Me.Explanation.Text = resources.GetString("Explanation.Text")
        '
        'PublishInIisCheckbox
        '
        Me.PublishInIisCheckbox.AutoSize = True
        Me.PublishInIisCheckbox.Location = New System.Drawing.Point(3, 78)
        Me.PublishInIisCheckbox.Name = "PublishInIisCheckbox"
        Me.PublishInIisCheckbox.Size = New System.Drawing.Size(87, 17)
        Me.PublishInIisCheckbox.TabIndex = 1
        Me.PublishInIisCheckbox.Text = "Publish in IIS"
        Me.PublishInIisCheckbox.UseVisualStyleBackColor = True
        '
        'SynchronisationProtocolServiceConfiguration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ServiceConfigurationGroupBox)
        Me.Name = "SynchronisationProtocolServiceConfiguration"
        Me.Size = New System.Drawing.Size(400, 118)
        Me.ServiceConfigurationGroupBox.ResumeLayout(False)
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ServiceConfigurationGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents Explanation As System.Windows.Forms.Label
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PublishInIisCheckbox As System.Windows.Forms.CheckBox

End Class
