<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewMailbox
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
        Me.InstructionsLabel = New System.Windows.Forms.Label
        Me.MailboxNameLabel = New System.Windows.Forms.Label
        Me.PasswordLabel = New System.Windows.Forms.Label
        Me.TypeInput = New System.Windows.Forms.ComboBox
        Me.TypeLabel = New System.Windows.Forms.Label
        Me.PasswordInput = New System.Windows.Forms.TextBox
        Me.MailboxNameInput = New System.Windows.Forms.TextBox
        Me.PasswordValidityReport = New System.Windows.Forms.Label
        Me.GenerateRandomPasswordButton = New System.Windows.Forms.Button
        Me.ShowPasswordCheckbox = New System.Windows.Forms.CheckBox
        Me.RootLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'RootLayout
        '
        Me.RootLayout.AutoSize = True
        Me.RootLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.RootLayout.ColumnCount = 3
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.RootLayout.Controls.Add(Me.InstructionsLabel, 0, 0)
        Me.RootLayout.Controls.Add(Me.MailboxNameLabel, 0, 1)
        Me.RootLayout.Controls.Add(Me.PasswordLabel, 0, 2)
        Me.RootLayout.Controls.Add(Me.TypeInput, 1, 4)
        Me.RootLayout.Controls.Add(Me.TypeLabel, 0, 4)
        Me.RootLayout.Controls.Add(Me.MailboxNameInput, 1, 1)
        Me.RootLayout.Controls.Add(Me.PasswordValidityReport, 1, 5)
        Me.RootLayout.Controls.Add(Me.PasswordInput, 1, 2)
        Me.RootLayout.Controls.Add(Me.GenerateRandomPasswordButton, 2, 2)
        Me.RootLayout.Controls.Add(Me.ShowPasswordCheckbox, 1, 3)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(0, 0)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 6
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.Size = New System.Drawing.Size(389, 238)
        Me.RootLayout.TabIndex = 9
        '
        'InstructionsLabel
        '
        Me.InstructionsLabel.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.InstructionsLabel, 3)
        Me.InstructionsLabel.Location = New System.Drawing.Point(3, 0)
        Me.InstructionsLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 20)
        Me.InstructionsLabel.Name = "InstructionsLabel"
        Me.InstructionsLabel.Size = New System.Drawing.Size(180, 13)
        Me.InstructionsLabel.TabIndex = 0
        Me.InstructionsLabel.Text = "Enter the details for the new mailbox."
        '
        'MailboxNameLabel
        '
        Me.MailboxNameLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MailboxNameLabel.Location = New System.Drawing.Point(3, 33)
        Me.MailboxNameLabel.Name = "MailboxNameLabel"
        Me.MailboxNameLabel.Size = New System.Drawing.Size(77, 26)
        Me.MailboxNameLabel.TabIndex = 1
        Me.MailboxNameLabel.Text = "Mailbox Name:"
        Me.MailboxNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PasswordLabel
        '
        Me.PasswordLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PasswordLabel.Location = New System.Drawing.Point(3, 59)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.Size = New System.Drawing.Size(77, 29)
        Me.PasswordLabel.TabIndex = 3
        Me.PasswordLabel.Text = "Password:"
        Me.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TypeInput
        '
        Me.RootLayout.SetColumnSpan(Me.TypeInput, 2)
        Me.TypeInput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeInput.FormattingEnabled = True
        Me.TypeInput.Location = New System.Drawing.Point(86, 114)
        Me.TypeInput.Name = "TypeInput"
        Me.TypeInput.Size = New System.Drawing.Size(300, 21)
        Me.TypeInput.TabIndex = 6
        '
        'TypeLabel
        '
        Me.TypeLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TypeLabel.Location = New System.Drawing.Point(3, 111)
        Me.TypeLabel.Name = "TypeLabel"
        Me.TypeLabel.Size = New System.Drawing.Size(77, 27)
        Me.TypeLabel.TabIndex = 5
        Me.TypeLabel.Text = "Mailbox Type:"
        Me.TypeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PasswordInput
        '
        Me.PasswordInput.Location = New System.Drawing.Point(86, 62)
        Me.PasswordInput.Name = "PasswordInput"
        Me.PasswordInput.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordInput.Size = New System.Drawing.Size(219, 20)
        Me.PasswordInput.TabIndex = 4
        '
        'MailboxNameInput
        '
        Me.RootLayout.SetColumnSpan(Me.MailboxNameInput, 2)
        Me.MailboxNameInput.Location = New System.Drawing.Point(86, 36)
        Me.MailboxNameInput.Name = "MailboxNameInput"
        Me.MailboxNameInput.Size = New System.Drawing.Size(300, 20)
        Me.MailboxNameInput.TabIndex = 2
        '
        'PasswordValidityReport
        '
        Me.PasswordValidityReport.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.PasswordValidityReport, 2)
        Me.PasswordValidityReport.ForeColor = System.Drawing.Color.Firebrick
        Me.PasswordValidityReport.Location = New System.Drawing.Point(86, 138)
        Me.PasswordValidityReport.MaximumSize = New System.Drawing.Size(300, 0)
        Me.PasswordValidityReport.MinimumSize = New System.Drawing.Size(0, 100)
        Me.PasswordValidityReport.Name = "PasswordValidityReport"
        Me.PasswordValidityReport.Size = New System.Drawing.Size(124, 100)
        Me.PasswordValidityReport.TabIndex = 7
        Me.PasswordValidityReport.Text = "Password Validity Report"
        '
        'GenerateRandomPasswordButton
        '
        Me.GenerateRandomPasswordButton.Location = New System.Drawing.Point(311, 62)
        Me.GenerateRandomPasswordButton.Name = "GenerateRandomPasswordButton"
        Me.GenerateRandomPasswordButton.Size = New System.Drawing.Size(75, 23)
        Me.GenerateRandomPasswordButton.TabIndex = 8
        Me.GenerateRandomPasswordButton.Text = "Random..."
        Me.GenerateRandomPasswordButton.UseVisualStyleBackColor = True
        '
        'ShowPasswordCheckbox
        '
        Me.ShowPasswordCheckbox.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.ShowPasswordCheckbox, 2)
        Me.ShowPasswordCheckbox.Location = New System.Drawing.Point(86, 91)
        Me.ShowPasswordCheckbox.Name = "ShowPasswordCheckbox"
        Me.ShowPasswordCheckbox.Size = New System.Drawing.Size(102, 17)
        Me.ShowPasswordCheckbox.TabIndex = 9
        Me.ShowPasswordCheckbox.Text = "Show Password"
        Me.ShowPasswordCheckbox.UseVisualStyleBackColor = True
        '
        'NewMailbox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.RootLayout)
        Me.Name = "NewMailbox"
        Me.Size = New System.Drawing.Size(389, 238)
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents InstructionsLabel As System.Windows.Forms.Label
    Friend WithEvents MailboxNameLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents TypeInput As System.Windows.Forms.ComboBox
    Friend WithEvents TypeLabel As System.Windows.Forms.Label
    Friend WithEvents PasswordInput As System.Windows.Forms.TextBox
    Friend WithEvents MailboxNameInput As System.Windows.Forms.TextBox
    Friend WithEvents PasswordValidityReport As System.Windows.Forms.Label
    Friend WithEvents GenerateRandomPasswordButton As System.Windows.Forms.Button
    Friend WithEvents ShowPasswordCheckbox As System.Windows.Forms.CheckBox

End Class
