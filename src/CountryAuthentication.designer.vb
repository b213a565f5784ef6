<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CountryAuthentication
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
        Me.optBlacklistAll = New System.Windows.Forms.RadioButton()
        Me.optWhitelistAll = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstCountries = New System.Windows.Forms.CheckedListBox()
        Me.SuspendLayout()
        '
        'optBlacklistAll
        '
        Me.optBlacklistAll.Location = New System.Drawing.Point(12, 38)
        Me.optBlacklistAll.Name = "optBlacklistAll"
        Me.optBlacklistAll.Size = New System.Drawing.Size(280, 30)
        Me.optBlacklistAll.TabIndex = 1
        Me.optBlacklistAll.TabStop = True
        Me.optBlacklistAll.Text = "Only connections from the countries selected below can authenticate."
        Me.optBlacklistAll.UseVisualStyleBackColor = True
        '
        'optWhitelistAll
        '
        Me.optWhitelistAll.Location = New System.Drawing.Point(12, 3)
        Me.optWhitelistAll.Name = "optWhitelistAll"
        Me.optWhitelistAll.Size = New System.Drawing.Size(280, 38)
        Me.optWhitelistAll.TabIndex = 2
        Me.optWhitelistAll.TabStop = True
        Me.optWhitelistAll.Text = "Stop connections from the countries below authenticating. All other countries can" & _
            " authenticate."
        Me.optWhitelistAll.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Countries:"
        '
        'lstCountries
        '
        Me.lstCountries.CheckOnClick = True
        Me.lstCountries.FormattingEnabled = True
        Me.lstCountries.Location = New System.Drawing.Point(12, 90)
        Me.lstCountries.Name = "lstCountries"
        Me.lstCountries.Size = New System.Drawing.Size(280, 124)
        Me.lstCountries.TabIndex = 4
        '
        'CountryAuthentication
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lstCountries)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.optWhitelistAll)
        Me.Controls.Add(Me.optBlacklistAll)
        Me.Name = "CountryAuthentication"
        Me.Size = New System.Drawing.Size(317, 225)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents optBlacklistAll As System.Windows.Forms.RadioButton
    Friend WithEvents optWhitelistAll As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstCountries As System.Windows.Forms.CheckedListBox

End Class
