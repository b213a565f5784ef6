<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseStatus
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicenseStatus))
        Me.LicenseStatusGroupBox = New System.Windows.Forms.GroupBox()
        Me.TopLevelTableLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.ExplanationLabel = New System.Windows.Forms.Label()
        Me.StatusLabel = New System.Windows.Forms.Label()
        Me.ExpiryLabel = New System.Windows.Forms.Label()
        Me.QuotaAllowanceLabel = New System.Windows.Forms.Label()
        Me.QuotaConsumptionLabel = New System.Windows.Forms.Label()
        Me.StatusDisplay = New System.Windows.Forms.Label()
        Me.ExpiryDisplay = New System.Windows.Forms.Label()
        Me.QuotaAllowanceDisplay = New System.Windows.Forms.Label()
        Me.QuotaConsumptionDisplay = New System.Windows.Forms.Label()
        Me.ButtonsFlowLayout = New System.Windows.Forms.FlowLayoutPanel()
        Me.ActivateButton = New System.Windows.Forms.Button()
        Me.UpdateButton = New System.Windows.Forms.Button()
        Me.PurchaseButton = New System.Windows.Forms.Button()
        Me.EvaluateButton = New System.Windows.Forms.Button()
        Me.VerifyBeforeEvaluatingMessageContainer = New System.Windows.Forms.FlowLayoutPanel()
        Me.VerifyBeforeEvaluatingLabel = New System.Windows.Forms.Label()
        Me.VerifyLabel = New System.Windows.Forms.Label()
        Me.VerificationLink = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LicenseStatusGroupBox.SuspendLayout()
        Me.TopLevelTableLayout.SuspendLayout()
        Me.ButtonsFlowLayout.SuspendLayout()
        Me.VerifyBeforeEvaluatingMessageContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'LicenseStatusGroupBox
        '
        Me.LicenseStatusGroupBox.Controls.Add(Me.TopLevelTableLayout)
        Me.LicenseStatusGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LicenseStatusGroupBox.Location = New System.Drawing.Point(0, 0)
        Me.LicenseStatusGroupBox.Name = "LicenseStatusGroupBox"
        Me.LicenseStatusGroupBox.Size = New System.Drawing.Size(665, 321)
        Me.LicenseStatusGroupBox.TabIndex = 0
        Me.LicenseStatusGroupBox.TabStop = False
        Me.LicenseStatusGroupBox.Text = "License Status"
        '
        'TopLevelTableLayout
        '
        Me.TopLevelTableLayout.ColumnCount = 2
        Me.TopLevelTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TopLevelTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TopLevelTableLayout.Controls.Add(Me.ExplanationLabel, 0, 0)
        Me.TopLevelTableLayout.Controls.Add(Me.StatusLabel, 0, 1)
        Me.TopLevelTableLayout.Controls.Add(Me.ExpiryLabel, 0, 2)
        Me.TopLevelTableLayout.Controls.Add(Me.QuotaAllowanceLabel, 0, 3)
        Me.TopLevelTableLayout.Controls.Add(Me.QuotaConsumptionLabel, 0, 4)
        Me.TopLevelTableLayout.Controls.Add(Me.StatusDisplay, 1, 1)
        Me.TopLevelTableLayout.Controls.Add(Me.ExpiryDisplay, 1, 2)
        Me.TopLevelTableLayout.Controls.Add(Me.QuotaAllowanceDisplay, 1, 3)
        Me.TopLevelTableLayout.Controls.Add(Me.QuotaConsumptionDisplay, 1, 4)
        Me.TopLevelTableLayout.Controls.Add(Me.ButtonsFlowLayout, 1, 5)
        Me.TopLevelTableLayout.Controls.Add(Me.VerifyBeforeEvaluatingMessageContainer, 1, 6)
        Me.TopLevelTableLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TopLevelTableLayout.Location = New System.Drawing.Point(3, 16)
        Me.TopLevelTableLayout.Name = "TopLevelTableLayout"
        Me.TopLevelTableLayout.RowCount = 7
        Me.TopLevelTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TopLevelTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TopLevelTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TopLevelTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TopLevelTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TopLevelTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TopLevelTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TopLevelTableLayout.Size = New System.Drawing.Size(659, 302)
        Me.TopLevelTableLayout.TabIndex = 0
        '
        'ExplanationLabel
        '
        Me.ExplanationLabel.AutoSize = True
        Me.TopLevelTableLayout.SetColumnSpan(Me.ExplanationLabel, 2)
        Me.ExplanationLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExplanationLabel.Location = New System.Drawing.Point(3, 0)
        Me.ExplanationLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.ExplanationLabel.Name = "ExplanationLabel"
        Me.ExplanationLabel.Size = New System.Drawing.Size(653, 52)
        Me.ExplanationLabel.TabIndex = 17
        Me.ExplanationLabel.Text = resources.GetString("ExplanationLabel.Text")
        '
        'StatusLabel
        '
        Me.StatusLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusLabel.Location = New System.Drawing.Point(3, 62)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(114, 24)
        Me.StatusLabel.TabIndex = 6
        Me.StatusLabel.Text = "Status:"
        '
        'ExpiryLabel
        '
        Me.ExpiryLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpiryLabel.Location = New System.Drawing.Point(3, 86)
        Me.ExpiryLabel.Name = "ExpiryLabel"
        Me.ExpiryLabel.Size = New System.Drawing.Size(114, 24)
        Me.ExpiryLabel.TabIndex = 8
        Me.ExpiryLabel.Text = "Expiry"
        '
        'QuotaAllowanceLabel
        '
        Me.QuotaAllowanceLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.QuotaAllowanceLabel.Location = New System.Drawing.Point(3, 110)
        Me.QuotaAllowanceLabel.Name = "QuotaAllowanceLabel"
        Me.QuotaAllowanceLabel.Size = New System.Drawing.Size(114, 24)
        Me.QuotaAllowanceLabel.TabIndex = 10
        Me.QuotaAllowanceLabel.Text = "User Licenses:"
        '
        'QuotaConsumptionLabel
        '
        Me.QuotaConsumptionLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.QuotaConsumptionLabel.Location = New System.Drawing.Point(3, 134)
        Me.QuotaConsumptionLabel.Name = "QuotaConsumptionLabel"
        Me.QuotaConsumptionLabel.Size = New System.Drawing.Size(114, 24)
        Me.QuotaConsumptionLabel.TabIndex = 12
        Me.QuotaConsumptionLabel.Text = "Licenses Consumed:"
        '
        'StatusDisplay
        '
        Me.StatusDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusDisplay.Location = New System.Drawing.Point(123, 62)
        Me.StatusDisplay.Name = "StatusDisplay"
        Me.StatusDisplay.Size = New System.Drawing.Size(533, 24)
        Me.StatusDisplay.TabIndex = 7
        '
        'ExpiryDisplay
        '
        Me.ExpiryDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpiryDisplay.Location = New System.Drawing.Point(123, 86)
        Me.ExpiryDisplay.Name = "ExpiryDisplay"
        Me.ExpiryDisplay.Size = New System.Drawing.Size(533, 24)
        Me.ExpiryDisplay.TabIndex = 9
        '
        'QuotaAllowanceDisplay
        '
        Me.QuotaAllowanceDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.QuotaAllowanceDisplay.Location = New System.Drawing.Point(123, 110)
        Me.QuotaAllowanceDisplay.Name = "QuotaAllowanceDisplay"
        Me.QuotaAllowanceDisplay.Size = New System.Drawing.Size(533, 24)
        Me.QuotaAllowanceDisplay.TabIndex = 11
        '
        'QuotaConsumptionDisplay
        '
        Me.QuotaConsumptionDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.QuotaConsumptionDisplay.Location = New System.Drawing.Point(123, 134)
        Me.QuotaConsumptionDisplay.Name = "QuotaConsumptionDisplay"
        Me.QuotaConsumptionDisplay.Size = New System.Drawing.Size(533, 24)
        Me.QuotaConsumptionDisplay.TabIndex = 13
        '
        'ButtonsFlowLayout
        '
        Me.ButtonsFlowLayout.Controls.Add(Me.ActivateButton)
        Me.ButtonsFlowLayout.Controls.Add(Me.UpdateButton)
        Me.ButtonsFlowLayout.Controls.Add(Me.PurchaseButton)
        Me.ButtonsFlowLayout.Controls.Add(Me.EvaluateButton)
        Me.ButtonsFlowLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonsFlowLayout.Location = New System.Drawing.Point(120, 158)
        Me.ButtonsFlowLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonsFlowLayout.Name = "ButtonsFlowLayout"
        Me.ButtonsFlowLayout.Size = New System.Drawing.Size(539, 34)
        Me.ButtonsFlowLayout.TabIndex = 19
        '
        'ActivateButton
        '
        Me.ActivateButton.Location = New System.Drawing.Point(3, 3)
        Me.ActivateButton.Name = "ActivateButton"
        Me.ActivateButton.Size = New System.Drawing.Size(75, 23)
        Me.ActivateButton.TabIndex = 19
        Me.ActivateButton.Text = "Activate..."
        Me.ActivateButton.UseVisualStyleBackColor = True
        '
        'UpdateButton
        '
        Me.UpdateButton.Location = New System.Drawing.Point(84, 3)
        Me.UpdateButton.Name = "UpdateButton"
        Me.UpdateButton.Size = New System.Drawing.Size(75, 23)
        Me.UpdateButton.TabIndex = 20
        Me.UpdateButton.Text = "Refresh"
        Me.ToolTip1.SetToolTip(Me.UpdateButton, "Refresh the above status information about your license. If you have just upgrade" & _
                "d your user allowance, refreshing the status will grant you immediate access to " & _
                "your increased allowance.")
        Me.UpdateButton.UseVisualStyleBackColor = True
        '
        'PurchaseButton
        '
        Me.PurchaseButton.Location = New System.Drawing.Point(165, 3)
        Me.PurchaseButton.Name = "PurchaseButton"
        Me.PurchaseButton.Size = New System.Drawing.Size(75, 23)
        Me.PurchaseButton.TabIndex = 18
        Me.PurchaseButton.Text = "Purchase..."
        Me.PurchaseButton.UseVisualStyleBackColor = True
        '
        'EvaluateButton
        '
        Me.EvaluateButton.Location = New System.Drawing.Point(246, 3)
        Me.EvaluateButton.Name = "EvaluateButton"
        Me.EvaluateButton.Size = New System.Drawing.Size(75, 23)
        Me.EvaluateButton.TabIndex = 21
        Me.EvaluateButton.Text = "Evaluate"
        Me.EvaluateButton.UseVisualStyleBackColor = True
        Me.EvaluateButton.Visible = False
        '
        'VerifyBeforeEvaluatingMessageContainer
        '
        Me.VerifyBeforeEvaluatingMessageContainer.Controls.Add(Me.VerifyBeforeEvaluatingLabel)
        Me.VerifyBeforeEvaluatingMessageContainer.Controls.Add(Me.VerifyLabel)
        Me.VerifyBeforeEvaluatingMessageContainer.Controls.Add(Me.VerificationLink)
        Me.VerifyBeforeEvaluatingMessageContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VerifyBeforeEvaluatingMessageContainer.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.VerifyBeforeEvaluatingMessageContainer.Location = New System.Drawing.Point(120, 192)
        Me.VerifyBeforeEvaluatingMessageContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.VerifyBeforeEvaluatingMessageContainer.Name = "VerifyBeforeEvaluatingMessageContainer"
        Me.VerifyBeforeEvaluatingMessageContainer.Size = New System.Drawing.Size(539, 110)
        Me.VerifyBeforeEvaluatingMessageContainer.TabIndex = 20
        '
        'VerifyBeforeEvaluatingLabel
        '
        Me.VerifyBeforeEvaluatingLabel.AutoSize = True
        Me.VerifyBeforeEvaluatingLabel.Location = New System.Drawing.Point(3, 0)
        Me.VerifyBeforeEvaluatingLabel.Name = "VerifyBeforeEvaluatingLabel"
        Me.VerifyBeforeEvaluatingLabel.Size = New System.Drawing.Size(519, 26)
        Me.VerifyBeforeEvaluatingLabel.TabIndex = 2
        Me.VerifyBeforeEvaluatingLabel.Text = "You should ensure that your ActiveSync installation is functioning prior to purch" & _
            "asing a license or claiming an evaluation license, to avoid wasting the license " & _
            "expiration."
        '
        'VerifyLabel
        '
        Me.VerifyLabel.AutoSize = True
        Me.VerifyLabel.Location = New System.Drawing.Point(3, 26)
        Me.VerifyLabel.Name = "VerifyLabel"
        Me.VerifyLabel.Size = New System.Drawing.Size(438, 13)
        Me.VerifyLabel.TabIndex = 0
        Me.VerifyLabel.Text = "You can verify that your ActiveSync installation is functioning correctly at the " & _
            "following URL:"
        '
        'VerificationLink
        '
        Me.VerificationLink.AutoSize = True
        Me.VerificationLink.Location = New System.Drawing.Point(3, 39)
        Me.VerificationLink.Name = "VerificationLink"
        Me.VerificationLink.Size = New System.Drawing.Size(302, 13)
        Me.VerificationLink.TabIndex = 1
        Me.VerificationLink.TabStop = True
        Me.VerificationLink.Text = "https://www.vendor.example/tools/activesync/verification.asp"
        '
        'LicenseStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LicenseStatusGroupBox)
        Me.Name = "LicenseStatus"
        Me.Size = New System.Drawing.Size(665, 321)
        Me.LicenseStatusGroupBox.ResumeLayout(False)
        Me.TopLevelTableLayout.ResumeLayout(False)
        Me.TopLevelTableLayout.PerformLayout()
        Me.ButtonsFlowLayout.ResumeLayout(False)
        Me.VerifyBeforeEvaluatingMessageContainer.ResumeLayout(False)
        Me.VerifyBeforeEvaluatingMessageContainer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LicenseStatusGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TopLevelTableLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ExplanationLabel As System.Windows.Forms.Label
    Friend WithEvents ExpiryDisplay As System.Windows.Forms.Label
    Friend WithEvents QuotaAllowanceDisplay As System.Windows.Forms.Label
    Friend WithEvents QuotaConsumptionDisplay As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents ExpiryLabel As System.Windows.Forms.Label
    Friend WithEvents QuotaAllowanceLabel As System.Windows.Forms.Label
    Friend WithEvents QuotaConsumptionLabel As System.Windows.Forms.Label
    Friend WithEvents StatusDisplay As System.Windows.Forms.Label
    Friend WithEvents ButtonsFlowLayout As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ActivateButton As System.Windows.Forms.Button
    Friend WithEvents UpdateButton As System.Windows.Forms.Button
    Friend WithEvents PurchaseButton As System.Windows.Forms.Button
    Friend WithEvents EvaluateButton As System.Windows.Forms.Button
    Friend WithEvents VerifyBeforeEvaluatingMessageContainer As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents VerifyLabel As System.Windows.Forms.Label
    Friend WithEvents VerificationLink As System.Windows.Forms.LinkLabel
    Friend WithEvents VerifyBeforeEvaluatingLabel As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
