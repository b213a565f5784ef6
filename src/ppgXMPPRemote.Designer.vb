Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgXMPPRemote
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
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtChatSMTPPort = New System.Windows.Forms.TextBox
        Me.txtChatSMTPHost = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.chkChatAllowGuests = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtChatGuestPort = New System.Windows.Forms.TextBox
        Me.txtChatGuestHost = New System.Windows.Forms.TextBox
        Me.chkChatGuestSSL = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtUploadPort = New System.Windows.Forms.TextBox
        Me.txtUploadHost = New System.Windows.Forms.TextBox
        Me.chkUploadSSL = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtChatSMTPPort)
        Me.GroupBox1.Controls.Add(Me.txtChatSMTPHost)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.chkChatAllowGuests)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtChatGuestPort)
        Me.GroupBox1.Controls.Add(Me.txtChatGuestHost)
        Me.GroupBox1.Controls.Add(Me.chkChatGuestSSL)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(312, 247)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Guest Web Chat URL Details"
        '
        'txtChatSMTPPort
        '
        Me.txtChatSMTPPort.Location = New System.Drawing.Point(95, 210)
        Me.txtChatSMTPPort.Name = "txtChatSMTPPort"
        Me.txtChatSMTPPort.Size = New System.Drawing.Size(83, 20)
        Me.txtChatSMTPPort.TabIndex = 31
        '
        'txtChatSMTPHost
        '
        Me.txtChatSMTPHost.Location = New System.Drawing.Point(95, 181)
        Me.txtChatSMTPHost.Name = "txtChatSMTPHost"
        Me.txtChatSMTPHost.Size = New System.Drawing.Size(192, 20)
        Me.txtChatSMTPHost.TabIndex = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 213)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "SMTP Port:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "SMTP Host:"
        '
        'chkChatAllowGuests
        '
        Me.chkChatAllowGuests.AutoSize = True
        Me.chkChatAllowGuests.Location = New System.Drawing.Point(9, 152)
        Me.chkChatAllowGuests.Name = "chkChatAllowGuests"
        Me.chkChatAllowGuests.Size = New System.Drawing.Size(255, 17)
        Me.chkChatAllowGuests.TabIndex = 29
        Me.chkChatAllowGuests.Text = "Allow invitations to be sent to external chat users"
        Me.chkChatAllowGuests.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(304, 64)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "XMPP can send emails to external addresses requesting participation in chat sessi" & _
            "ons. These options set the guest chat URL used when inviting external users. Thi" & _
            "s must be a valid webmail host name."
        '
        'txtChatGuestPort
        '
        Me.txtChatGuestPort.Location = New System.Drawing.Point(95, 114)
        Me.txtChatGuestPort.Name = "txtChatGuestPort"
        Me.txtChatGuestPort.Size = New System.Drawing.Size(83, 20)
        Me.txtChatGuestPort.TabIndex = 21
        '
        'txtChatGuestHost
        '
        Me.txtChatGuestHost.Location = New System.Drawing.Point(95, 85)
        Me.txtChatGuestHost.Name = "txtChatGuestHost"
        Me.txtChatGuestHost.Size = New System.Drawing.Size(192, 20)
        Me.txtChatGuestHost.TabIndex = 20
        '
        'chkChatGuestSSL
        '
        Me.chkChatGuestSSL.AutoSize = True
        Me.chkChatGuestSSL.Location = New System.Drawing.Point(219, 117)
        Me.chkChatGuestSSL.Name = "chkChatGuestSSL"
        Me.chkChatGuestSSL.Size = New System.Drawing.Size(68, 17)
        Me.chkChatGuestSSL.TabIndex = 22
        Me.chkChatGuestSSL.Text = "Use SSL"
        Me.chkChatGuestSSL.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 117)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "Guest Chat Port:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Guest Chat Host:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtUploadPort)
        Me.GroupBox2.Controls.Add(Me.txtUploadHost)
        Me.GroupBox2.Controls.Add(Me.chkUploadSSL)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 261)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(312, 137)
        Me.GroupBox2.TabIndex = 27
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "HTTP Upload"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(300, 47)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "This sets the URL used by clients that support the HTTP Upload method of file tra" & _
            "nsfer. Usually the host would be the webmail hostname."
        '
        'txtUploadPort
        '
        Me.txtUploadPort.Location = New System.Drawing.Point(95, 97)
        Me.txtUploadPort.Name = "txtUploadPort"
        Me.txtUploadPort.Size = New System.Drawing.Size(83, 20)
        Me.txtUploadPort.TabIndex = 21
        '
        'txtUploadHost
        '
        Me.txtUploadHost.Location = New System.Drawing.Point(95, 68)
        Me.txtUploadHost.Name = "txtUploadHost"
        Me.txtUploadHost.Size = New System.Drawing.Size(192, 20)
        Me.txtUploadHost.TabIndex = 20
        '
        'chkUploadSSL
        '
        Me.chkUploadSSL.AutoSize = True
        Me.chkUploadSSL.Location = New System.Drawing.Point(219, 100)
        Me.chkUploadSSL.Name = "chkUploadSSL"
        Me.chkUploadSSL.Size = New System.Drawing.Size(68, 17)
        Me.chkUploadSSL.TabIndex = 22
        Me.chkUploadSSL.Text = "Use SSL"
        Me.chkUploadSSL.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 100)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 13)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Port:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 71)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 13)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "Host:"
        '
        'ppgXMPPRemote
        '
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ppgXMPPRemote"
        Me.Size = New System.Drawing.Size(331, 410)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtChatSMTPPort As System.Windows.Forms.TextBox
    Friend WithEvents txtChatSMTPHost As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkChatAllowGuests As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtChatGuestPort As System.Windows.Forms.TextBox
    Friend WithEvents txtChatGuestHost As System.Windows.Forms.TextBox
    Friend WithEvents chkChatGuestSSL As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtUploadPort As System.Windows.Forms.TextBox
    Friend WithEvents txtUploadHost As System.Windows.Forms.TextBox
    Friend WithEvents chkUploadSSL As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
