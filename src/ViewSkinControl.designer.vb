<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewSkinControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ViewSkinControl))
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel
        Me.Preview = New System.Windows.Forms.PictureBox
        Me.DisplayName = New System.Windows.Forms.Label
        Me.Description = New System.Windows.Forms.Label
        Me.BaseLabel = New System.Windows.Forms.Label
        Me.Base = New System.Windows.Forms.Label
        Me.RootLayout.SuspendLayout()
        CType(Me.Preview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 2
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Controls.Add(Me.Preview, 0, 0)
        Me.RootLayout.Controls.Add(Me.DisplayName, 0, 1)
        Me.RootLayout.Controls.Add(Me.Description, 0, 2)
        Me.RootLayout.Controls.Add(Me.BaseLabel, 0, 3)
        Me.RootLayout.Controls.Add(Me.Base, 1, 3)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(0, 0)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 4
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.Size = New System.Drawing.Size(806, 672)
        Me.RootLayout.TabIndex = 0
        '
        'Preview
        '
        Me.RootLayout.SetColumnSpan(Me.Preview, 2)
        Me.Preview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Preview.InitialImage = CType(resources.GetObject("Preview.InitialImage"), System.Drawing.Image)
        Me.Preview.Location = New System.Drawing.Point(3, 3)
        Me.Preview.Name = "Preview"
        Me.Preview.Size = New System.Drawing.Size(800, 600)
        Me.Preview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Preview.TabIndex = 0
        Me.Preview.TabStop = False
        '
        'DisplayName
        '
        Me.DisplayName.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.DisplayName, 2)
        Me.DisplayName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayName.Location = New System.Drawing.Point(3, 611)
        Me.DisplayName.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.DisplayName.Name = "DisplayName"
        Me.DisplayName.Size = New System.Drawing.Size(158, 20)
        Me.DisplayName.TabIndex = 1
        Me.DisplayName.Text = "Skin Display Name"
        '
        'Description
        '
        Me.Description.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.Description, 2)
        Me.Description.Location = New System.Drawing.Point(3, 636)
        Me.Description.Margin = New System.Windows.Forms.Padding(3, 0, 3, 5)
        Me.Description.Name = "Description"
        Me.Description.Size = New System.Drawing.Size(84, 13)
        Me.Description.TabIndex = 2
        Me.Description.Text = "Skin Description"
        '
        'BaseLabel
        '
        Me.BaseLabel.AutoSize = True
        Me.BaseLabel.Location = New System.Drawing.Point(3, 654)
        Me.BaseLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 5)
        Me.BaseLabel.Name = "BaseLabel"
        Me.BaseLabel.Size = New System.Drawing.Size(82, 13)
        Me.BaseLabel.TabIndex = 3
        Me.BaseLabel.Text = "Applies to base:"
        '
        'Base
        '
        Me.Base.AutoSize = True
        Me.Base.Location = New System.Drawing.Point(91, 654)
        Me.Base.Name = "Base"
        Me.Base.Size = New System.Drawing.Size(31, 13)
        Me.Base.TabIndex = 4
        Me.Base.Text = "Base"
        '
        'ViewSkinControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RootLayout)
        Me.Name = "ViewSkinControl"
        Me.Size = New System.Drawing.Size(806, 672)
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        CType(Me.Preview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Preview As System.Windows.Forms.PictureBox
    Friend WithEvents DisplayName As System.Windows.Forms.Label
    Friend WithEvents Description As System.Windows.Forms.Label
    Friend WithEvents BaseLabel As System.Windows.Forms.Label
    Friend WithEvents Base As System.Windows.Forms.Label

End Class
