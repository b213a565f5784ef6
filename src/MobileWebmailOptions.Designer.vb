<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MobileWebmailOptions
    Inherits GenericPropertyPageControl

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
        Me.AllowPersistentLoginsCheckbox = New System.Windows.Forms.CheckBox
        Me.ExplanationLabel = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AllowPersistentLoginsCheckbox
        '
        Me.AllowPersistentLoginsCheckbox.AutoSize = True
        Me.AllowPersistentLoginsCheckbox.Location = New System.Drawing.Point(7, 42)
        Me.AllowPersistentLoginsCheckbox.Name = "AllowPersistentLoginsCheckbox"
        Me.AllowPersistentLoginsCheckbox.Size = New System.Drawing.Size(129, 17)
        Me.AllowPersistentLoginsCheckbox.TabIndex = 0
        Me.AllowPersistentLoginsCheckbox.Text = "Allow persistent logins"
        Me.AllowPersistentLoginsCheckbox.UseVisualStyleBackColor = True
        '
        'ExplanationLabel
        '
        Me.ExplanationLabel.Location = New System.Drawing.Point(4, 4)
        Me.ExplanationLabel.Name = "ExplanationLabel"
        Me.ExplanationLabel.Size = New System.Drawing.Size(322, 35)
        Me.ExplanationLabel.TabIndex = 1
        Me.ExplanationLabel.Text = "Persistent logins allow users to authenticate automatically without requiring a p" & _
            "assword for a period of two weeks."
        '
        'MobileWebmailOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ExplanationLabel)
        Me.Controls.Add(Me.AllowPersistentLoginsCheckbox)
        Me.Name = "MobileWebmailOptions"
        Me.Size = New System.Drawing.Size(329, 387)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AllowPersistentLoginsCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents ExplanationLabel As System.Windows.Forms.Label

End Class
