<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewHeader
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
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.DescriptionLabel = New System.Windows.Forms.Label
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel
        Me.IconControl = New System.Windows.Forms.PictureBox
        Me.RootLayout.SuspendLayout()
        CType(Me.IconControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TitleLabel.Location = New System.Drawing.Point(38, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(40, 18)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "Title"
        '
        'DescriptionLabel
        '
        Me.DescriptionLabel.AutoSize = True
        Me.DescriptionLabel.Location = New System.Drawing.Point(38, 18)
        Me.DescriptionLabel.Name = "DescriptionLabel"
        Me.DescriptionLabel.Size = New System.Drawing.Size(60, 13)
        Me.DescriptionLabel.TabIndex = 1
        Me.DescriptionLabel.Text = "Description"
        '
        'RootLayout
        '
        Me.RootLayout.AutoSize = True
        Me.RootLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RootLayout.ColumnCount = 2
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.RootLayout.Controls.Add(Me.DescriptionLabel, 1, 1)
        Me.RootLayout.Controls.Add(Me.TitleLabel, 1, 0)
        Me.RootLayout.Controls.Add(Me.IconControl, 0, 0)
        Me.RootLayout.Location = New System.Drawing.Point(0, 0)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 2
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.Size = New System.Drawing.Size(101, 32)
        Me.RootLayout.TabIndex = 1
        '
        'IconControl
        '
        Me.IconControl.Location = New System.Drawing.Point(3, 0)
        Me.IconControl.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.IconControl.Name = "IconControl"
        Me.RootLayout.SetRowSpan(Me.IconControl, 2)
        Me.IconControl.Size = New System.Drawing.Size(32, 32)
        Me.IconControl.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.IconControl.TabIndex = 2
        Me.IconControl.TabStop = False
        Me.IconControl.Visible = False
        '
        'ViewHeader
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.RootLayout)
        Me.Name = "ViewHeader"
        Me.Size = New System.Drawing.Size(104, 35)
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        CType(Me.IconControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents IconControl As System.Windows.Forms.PictureBox

End Class
