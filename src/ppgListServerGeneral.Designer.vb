<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgListServerGeneral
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
        Me.chkNoNotifications = New System.Windows.Forms.CheckBox()
        Me.chkUnsubscribe = New System.Windows.Forms.CheckBox()
        Me.chkBadmail = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkNoNotifications
        '
        Me.chkNoNotifications.AutoSize = True
        Me.chkNoNotifications.Location = New System.Drawing.Point(14, 14)
        Me.chkNoNotifications.Name = "chkNoNotifications"
        Me.chkNoNotifications.Size = New System.Drawing.Size(197, 17)
        Me.chkNoNotifications.TabIndex = 0
        Me.chkNoNotifications.Text = "Generate posting failure notifications"
        '
        'chkUnsubscribe
        '
        Me.chkUnsubscribe.AutoSize = True
        Me.chkUnsubscribe.Location = New System.Drawing.Point(14, 38)
        Me.chkUnsubscribe.Name = "chkUnsubscribe"
        Me.chkUnsubscribe.Size = New System.Drawing.Size(162, 17)
        Me.chkUnsubscribe.TabIndex = 1
        Me.chkUnsubscribe.Text = "Add List-Unsubscribe header"
        '
        'chkBadmail
        '
        Me.chkBadmail.AutoSize = True
        Me.chkBadmail.Location = New System.Drawing.Point(14, 62)
        Me.chkBadmail.Name = "chkBadmail"
        Me.chkBadmail.Size = New System.Drawing.Size(256, 17)
        Me.chkBadmail.TabIndex = 2
        Me.chkBadmail.Text = "Send bulk email and spam messages to Bad Mail"
        '
        'ppgListServerGeneral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkBadmail)
        Me.Controls.Add(Me.chkUnsubscribe)
        Me.Controls.Add(Me.chkNoNotifications)
        Me.Name = "ppgListServerGeneral"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(348, 237)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkNoNotifications As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnsubscribe As System.Windows.Forms.CheckBox
    Friend WithEvents chkBadmail As System.Windows.Forms.CheckBox
End Class
