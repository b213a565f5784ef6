<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SpamAssassinGeneral
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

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
        Me.RootContainer = New System.Windows.Forms.GroupBox
        Me.ServerDetailsLayout = New System.Windows.Forms.TableLayoutPanel
        Me.HostLabel = New System.Windows.Forms.Label
        Me.PortLabel = New System.Windows.Forms.Label
        Me.UseSSLCheckBox = New System.Windows.Forms.CheckBox
        Me.HostTextBox = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.PortInput = New System.Windows.Forms.NumericUpDown
        Me.TestButton = New System.Windows.Forms.Button
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel
        Me.chkBypass = New System.Windows.Forms.CheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RootContainer.SuspendLayout()
        Me.ServerDetailsLayout.SuspendLayout()
        CType(Me.PortInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RootLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'RootContainer
        '
        Me.RootContainer.Controls.Add(Me.ServerDetailsLayout)
        Me.RootContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootContainer.Location = New System.Drawing.Point(3, 3)
        Me.RootContainer.Name = "RootContainer"
        Me.RootContainer.Size = New System.Drawing.Size(366, 133)
        Me.RootContainer.TabIndex = 0
        Me.RootContainer.TabStop = False
        Me.RootContainer.Text = "SpamAssassin Server Details"
        '
        'ServerDetailsLayout
        '
        Me.ServerDetailsLayout.ColumnCount = 3
        Me.ServerDetailsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.ServerDetailsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ServerDetailsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.ServerDetailsLayout.Controls.Add(Me.HostLabel, 0, 0)
        Me.ServerDetailsLayout.Controls.Add(Me.PortLabel, 0, 1)
        Me.ServerDetailsLayout.Controls.Add(Me.UseSSLCheckBox, 1, 2)
        Me.ServerDetailsLayout.Controls.Add(Me.HostTextBox, 1, 0)
        Me.ServerDetailsLayout.Controls.Add(Me.PortInput, 1, 1)
        Me.ServerDetailsLayout.Controls.Add(Me.TestButton, 1, 3)
        Me.ServerDetailsLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ServerDetailsLayout.Location = New System.Drawing.Point(3, 16)
        Me.ServerDetailsLayout.Name = "ServerDetailsLayout"
        Me.ServerDetailsLayout.RowCount = 4
        Me.ServerDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.ServerDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.ServerDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.ServerDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.ServerDetailsLayout.Size = New System.Drawing.Size(360, 114)
        Me.ServerDetailsLayout.TabIndex = 0
        '
        'HostLabel
        '
        Me.HostLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HostLabel.Location = New System.Drawing.Point(3, 0)
        Me.HostLabel.Name = "HostLabel"
        Me.HostLabel.Size = New System.Drawing.Size(54, 26)
        Me.HostLabel.TabIndex = 0
        Me.HostLabel.Text = "Host:"
        Me.HostLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PortLabel
        '
        Me.PortLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PortLabel.Location = New System.Drawing.Point(3, 26)
        Me.PortLabel.Name = "PortLabel"
        Me.PortLabel.Size = New System.Drawing.Size(54, 26)
        Me.PortLabel.TabIndex = 1
        Me.PortLabel.Text = "Port:"
        Me.PortLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UseSSLCheckBox
        '
        Me.UseSSLCheckBox.AutoSize = True
        Me.UseSSLCheckBox.Location = New System.Drawing.Point(63, 55)
        Me.UseSSLCheckBox.Name = "UseSSLCheckBox"
        Me.UseSSLCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.UseSSLCheckBox.TabIndex = 2
        Me.UseSSLCheckBox.Text = "Use SSL"
        Me.UseSSLCheckBox.UseVisualStyleBackColor = True
        '
        'HostTextBox
        '
        Me.HostTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HostTextBox.ErrorProvider = Nothing
        Me.HostTextBox.Location = New System.Drawing.Point(63, 3)
        Me.HostTextBox.MaximumValue = Nothing
        Me.HostTextBox.MinimumValue = Nothing
        Me.HostTextBox.Name = "HostTextBox"
        Me.HostTextBox.RestrictionFunction = Nothing
        Me.HostTextBox.Size = New System.Drawing.Size(274, 20)
        Me.HostTextBox.TabIndex = 3
        '
        'PortInput
        '
        Me.PortInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PortInput.Location = New System.Drawing.Point(63, 29)
        Me.PortInput.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.PortInput.Name = "PortInput"
        Me.PortInput.Size = New System.Drawing.Size(274, 20)
        Me.PortInput.TabIndex = 4
        '
        'TestButton
        '
        Me.TestButton.Location = New System.Drawing.Point(63, 78)
        Me.TestButton.Name = "TestButton"
        Me.TestButton.Size = New System.Drawing.Size(75, 23)
        Me.TestButton.TabIndex = 5
        Me.TestButton.Text = "Test..."
        Me.TestButton.UseVisualStyleBackColor = True
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 1
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Controls.Add(Me.RootContainer, 0, 0)
        Me.RootLayout.Controls.Add(Me.chkBypass, 0, 1)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(0, 0)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 2
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 139.0!))
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Size = New System.Drawing.Size(372, 382)
        Me.RootLayout.TabIndex = 1
        '
        'chkBypass
        '
        Me.chkBypass.AutoSize = True
        Me.chkBypass.Location = New System.Drawing.Point(3, 142)
        Me.chkBypass.Name = "chkBypass"
        Me.chkBypass.Size = New System.Drawing.Size(292, 17)
        Me.chkBypass.TabIndex = 1
        Me.chkBypass.Text = "Bypass SpamAssassin checks for authenticated senders"
        Me.chkBypass.UseVisualStyleBackColor = True
        '
        'SpamAssassinGeneral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RootLayout)
        Me.Name = "SpamAssassinGeneral"
        Me.Size = New System.Drawing.Size(372, 382)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RootContainer.ResumeLayout(False)
        Me.ServerDetailsLayout.ResumeLayout(False)
        Me.ServerDetailsLayout.PerformLayout()
        CType(Me.PortInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RootContainer As System.Windows.Forms.GroupBox
    Friend WithEvents ServerDetailsLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents HostLabel As System.Windows.Forms.Label
    Friend WithEvents PortLabel As System.Windows.Forms.Label
    Friend WithEvents UseSSLCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents HostTextBox As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents PortInput As System.Windows.Forms.NumericUpDown
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TestButton As System.Windows.Forms.Button
    Friend WithEvents chkBypass As System.Windows.Forms.CheckBox
End Class
