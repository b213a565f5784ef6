<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MailboxDefaultsConfiguration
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
        Me.RootContainer = New System.Windows.Forms.GroupBox()
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.ExplanationLabel = New System.Windows.Forms.Label()
        Me.SettingsView = New System.Windows.Forms.DataGridView()
        Me.SettingNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValueColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RootContainer.SuspendLayout()
        Me.RootLayout.SuspendLayout()
        CType(Me.SettingsView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RootContainer
        '
        Me.RootContainer.Controls.Add(Me.RootLayout)
        Me.RootContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootContainer.Location = New System.Drawing.Point(0, 0)
        Me.RootContainer.Name = "RootContainer"
        Me.RootContainer.Size = New System.Drawing.Size(578, 427)
        Me.RootContainer.TabIndex = 0
        Me.RootContainer.TabStop = False
        Me.RootContainer.Text = "Mailbox Defaults"
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 1
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.RootLayout.Controls.Add(Me.ExplanationLabel, 0, 0)
        Me.RootLayout.Controls.Add(Me.SettingsView, 0, 1)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(3, 16)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 2
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Size = New System.Drawing.Size(572, 408)
        Me.RootLayout.TabIndex = 0
        '
        'ExplanationLabel
        '
        Me.ExplanationLabel.AutoSize = True
        Me.ExplanationLabel.Location = New System.Drawing.Point(3, 0)
        Me.ExplanationLabel.Name = "ExplanationLabel"
        Me.ExplanationLabel.Size = New System.Drawing.Size(291, 13)
        Me.ExplanationLabel.TabIndex = 0
        Me.ExplanationLabel.Text = "These settings will be applied to all newly created mailboxes."
        '
        'SettingsView
        '
        Me.SettingsView.AllowUserToAddRows = False
        Me.SettingsView.AllowUserToDeleteRows = False
        Me.SettingsView.BackgroundColor = System.Drawing.Color.White
        Me.SettingsView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SettingsView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SettingNameColumn, Me.ValueColumn})
        Me.SettingsView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SettingsView.Location = New System.Drawing.Point(3, 16)
        Me.SettingsView.Name = "SettingsView"
        Me.SettingsView.RowHeadersVisible = False
        Me.SettingsView.Size = New System.Drawing.Size(566, 389)
        Me.SettingsView.TabIndex = 1
        '
        'SettingNameColumn
        '
        Me.SettingNameColumn.DataPropertyName = "Name"
        Me.SettingNameColumn.HeaderText = "Setting"
        Me.SettingNameColumn.Name = "SettingNameColumn"
        Me.SettingNameColumn.ReadOnly = True
        Me.SettingNameColumn.Width = 200
        '
        'ValueColumn
        '
        Me.ValueColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ValueColumn.DataPropertyName = "Value"
        Me.ValueColumn.HeaderText = "Value"
        Me.ValueColumn.Name = "ValueColumn"
        '
        'MailboxDefaultsConfiguration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RootContainer)
        Me.Name = "MailboxDefaultsConfiguration"
        Me.Size = New System.Drawing.Size(578, 427)
        Me.RootContainer.ResumeLayout(False)
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        CType(Me.SettingsView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RootContainer As System.Windows.Forms.GroupBox
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ExplanationLabel As System.Windows.Forms.Label
    Friend WithEvents SettingsView As System.Windows.Forms.DataGridView
    Friend WithEvents SettingNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ValueColumn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
