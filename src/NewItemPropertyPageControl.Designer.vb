<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewItemPropertyPageControl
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
        Me.PropertyPageHost = New System.Windows.Forms.Panel()
        Me.SuspendLayout()
        '
        'PropertyPageHost
        '
        Me.PropertyPageHost.AutoSize = True
        Me.PropertyPageHost.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PropertyPageHost.Location = New System.Drawing.Point(0, 0)
        Me.PropertyPageHost.Name = "PropertyPageHost"
        Me.PropertyPageHost.Size = New System.Drawing.Size(0, 0)
        Me.PropertyPageHost.TabIndex = 0
        '
        'NewItemPropertyPageControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.PropertyPageHost)
        Me.Name = "NewItemPropertyPageControl"
        Me.Size = New System.Drawing.Size(3, 3)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PropertyPageHost As System.Windows.Forms.Panel

End Class
