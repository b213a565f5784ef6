<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WebApplicationRequestContentLengthLimitControl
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
        Me.Explanation = New System.Windows.Forms.Label()
        Me.RequestContentLengthLimitLabel = New System.Windows.Forms.Label()
        Me.RequestContentLengthLimitInput = New System.Windows.Forms.NumericUpDown()
        Me.RootContainer.SuspendLayout()
        Me.RootLayout.SuspendLayout()
        CType(Me.RequestContentLengthLimitInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RootContainer
        '
        Me.RootContainer.Controls.Add(Me.RootLayout)
        Me.RootContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootContainer.Location = New System.Drawing.Point(0, 0)
        Me.RootContainer.Name = "RootContainer"
        Me.RootContainer.Size = New System.Drawing.Size(356, 74)
        Me.RootContainer.TabIndex = 0
        Me.RootContainer.TabStop = False
        Me.RootContainer.Text = "File Upload Size Limit"
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 2
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Controls.Add(Me.Explanation, 0, 0)
        Me.RootLayout.Controls.Add(Me.RequestContentLengthLimitLabel, 0, 1)
        Me.RootLayout.Controls.Add(Me.RequestContentLengthLimitInput, 1, 1)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(3, 16)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 3
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Size = New System.Drawing.Size(350, 55)
        Me.RootLayout.TabIndex = 0
        '
        'Explanation
        '
        Me.Explanation.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.Explanation, 2)
        Me.Explanation.Location = New System.Drawing.Point(3, 0)
        Me.Explanation.Name = "Explanation"
        Me.Explanation.Size = New System.Drawing.Size(335, 26)
        Me.Explanation.TabIndex = 0
        Me.Explanation.Text = "When a user uploads a file that is larger than this limit, the web server will re" & _
            "spond with an error."
        '
        'RequestContentLengthLimitLabel
        '
        Me.RequestContentLengthLimitLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RequestContentLengthLimitLabel.AutoSize = True
        Me.RequestContentLengthLimitLabel.Location = New System.Drawing.Point(3, 26)
        Me.RequestContentLengthLimitLabel.Name = "RequestContentLengthLimitLabel"
        Me.RequestContentLengthLimitLabel.Size = New System.Drawing.Size(93, 26)
        Me.RequestContentLengthLimitLabel.TabIndex = 1
        Me.RequestContentLengthLimitLabel.Text = "Upload Limit (MB):"
        Me.RequestContentLengthLimitLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RequestContentLengthLimitInput
        '
        Me.RequestContentLengthLimitInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RequestContentLengthLimitInput.Location = New System.Drawing.Point(102, 29)
        Me.RequestContentLengthLimitInput.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.RequestContentLengthLimitInput.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.RequestContentLengthLimitInput.Name = "RequestContentLengthLimitInput"
        Me.RequestContentLengthLimitInput.Size = New System.Drawing.Size(245, 20)
        Me.RequestContentLengthLimitInput.TabIndex = 2
        Me.RequestContentLengthLimitInput.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'WebApplicationRequestContentLengthLimitControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RootContainer)
        Me.Name = "WebApplicationRequestContentLengthLimitControl"
        Me.Size = New System.Drawing.Size(356, 74)
        Me.RootContainer.ResumeLayout(False)
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        CType(Me.RequestContentLengthLimitInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RootContainer As System.Windows.Forms.GroupBox
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Explanation As System.Windows.Forms.Label
    Friend WithEvents RequestContentLengthLimitLabel As System.Windows.Forms.Label
    Friend WithEvents RequestContentLengthLimitInput As System.Windows.Forms.NumericUpDown

End Class
