<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewItem
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.ButtonsLayout = New System.Windows.Forms.FlowLayoutPanel()
        Me.CancelWindowButton = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.SplashImageControl = New System.Windows.Forms.PictureBox()
        Me.NewItemControlHost = New System.Windows.Forms.Panel()
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonsLayout.SuspendLayout()
        CType(Me.SplashImageControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RootLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonsLayout
        '
        Me.ButtonsLayout.AutoSize = True
        Me.ButtonsLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonsLayout.Controls.Add(Me.CancelWindowButton)
        Me.ButtonsLayout.Controls.Add(Me.OKButton)
        Me.ButtonsLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonsLayout.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.ButtonsLayout.Location = New System.Drawing.Point(110, 255)
        Me.ButtonsLayout.Margin = New System.Windows.Forms.Padding(10)
        Me.ButtonsLayout.Name = "ButtonsLayout"
        Me.ButtonsLayout.Size = New System.Drawing.Size(300, 29)
        Me.ButtonsLayout.TabIndex = 7
        '
        'CancelWindowButton
        '
        Me.CancelWindowButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelWindowButton.Location = New System.Drawing.Point(222, 3)
        Me.CancelWindowButton.Name = "CancelWindowButton"
        Me.CancelWindowButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelWindowButton.TabIndex = 8
        Me.CancelWindowButton.Text = "&Cancel"
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(141, 3)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 7
        Me.OKButton.Text = "&OK"
        '
        'SplashImageControl
        '
        Me.SplashImageControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplashImageControl.Location = New System.Drawing.Point(0, 0)
        Me.SplashImageControl.Margin = New System.Windows.Forms.Padding(0)
        Me.SplashImageControl.Name = "SplashImageControl"
        Me.RootLayout.SetRowSpan(Me.SplashImageControl, 2)
        Me.SplashImageControl.Size = New System.Drawing.Size(100, 294)
        Me.SplashImageControl.TabIndex = 10
        Me.SplashImageControl.TabStop = False
        Me.SplashImageControl.Visible = False
        '
        'NewItemControlHost
        '
        Me.NewItemControlHost.AutoSize = True
        Me.NewItemControlHost.Location = New System.Drawing.Point(110, 10)
        Me.NewItemControlHost.Margin = New System.Windows.Forms.Padding(10)
        Me.NewItemControlHost.MinimumSize = New System.Drawing.Size(300, 225)
        Me.NewItemControlHost.Name = "NewItemControlHost"
        Me.NewItemControlHost.Size = New System.Drawing.Size(300, 225)
        Me.NewItemControlHost.TabIndex = 11
        '
        'RootLayout
        '
        Me.RootLayout.AutoSize = True
        Me.RootLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RootLayout.ColumnCount = 2
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.RootLayout.Controls.Add(Me.NewItemControlHost, 1, 0)
        Me.RootLayout.Controls.Add(Me.SplashImageControl, 0, 0)
        Me.RootLayout.Controls.Add(Me.ButtonsLayout, 1, 1)
        Me.RootLayout.Location = New System.Drawing.Point(0, 0)
        Me.RootLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 2
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RootLayout.Size = New System.Drawing.Size(420, 294)
        Me.RootLayout.TabIndex = 12
        '
        'NewItem
        '
        Me.AcceptButton = Me.OKButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.CancelButton = Me.CancelWindowButton
        Me.ClientSize = New System.Drawing.Size(420, 294)
        Me.ControlBox = False
        Me.Controls.Add(Me.RootLayout)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NewItem"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Create New Item"
        Me.ButtonsLayout.ResumeLayout(False)
        CType(Me.SplashImageControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonsLayout As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents CancelWindowButton As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents SplashImageControl As System.Windows.Forms.PictureBox
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents NewItemControlHost As System.Windows.Forms.Panel
End Class
