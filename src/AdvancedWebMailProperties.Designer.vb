<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdvancedWebMailProperties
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
        Me.WebApplicationRequestContentLengthLimitControl = New CylaTia.Administration.Console.WebApplicationRequestContentLengthLimitControl
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboServiceScreen = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkwebmailSMS = New System.Windows.Forms.CheckBox
        Me.chkwebmailSignUp = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'WebApplicationRequestContentLengthLimitControl
        '
        Me.WebApplicationRequestContentLengthLimitControl.ApplicationName = "WebMail"
        Me.WebApplicationRequestContentLengthLimitControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.WebApplicationRequestContentLengthLimitControl.Location = New System.Drawing.Point(10, 10)
        Me.WebApplicationRequestContentLengthLimitControl.Name = "WebApplicationRequestContentLengthLimitControl"
        Me.WebApplicationRequestContentLengthLimitControl.Size = New System.Drawing.Size(327, 74)
        Me.WebApplicationRequestContentLengthLimitControl.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboServiceScreen)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 94)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(327, 101)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Service Configuration Screen"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(313, 45)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "The service configuration screen can be shown in webmail under the options page. " & _
            "This screen gives the user details of how to configuration all the various servi" & _
            "ces that are enabled." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cboServiceScreen
        '
        Me.cboServiceScreen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboServiceScreen.FormattingEnabled = True
        Me.cboServiceScreen.Items.AddRange(New Object() {"Enabled", "Disabled"})
        Me.cboServiceScreen.Location = New System.Drawing.Point(96, 70)
        Me.cboServiceScreen.Name = "cboServiceScreen"
        Me.cboServiceScreen.Size = New System.Drawing.Size(125, 21)
        Me.cboServiceScreen.TabIndex = 5
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkwebmailSMS)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 276)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(324, 55)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "SMS via Exchange ActiveSync"
        '
        'chkwebmailSMS
        '
        Me.chkwebmailSMS.AutoSize = True
        Me.chkwebmailSMS.Location = New System.Drawing.Point(11, 20)
        Me.chkwebmailSMS.Name = "chkwebmailSMS"
        Me.chkwebmailSMS.Size = New System.Drawing.Size(217, 17)
        Me.chkwebmailSMS.TabIndex = 0
        Me.chkwebmailSMS.Text = "Users can send SMS messages via EAS"
        Me.chkwebmailSMS.UseVisualStyleBackColor = True
        '
        'chkwebmailSignUp
        '
        Me.chkwebmailSignUp.AutoSize = True
        Me.chkwebmailSignUp.Location = New System.Drawing.Point(11, 20)
        Me.chkwebmailSignUp.Name = "chkwebmailSignUp"
        Me.chkwebmailSignUp.Size = New System.Drawing.Size(280, 17)
        Me.chkwebmailSignUp.TabIndex = 0
        Me.chkwebmailSignUp.Text = "Anonymous users can access WebMail /SignUp URL"
        Me.chkwebmailSignUp.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkwebmailSignUp)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 210)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(327, 55)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "WebMail Anonymous User Sign Up"
        '
        'AdvancedWebMailProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.WebApplicationRequestContentLengthLimitControl)
        Me.Name = "AdvancedWebMailProperties"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(347, 344)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WebApplicationRequestContentLengthLimitControl As WebApplicationRequestContentLengthLimitControl
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboServiceScreen As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkwebmailSMS As System.Windows.Forms.CheckBox
    Friend WithEvents chkwebmailSignUp As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox

End Class
