<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MmcDoubleClickListViewControl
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
        Me.List = New System.Windows.Forms.ListView()
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.FilterLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.FilterLabel = New System.Windows.Forms.Label()
        Me.FilterTextBox = New System.Windows.Forms.TextBox()
        Me.FilterButton = New System.Windows.Forms.Button()
        Me.LoadingLabel = New System.Windows.Forms.Label()
        Me.RootLayout.SuspendLayout()
        Me.FilterLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'List
        '
        Me.List.Dock = System.Windows.Forms.DockStyle.Fill
        Me.List.FullRowSelect = True
        Me.List.HideSelection = False
        Me.List.Location = New System.Drawing.Point(3, 66)
        Me.List.Name = "List"
        Me.List.Size = New System.Drawing.Size(375, 247)
        Me.List.TabIndex = 0
        Me.List.UseCompatibleStateImageBehavior = False
        Me.List.View = System.Windows.Forms.View.Details
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 1
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Controls.Add(Me.List, 0, 2)
        Me.RootLayout.Controls.Add(Me.FilterLayout, 0, 0)
        Me.RootLayout.Controls.Add(Me.LoadingLabel, 0, 1)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(0, 0)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 3
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Size = New System.Drawing.Size(381, 316)
        Me.RootLayout.TabIndex = 1
        '
        'FilterLayout
        '
        Me.FilterLayout.ColumnCount = 4
        Me.FilterLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.FilterLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.FilterLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.FilterLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.FilterLayout.Controls.Add(Me.FilterLabel, 0, 0)
        Me.FilterLayout.Controls.Add(Me.FilterTextBox, 1, 0)
        Me.FilterLayout.Controls.Add(Me.FilterButton, 2, 0)
        Me.FilterLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterLayout.Location = New System.Drawing.Point(0, 0)
        Me.FilterLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLayout.Name = "FilterLayout"
        Me.FilterLayout.RowCount = 1
        Me.FilterLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.FilterLayout.Size = New System.Drawing.Size(381, 26)
        Me.FilterLayout.TabIndex = 1
        Me.FilterLayout.Visible = False
        '
        'FilterLabel
        '
        Me.FilterLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterLabel.Location = New System.Drawing.Point(3, 0)
        Me.FilterLabel.Name = "FilterLabel"
        Me.FilterLabel.Size = New System.Drawing.Size(54, 29)
        Me.FilterLabel.TabIndex = 0
        Me.FilterLabel.Text = "Filter:"
        Me.FilterLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FilterTextBox
        '
        Me.FilterTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FilterTextBox.Location = New System.Drawing.Point(63, 3)
        Me.FilterTextBox.Name = "FilterTextBox"
        Me.FilterTextBox.Size = New System.Drawing.Size(194, 20)
        Me.FilterTextBox.TabIndex = 1
        '
        'FilterButton
        '
        Me.FilterButton.Location = New System.Drawing.Point(263, 3)
        Me.FilterButton.Name = "FilterButton"
        Me.FilterButton.Size = New System.Drawing.Size(50, 20)
        Me.FilterButton.TabIndex = 2
        Me.FilterButton.Text = "Go"
        Me.FilterButton.UseVisualStyleBackColor = True
        '
        'LoadingLabel
        '
        Me.LoadingLabel.AutoSize = True
        Me.LoadingLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LoadingLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoadingLabel.Location = New System.Drawing.Point(10, 36)
        Me.LoadingLabel.Margin = New System.Windows.Forms.Padding(10)
        Me.LoadingLabel.Name = "LoadingLabel"
        Me.LoadingLabel.Size = New System.Drawing.Size(361, 17)
        Me.LoadingLabel.TabIndex = 2
        Me.LoadingLabel.Text = "Loading..."
        Me.LoadingLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LoadingLabel.Visible = False
        '
        'MmcDoubleClickListViewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RootLayout)
        Me.Name = "MmcDoubleClickListViewControl"
        Me.Size = New System.Drawing.Size(381, 316)
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        Me.FilterLayout.ResumeLayout(False)
        Me.FilterLayout.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents List As System.Windows.Forms.ListView
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FilterLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FilterLabel As System.Windows.Forms.Label
    Friend WithEvents FilterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents FilterButton As System.Windows.Forms.Button
    Friend WithEvents LoadingLabel As System.Windows.Forms.Label

End Class
