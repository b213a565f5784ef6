<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIPBindingDetail
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cboPostoffice As System.Windows.Forms.ComboBox
	Public WithEvents ckkAccountBinding As System.Windows.Forms.CheckBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents lblAccountName As System.Windows.Forms.Label
	Public WithEvents frmDomainAccount As System.Windows.Forms.GroupBox
	Public WithEvents txtDomainName As System.Windows.Forms.TextBox
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents fmHostName As System.Windows.Forms.GroupBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents LblCurrentIPAddress As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIPBindingDetail))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmDomainAccount = New System.Windows.Forms.GroupBox
        Me.cboPostoffice = New System.Windows.Forms.ComboBox
        Me.ckkAccountBinding = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblAccountName = New System.Windows.Forms.Label
        Me.fmHostName = New System.Windows.Forms.GroupBox
        Me.txtDomainName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.LblCurrentIPAddress = New System.Windows.Forms.Label
        Me.SSLCertificateContainer = New System.Windows.Forms.GroupBox
        Me.SSLCertificatesList = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.frSmarthost = New System.Windows.Forms.GroupBox
        Me.txtIP = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkSmarthost = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.frmDomainAccount.SuspendLayout()
        Me.fmHostName.SuspendLayout()
        Me.SSLCertificateContainer.SuspendLayout()
        Me.frSmarthost.SuspendLayout()
        Me.SuspendLayout()
        '
        'frmDomainAccount
        '
        Me.frmDomainAccount.Controls.Add(Me.cboPostoffice)
        Me.frmDomainAccount.Controls.Add(Me.ckkAccountBinding)
        Me.frmDomainAccount.Controls.Add(Me.Label3)
        Me.frmDomainAccount.Controls.Add(Me.lblAccountName)
        Me.frmDomainAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmDomainAccount.Location = New System.Drawing.Point(9, 34)
        Me.frmDomainAccount.Name = "frmDomainAccount"
        Me.frmDomainAccount.Padding = New System.Windows.Forms.Padding(0)
        Me.frmDomainAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmDomainAccount.Size = New System.Drawing.Size(446, 128)
        Me.frmDomainAccount.TabIndex = 8
        Me.frmDomainAccount.TabStop = False
        Me.frmDomainAccount.Text = "IP Address Post Office Binding"
        '
        'cboPostoffice
        '
        Me.cboPostoffice.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPostoffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPostoffice.Location = New System.Drawing.Point(88, 89)
        Me.cboPostoffice.Name = "cboPostoffice"
        Me.cboPostoffice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPostoffice.Size = New System.Drawing.Size(267, 21)
        Me.cboPostoffice.TabIndex = 1
        '
        'ckkAccountBinding
        '
        Me.ckkAccountBinding.Cursor = System.Windows.Forms.Cursors.Default
        Me.ckkAccountBinding.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckkAccountBinding.Location = New System.Drawing.Point(11, 69)
        Me.ckkAccountBinding.Name = "ckkAccountBinding"
        Me.ckkAccountBinding.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckkAccountBinding.Size = New System.Drawing.Size(307, 21)
        Me.ckkAccountBinding.TabIndex = 0
        Me.ckkAccountBinding.Text = "Associate the post office below with the IP address"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(433, 69)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'lblAccountName
        '
        Me.lblAccountName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAccountName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccountName.Location = New System.Drawing.Point(29, 92)
        Me.lblAccountName.Name = "lblAccountName"
        Me.lblAccountName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAccountName.Size = New System.Drawing.Size(63, 19)
        Me.lblAccountName.TabIndex = 9
        Me.lblAccountName.Text = "Post office:"
        '
        'fmHostName
        '
        Me.fmHostName.Controls.Add(Me.txtDomainName)
        Me.fmHostName.Controls.Add(Me.Label2)
        Me.fmHostName.Controls.Add(Me.Label4)
        Me.fmHostName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmHostName.Location = New System.Drawing.Point(9, 168)
        Me.fmHostName.Name = "fmHostName"
        Me.fmHostName.Padding = New System.Windows.Forms.Padding(0)
        Me.fmHostName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmHostName.Size = New System.Drawing.Size(446, 112)
        Me.fmHostName.TabIndex = 5
        Me.fmHostName.TabStop = False
        Me.fmHostName.Text = "Host Name Binding"
        '
        'txtDomainName
        '
        Me.txtDomainName.AcceptsReturn = True
        Me.txtDomainName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDomainName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDomainName.Location = New System.Drawing.Point(88, 81)
        Me.txtDomainName.MaxLength = 0
        Me.txtDomainName.Name = "txtDomainName"
        Me.txtDomainName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDomainName.Size = New System.Drawing.Size(177, 20)
        Me.txtDomainName.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(64, 19)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Host Name:"
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(429, 68)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'cmdCancel
        '
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(375, 483)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(287, 483)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(98, 19)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Current IP Address:"
        '
        'LblCurrentIPAddress
        '
        Me.LblCurrentIPAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCurrentIPAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCurrentIPAddress.Location = New System.Drawing.Point(112, 8)
        Me.LblCurrentIPAddress.Name = "LblCurrentIPAddress"
        Me.LblCurrentIPAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCurrentIPAddress.Size = New System.Drawing.Size(127, 19)
        Me.LblCurrentIPAddress.TabIndex = 11
        Me.LblCurrentIPAddress.Text = "IP Address:"
        '
        'SSLCertificateContainer
        '
        Me.SSLCertificateContainer.Controls.Add(Me.SSLCertificatesList)
        Me.SSLCertificateContainer.Controls.Add(Me.Label5)
        Me.SSLCertificateContainer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SSLCertificateContainer.Location = New System.Drawing.Point(9, 286)
        Me.SSLCertificateContainer.Name = "SSLCertificateContainer"
        Me.SSLCertificateContainer.Size = New System.Drawing.Size(446, 108)
        Me.SSLCertificateContainer.TabIndex = 13
        Me.SSLCertificateContainer.TabStop = False
        Me.SSLCertificateContainer.Text = "SSL Certificate"
        '
        'SSLCertificatesList
        '
        Me.SSLCertificatesList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SSLCertificatesList.FormattingEnabled = True
        Me.SSLCertificatesList.Location = New System.Drawing.Point(14, 73)
        Me.SSLCertificatesList.Name = "SSLCertificatesList"
        Me.SSLCertificatesList.Size = New System.Drawing.Size(289, 21)
        Me.SSLCertificatesList.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(11, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(426, 75)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'frSmarthost
        '
        Me.frSmarthost.Controls.Add(Me.txtIP)
        Me.frSmarthost.Controls.Add(Me.Label7)
        Me.frSmarthost.Controls.Add(Me.chkSmarthost)
        Me.frSmarthost.Controls.Add(Me.Label6)
        Me.frSmarthost.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.frSmarthost.Location = New System.Drawing.Point(9, 400)
        Me.frSmarthost.Name = "frSmarthost"
        Me.frSmarthost.Size = New System.Drawing.Size(446, 77)
        Me.frSmarthost.TabIndex = 14
        Me.frSmarthost.TabStop = False
        '
        'txtIP
        '
        Me.txtIP.AcceptsReturn = True
        Me.txtIP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIP.Location = New System.Drawing.Point(88, 45)
        Me.txtIP.MaxLength = 0
        Me.txtIP.Name = "txtIP"
        Me.txtIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIP.Size = New System.Drawing.Size(177, 20)
        Me.txtIP.TabIndex = 24
        '
        'Label7
        '
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(26, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(64, 19)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "IP Address:"
        '
        'chkSmarthost
        '
        Me.chkSmarthost.AutoSize = True
        Me.chkSmarthost.Location = New System.Drawing.Point(9, 0)
        Me.chkSmarthost.Name = "chkSmarthost"
        Me.chkSmarthost.Size = New System.Drawing.Size(225, 17)
        Me.chkSmarthost.TabIndex = 23
        Me.chkSmarthost.Text = "Smarthost all outbound email for postoffice"
        Me.chkSmarthost.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(418, 27)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "You can forward all the email for this postoffice to the one remote IP address."
        '
        'frmIPBindingDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(463, 517)
        Me.Controls.Add(Me.frSmarthost)
        Me.Controls.Add(Me.SSLCertificateContainer)
        Me.Controls.Add(Me.frmDomainAccount)
        Me.Controls.Add(Me.fmHostName)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.LblCurrentIPAddress)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIPBindingDetail"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Domain IP bindings"
        Me.frmDomainAccount.ResumeLayout(False)
        Me.fmHostName.ResumeLayout(False)
        Me.fmHostName.PerformLayout()
        Me.SSLCertificateContainer.ResumeLayout(False)
        Me.frSmarthost.ResumeLayout(False)
        Me.frSmarthost.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SSLCertificateContainer As System.Windows.Forms.GroupBox
    Friend WithEvents SSLCertificatesList As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents frSmarthost As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents txtIP As System.Windows.Forms.TextBox
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkSmarthost As System.Windows.Forms.CheckBox
#End Region
End Class
