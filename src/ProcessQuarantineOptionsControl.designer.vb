<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProcessQuarantineOptionsControl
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
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel
        Me.ExplanationLabel = New System.Windows.Forms.Label
        Me.IgnoreFiltersOption = New System.Windows.Forms.RadioButton
        Me.ProcessFiltersOption = New System.Windows.Forms.RadioButton
        Me.RootLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 1
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Controls.Add(Me.ExplanationLabel, 0, 0)
        Me.RootLayout.Controls.Add(Me.IgnoreFiltersOption, 0, 1)
        Me.RootLayout.Controls.Add(Me.ProcessFiltersOption, 0, 2)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(0, 0)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.Padding = New System.Windows.Forms.Padding(10)
        Me.RootLayout.RowCount = 3
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.Size = New System.Drawing.Size(398, 126)
        Me.RootLayout.TabIndex = 0
        '
        'ExplanationLabel
        '
        Me.ExplanationLabel.AutoSize = True
        Me.ExplanationLabel.Location = New System.Drawing.Point(13, 10)
        Me.ExplanationLabel.Name = "ExplanationLabel"
        Me.ExplanationLabel.Size = New System.Drawing.Size(372, 26)
        Me.ExplanationLabel.TabIndex = 0
        Me.ExplanationLabel.Text = "These items can be delivered again. You have the option of running the filters ag" & _
            "ain over the emails, or ignoring the filters when trying to deliver."
        '
        'IgnoreFiltersOption
        '
        Me.IgnoreFiltersOption.AutoSize = True
        Me.IgnoreFiltersOption.Checked = True
        Me.IgnoreFiltersOption.Location = New System.Drawing.Point(30, 56)
        Me.IgnoreFiltersOption.Margin = New System.Windows.Forms.Padding(20, 20, 10, 10)
        Me.IgnoreFiltersOption.Name = "IgnoreFiltersOption"
        Me.IgnoreFiltersOption.Size = New System.Drawing.Size(151, 17)
        Me.IgnoreFiltersOption.TabIndex = 1
        Me.IgnoreFiltersOption.TabStop = True
        Me.IgnoreFiltersOption.Text = "Ignore any filter processing"
        Me.IgnoreFiltersOption.UseVisualStyleBackColor = True
        '
        'ProcessFiltersOption
        '
        Me.ProcessFiltersOption.AutoSize = True
        Me.ProcessFiltersOption.Location = New System.Drawing.Point(30, 83)
        Me.ProcessFiltersOption.Margin = New System.Windows.Forms.Padding(20, 0, 10, 10)
        Me.ProcessFiltersOption.Name = "ProcessFiltersOption"
        Me.ProcessFiltersOption.Size = New System.Drawing.Size(119, 17)
        Me.ProcessFiltersOption.TabIndex = 2
        Me.ProcessFiltersOption.TabStop = True
        Me.ProcessFiltersOption.Text = "Process filters again"
        Me.ProcessFiltersOption.UseVisualStyleBackColor = True
        '
        'ProcessQuarantineOptionsControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RootLayout)
        Me.Name = "ProcessQuarantineOptionsControl"
        Me.Size = New System.Drawing.Size(398, 126)
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ExplanationLabel As System.Windows.Forms.Label
    Friend WithEvents IgnoreFiltersOption As System.Windows.Forms.RadioButton
    Friend WithEvents ProcessFiltersOption As System.Windows.Forms.RadioButton

End Class
