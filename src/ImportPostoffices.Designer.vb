<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportPostoffices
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportPostoffices))
		Me.RootLayout = New System.Windows.Forms.TableLayoutPanel
		Me.ImportFileExplanation = New System.Windows.Forms.Label
		Me.ImportFilePath = New System.Windows.Forms.TextBox
		Me.BrowseForImportFileButton = New System.Windows.Forms.Button
		Me.ImportSummaryLabel = New System.Windows.Forms.Label
		Me.ButtonsLayout = New System.Windows.Forms.FlowLayoutPanel
		Me.CancelImportButton = New System.Windows.Forms.Button
		Me.ImportButton = New System.Windows.Forms.Button
		Me.PostofficesForImportList = New System.Windows.Forms.ListBox
		Me.RootLayout.SuspendLayout()
		Me.ButtonsLayout.SuspendLayout()
		Me.SuspendLayout()
		'
		'RootLayout
		'
		Me.RootLayout.ColumnCount = 2
		Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
		Me.RootLayout.Controls.Add(Me.ImportFileExplanation, 0, 0)
		Me.RootLayout.Controls.Add(Me.ImportFilePath, 0, 1)
		Me.RootLayout.Controls.Add(Me.BrowseForImportFileButton, 1, 1)
		Me.RootLayout.Controls.Add(Me.ImportSummaryLabel, 0, 2)
		Me.RootLayout.Controls.Add(Me.ButtonsLayout, 0, 4)
		Me.RootLayout.Controls.Add(Me.PostofficesForImportList, 0, 3)
		Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
		Me.RootLayout.Location = New System.Drawing.Point(0, 0)
		Me.RootLayout.Name = "RootLayout"
		Me.RootLayout.Padding = New System.Windows.Forms.Padding(5)
		Me.RootLayout.RowCount = 5
		Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.RootLayout.Size = New System.Drawing.Size(372, 412)
		Me.RootLayout.TabIndex = 0
		'
		'ImportFileExplanation
		'
		Me.ImportFileExplanation.AutoSize = True
		Me.RootLayout.SetColumnSpan(Me.ImportFileExplanation, 2)
		Me.ImportFileExplanation.Location = New System.Drawing.Point(8, 5)
		Me.ImportFileExplanation.Name = "ImportFileExplanation"
		Me.ImportFileExplanation.Size = New System.Drawing.Size(348, 39)
		Me.ImportFileExplanation.TabIndex = 0
		Me.ImportFileExplanation.Text = resources.GetString("ImportFileExplanation.Text")
		'
		'ImportFilePath
		'
		Me.ImportFilePath.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ImportFilePath.Location = New System.Drawing.Point(8, 47)
		Me.ImportFilePath.Name = "ImportFilePath"
		Me.ImportFilePath.Size = New System.Drawing.Size(275, 20)
		Me.ImportFilePath.TabIndex = 1
		'
		'BrowseForImportFileButton
		'
		Me.BrowseForImportFileButton.Location = New System.Drawing.Point(289, 47)
		Me.BrowseForImportFileButton.Name = "BrowseForImportFileButton"
		Me.BrowseForImportFileButton.Size = New System.Drawing.Size(75, 23)
		Me.BrowseForImportFileButton.TabIndex = 2
		Me.BrowseForImportFileButton.Text = "Browse..."
		Me.BrowseForImportFileButton.UseVisualStyleBackColor = True
		'
		'ImportSummaryLabel
		'
		Me.ImportSummaryLabel.AutoSize = True
		Me.RootLayout.SetColumnSpan(Me.ImportSummaryLabel, 2)
		Me.ImportSummaryLabel.Location = New System.Drawing.Point(8, 73)
		Me.ImportSummaryLabel.Name = "ImportSummaryLabel"
		Me.ImportSummaryLabel.Size = New System.Drawing.Size(125, 13)
		Me.ImportSummaryLabel.TabIndex = 3
		Me.ImportSummaryLabel.Text = "Import summary message"
		Me.ImportSummaryLabel.Visible = False
		'
		'ButtonsLayout
		'
		Me.ButtonsLayout.AutoSize = True
		Me.RootLayout.SetColumnSpan(Me.ButtonsLayout, 2)
		Me.ButtonsLayout.Controls.Add(Me.CancelImportButton)
		Me.ButtonsLayout.Controls.Add(Me.ImportButton)
		Me.ButtonsLayout.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ButtonsLayout.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
		Me.ButtonsLayout.Location = New System.Drawing.Point(8, 375)
		Me.ButtonsLayout.Name = "ButtonsLayout"
		Me.ButtonsLayout.Size = New System.Drawing.Size(356, 29)
		Me.ButtonsLayout.TabIndex = 5
		'
		'CancelImportButton
		'
		Me.CancelImportButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.CancelImportButton.Location = New System.Drawing.Point(278, 3)
		Me.CancelImportButton.Name = "CancelImportButton"
		Me.CancelImportButton.Size = New System.Drawing.Size(75, 23)
		Me.CancelImportButton.TabIndex = 0
		Me.CancelImportButton.Text = "Cancel"
		Me.CancelImportButton.UseVisualStyleBackColor = True
		'
		'ImportButton
		'
		Me.ImportButton.Enabled = False
		Me.ImportButton.Location = New System.Drawing.Point(197, 3)
		Me.ImportButton.Name = "ImportButton"
		Me.ImportButton.Size = New System.Drawing.Size(75, 23)
		Me.ImportButton.TabIndex = 1
		Me.ImportButton.Text = "Import"
		Me.ImportButton.UseVisualStyleBackColor = True
		'
		'PostofficesForImportList
		'
		Me.RootLayout.SetColumnSpan(Me.PostofficesForImportList, 2)
		Me.PostofficesForImportList.Dock = System.Windows.Forms.DockStyle.Fill
		Me.PostofficesForImportList.FormattingEnabled = True
		Me.PostofficesForImportList.Location = New System.Drawing.Point(8, 89)
		Me.PostofficesForImportList.Name = "PostofficesForImportList"
		Me.PostofficesForImportList.Size = New System.Drawing.Size(356, 277)
		Me.PostofficesForImportList.TabIndex = 6
		Me.PostofficesForImportList.Visible = False
		'
		'ImportPostoffices
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(372, 412)
		Me.Controls.Add(Me.RootLayout)
		Me.Name = "ImportPostoffices"
		Me.Text = "Import Postoffices"
		Me.RootLayout.ResumeLayout(False)
		Me.RootLayout.PerformLayout()
		Me.ButtonsLayout.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents ImportFileExplanation As System.Windows.Forms.Label
	Friend WithEvents ImportFilePath As System.Windows.Forms.TextBox
	Friend WithEvents BrowseForImportFileButton As System.Windows.Forms.Button
	Friend WithEvents ImportSummaryLabel As System.Windows.Forms.Label
	Friend WithEvents ButtonsLayout As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents CancelImportButton As System.Windows.Forms.Button
	Friend WithEvents ImportButton As System.Windows.Forms.Button
	Friend WithEvents PostofficesForImportList As System.Windows.Forms.ListBox

End Class
