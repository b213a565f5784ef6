<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputBox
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
        Me.MessageLabel = New System.Windows.Forms.Label
        Me.InputText = New System.Windows.Forms.TextBox
        Me.OKButton = New System.Windows.Forms.Button
        Me.CancelWindowButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'MessageLabel
        '
        Me.MessageLabel.AutoSize = True
        Me.MessageLabel.Location = New System.Drawing.Point(13, 13)
        Me.MessageLabel.Name = "MessageLabel"
        Me.MessageLabel.Size = New System.Drawing.Size(50, 13)
        Me.MessageLabel.TabIndex = 0
        Me.MessageLabel.Text = "Message"
        '
        'InputText
        '
        Me.InputText.Location = New System.Drawing.Point(16, 30)
        Me.InputText.Name = "InputText"
        Me.InputText.Size = New System.Drawing.Size(264, 20)
        Me.InputText.TabIndex = 1
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(124, 59)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 2
        Me.OKButton.Text = "&OK"
        '
        'CancelWindowButton
        '
        Me.CancelWindowButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelWindowButton.Location = New System.Drawing.Point(205, 59)
        Me.CancelWindowButton.Name = "CancelWindowButton"
        Me.CancelWindowButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelWindowButton.TabIndex = 3
        Me.CancelWindowButton.Text = "&Cancel"
        '
        'InputBox
        '
        Me.AcceptButton = Me.OKButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 94)
        Me.ControlBox = False
        Me.Controls.Add(Me.CancelWindowButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.InputText)
        Me.Controls.Add(Me.MessageLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InputBox"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Title"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents InputText As System.Windows.Forms.TextBox
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents CancelWindowButton As System.Windows.Forms.Button
End Class
