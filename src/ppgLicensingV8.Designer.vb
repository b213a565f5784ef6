<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgLicensingV8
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
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel
        Me.ExplanationLabel = New System.Windows.Forms.Label
        Me.AllowanceLabel = New System.Windows.Forms.Label
        Me.ConsumedLabel = New System.Windows.Forms.Label
        Me.AvailableLabel = New System.Windows.Forms.Label
        Me.AllowanceDisplay = New System.Windows.Forms.Label
        Me.ConsumedDisplay = New System.Windows.Forms.Label
        Me.AvailableDisplay = New System.Windows.Forms.Label
        Me.ResetLicensesButton = New System.Windows.Forms.Button
        Me.ReportConsumedLicensesButton = New System.Windows.Forms.Button
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RootContainer.SuspendLayout()
        Me.RootLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'RootContainer
        '
        Me.RootContainer.Controls.Add(Me.RootLayout)
        Me.RootContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootContainer.Location = New System.Drawing.Point(0, 0)
        Me.RootContainer.Name = "RootContainer"
        Me.RootContainer.Size = New System.Drawing.Size(315, 192)
        Me.RootContainer.TabIndex = 0
        Me.RootContainer.TabStop = False
        Me.RootContainer.Text = "Licenses"
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 2
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Controls.Add(Me.ExplanationLabel, 0, 0)
        Me.RootLayout.Controls.Add(Me.AllowanceLabel, 0, 1)
        Me.RootLayout.Controls.Add(Me.ConsumedLabel, 0, 2)
        Me.RootLayout.Controls.Add(Me.AvailableLabel, 0, 3)
        Me.RootLayout.Controls.Add(Me.AllowanceDisplay, 1, 1)
        Me.RootLayout.Controls.Add(Me.ConsumedDisplay, 1, 2)
        Me.RootLayout.Controls.Add(Me.AvailableDisplay, 1, 3)
        Me.RootLayout.Controls.Add(Me.ResetLicensesButton, 1, 4)
        Me.RootLayout.Controls.Add(Me.ReportConsumedLicensesButton, 1, 5)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(3, 16)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 6
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.Size = New System.Drawing.Size(309, 173)
        Me.RootLayout.TabIndex = 0
        '
        'ExplanationLabel
        '
        Me.ExplanationLabel.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.ExplanationLabel, 2)
        Me.ExplanationLabel.Location = New System.Drawing.Point(3, 0)
        Me.ExplanationLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.ExplanationLabel.Name = "ExplanationLabel"
        Me.ExplanationLabel.Size = New System.Drawing.Size(298, 26)
        Me.ExplanationLabel.TabIndex = 0
        Me.ExplanationLabel.Text = "These licenses allow a limited number of mailboxes to use the CylaTia Connector" & _
            " for Microsoft Outlook."
        '
        'AllowanceLabel
        '
        Me.AllowanceLabel.AutoSize = True
        Me.AllowanceLabel.Location = New System.Drawing.Point(3, 36)
        Me.AllowanceLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 5)
        Me.AllowanceLabel.Name = "AllowanceLabel"
        Me.AllowanceLabel.Size = New System.Drawing.Size(99, 13)
        Me.AllowanceLabel.TabIndex = 1
        Me.AllowanceLabel.Text = "License Allowance:"
        '
        'ConsumedLabel
        '
        Me.ConsumedLabel.AutoSize = True
        Me.ConsumedLabel.Location = New System.Drawing.Point(3, 54)
        Me.ConsumedLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 5)
        Me.ConsumedLabel.Name = "ConsumedLabel"
        Me.ConsumedLabel.Size = New System.Drawing.Size(105, 13)
        Me.ConsumedLabel.TabIndex = 2
        Me.ConsumedLabel.Text = "Licenses Consumed:"
        '
        'AvailableLabel
        '
        Me.AvailableLabel.AutoSize = True
        Me.AvailableLabel.Location = New System.Drawing.Point(3, 72)
        Me.AvailableLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 5)
        Me.AvailableLabel.Name = "AvailableLabel"
        Me.AvailableLabel.Size = New System.Drawing.Size(98, 13)
        Me.AvailableLabel.TabIndex = 3
        Me.AvailableLabel.Text = "Licenses Available:"
        '
        'AllowanceDisplay
        '
        Me.AllowanceDisplay.AutoSize = True
        Me.AllowanceDisplay.Location = New System.Drawing.Point(114, 36)
        Me.AllowanceDisplay.Name = "AllowanceDisplay"
        Me.AllowanceDisplay.Size = New System.Drawing.Size(56, 13)
        Me.AllowanceDisplay.TabIndex = 4
        Me.AllowanceDisplay.Text = "Allowance"
        '
        'ConsumedDisplay
        '
        Me.ConsumedDisplay.AutoSize = True
        Me.ConsumedDisplay.Location = New System.Drawing.Point(114, 54)
        Me.ConsumedDisplay.Name = "ConsumedDisplay"
        Me.ConsumedDisplay.Size = New System.Drawing.Size(57, 13)
        Me.ConsumedDisplay.TabIndex = 5
        Me.ConsumedDisplay.Text = "Consumed"
        '
        'AvailableDisplay
        '
        Me.AvailableDisplay.AutoSize = True
        Me.AvailableDisplay.Location = New System.Drawing.Point(114, 72)
        Me.AvailableDisplay.Name = "AvailableDisplay"
        Me.AvailableDisplay.Size = New System.Drawing.Size(50, 13)
        Me.AvailableDisplay.TabIndex = 6
        Me.AvailableDisplay.Text = "Available"
        '
        'ResetLicensesButton
        '
        Me.ResetLicensesButton.AutoSize = True
        Me.ResetLicensesButton.Location = New System.Drawing.Point(114, 93)
        Me.ResetLicensesButton.Name = "ResetLicensesButton"
        Me.ResetLicensesButton.Size = New System.Drawing.Size(140, 23)
        Me.ResetLicensesButton.TabIndex = 7
        Me.ResetLicensesButton.Text = "Reclaim Unused Licenses"
        Me.ResetLicensesButton.UseVisualStyleBackColor = True
        '
        'ReportConsumedLicensesButton
        '
        Me.ReportConsumedLicensesButton.AutoSize = True
        Me.ReportConsumedLicensesButton.Location = New System.Drawing.Point(114, 122)
        Me.ReportConsumedLicensesButton.Name = "ReportConsumedLicensesButton"
        Me.ReportConsumedLicensesButton.Size = New System.Drawing.Size(156, 23)
        Me.ReportConsumedLicensesButton.TabIndex = 8
        Me.ReportConsumedLicensesButton.Text = "Report Consumed Licenses..."
        Me.ReportConsumedLicensesButton.UseVisualStyleBackColor = True
        '
        'ppgLicensingV8
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RootContainer)
        Me.Name = "ppgLicensingV8"
        Me.Size = New System.Drawing.Size(315, 192)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RootContainer.ResumeLayout(False)
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RootContainer As System.Windows.Forms.GroupBox
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ExplanationLabel As System.Windows.Forms.Label
    Friend WithEvents AllowanceLabel As System.Windows.Forms.Label
    Friend WithEvents ConsumedLabel As System.Windows.Forms.Label
    Friend WithEvents AvailableLabel As System.Windows.Forms.Label
    Friend WithEvents AllowanceDisplay As System.Windows.Forms.Label
    Friend WithEvents ConsumedDisplay As System.Windows.Forms.Label
    Friend WithEvents AvailableDisplay As System.Windows.Forms.Label
    Friend WithEvents ResetLicensesButton As System.Windows.Forms.Button
    Friend WithEvents ReportConsumedLicensesButton As System.Windows.Forms.Button

End Class
