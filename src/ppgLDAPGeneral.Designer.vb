<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgLDAPGeneral
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    'UserControl1 overrides dispose to clean up the component list.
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
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstSource = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkAllowContacts = New System.Windows.Forms.CheckBox()
        Me.chkReturn = New System.Windows.Forms.CheckBox()
        Me.chkReturnDirectory = New System.Windows.Forms.CheckBox()
        Me.chkDebugLogging = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(9, 64)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(320, 61)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "The LDAP service can publish only those e-mail addresses added to the postoffice " & _
            "directory or it can publish all postoffice e-mail addresses."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(133, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Source and return method:"
        '
        'lstSource
        '
        Me.lstSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstSource.FormattingEnabled = True
        Me.lstSource.Location = New System.Drawing.Point(12, 30)
        Me.lstSource.Name = "lstSource"
        Me.lstSource.Size = New System.Drawing.Size(317, 21)
        Me.lstSource.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 181)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(320, 44)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Note: If you change this setting, you will need to restart the CylaTia LDAP Se" & _
            "rvice before the setting change becomes effective."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.chkAllowContacts)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 237)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(317, 100)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(235, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "cn=contacts,cn=mailboxname,o=postofficename"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(7, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(304, 42)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Allows users to access their personal contacts on the server with an LDAP client." & _
            " The required search base that should be configured in the LDAP client is format" & _
            "ted as:"
        '
        'chkAllowContacts
        '
        Me.chkAllowContacts.AutoSize = True
        Me.chkAllowContacts.Location = New System.Drawing.Point(7, 2)
        Me.chkAllowContacts.Name = "chkAllowContacts"
        Me.chkAllowContacts.Size = New System.Drawing.Size(203, 17)
        Me.chkAllowContacts.TabIndex = 0
        Me.chkAllowContacts.Text = "Allow users to view personal contacts"
        '
        'chkReturn
        '
        Me.chkReturn.AutoSize = True
        Me.chkReturn.Location = New System.Drawing.Point(12, 128)
        Me.chkReturn.Name = "chkReturn"
        Me.chkReturn.Size = New System.Drawing.Size(217, 17)
        Me.chkReturn.TabIndex = 5
        Me.chkReturn.Text = "Also return mail attribute as proxyaddress"
        Me.chkReturn.UseVisualStyleBackColor = True
        '
        'chkReturnDirectory
        '
        Me.chkReturnDirectory.AutoSize = True
        Me.chkReturnDirectory.Location = New System.Drawing.Point(12, 152)
        Me.chkReturnDirectory.Name = "chkReturnDirectory"
        Me.chkReturnDirectory.Size = New System.Drawing.Size(265, 17)
        Me.chkReturnDirectory.TabIndex = 6
        Me.chkReturnDirectory.Text = "Return directory entries for those without mailboxes"
        Me.chkReturnDirectory.UseVisualStyleBackColor = True
        '
        'chkDebugLogging
        '
        Me.chkDebugLogging.AutoSize = True
        Me.chkDebugLogging.Location = New System.Drawing.Point(16, 350)
        Me.chkDebugLogging.Name = "chkDebugLogging"
        Me.chkDebugLogging.Size = New System.Drawing.Size(129, 17)
        Me.chkDebugLogging.TabIndex = 7
        Me.chkDebugLogging.Text = "Enable debug logging"
        Me.chkDebugLogging.UseVisualStyleBackColor = True
        '
        'ppgLDAPGeneral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkDebugLogging)
        Me.Controls.Add(Me.chkReturnDirectory)
        Me.Controls.Add(Me.chkReturn)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lstSource)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblInfo)
        Me.Name = "ppgLDAPGeneral"
        Me.Size = New System.Drawing.Size(348, 380)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstSource As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkAllowContacts As System.Windows.Forms.CheckBox
    Friend WithEvents chkReturn As System.Windows.Forms.CheckBox
    Friend WithEvents chkReturnDirectory As System.Windows.Forms.CheckBox
    Friend WithEvents chkDebugLogging As System.Windows.Forms.CheckBox
End Class
