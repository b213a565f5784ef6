<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgSSL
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
	Friend WithEvents lstCertificates As System.Windows.Forms.ComboBox
	Friend WithEvents lblSSLCertificate As System.Windows.Forms.Label
	Friend WithEvents lblDescription As System.Windows.Forms.Label
	Friend WithEvents LblDescriptionDetail As System.Windows.Forms.Label
	Friend WithEvents lblDescriptionSub2 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
Me.lstCertificates = New System.Windows.Forms.ComboBox
Me.lblSSLCertificate = New System.Windows.Forms.Label
Me.lblDescription = New System.Windows.Forms.Label
Me.LblDescriptionDetail = New System.Windows.Forms.Label
Me.lblDescriptionSub2 = New System.Windows.Forms.Label
Me.chkSNI = New System.Windows.Forms.CheckBox
CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'lstCertificates
'
Me.lstCertificates.Cursor = System.Windows.Forms.Cursors.Default
Me.lstCertificates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.lstCertificates.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lstCertificates.Location = New System.Drawing.Point(8, 176)
Me.lstCertificates.Name = "lstCertificates"
Me.lstCertificates.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lstCertificates.Size = New System.Drawing.Size(286, 21)
Me.lstCertificates.Sorted = True
Me.lstCertificates.TabIndex = 0
'
'lblSSLCertificate
'
Me.lblSSLCertificate.Cursor = System.Windows.Forms.Cursors.Default
Me.lblSSLCertificate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblSSLCertificate.Location = New System.Drawing.Point(8, 160)
Me.lblSSLCertificate.Name = "lblSSLCertificate"
Me.lblSSLCertificate.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblSSLCertificate.Size = New System.Drawing.Size(162, 13)
Me.lblSSLCertificate.TabIndex = 4
Me.lblSSLCertificate.Text = "Default SSL Certificate:"
'
'lblDescription
'
Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblDescription.Location = New System.Drawing.Point(8, 8)
Me.lblDescription.Name = "lblDescription"
Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDescription.Size = New System.Drawing.Size(313, 59)
Me.lblDescription.TabIndex = 3
Me.lblDescription.Text = "CylaTia services can be configured to provide secure communications via SSL/TLS" & _
". Certificates need to be installed on the server using the Windows Certificates " & _
"control panel applet."
'
'LblDescriptionDetail
'
Me.LblDescriptionDetail.Cursor = System.Windows.Forms.Cursors.Default
Me.LblDescriptionDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.LblDescriptionDetail.Location = New System.Drawing.Point(8, 72)
Me.LblDescriptionDetail.Name = "LblDescriptionDetail"
Me.LblDescriptionDetail.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.LblDescriptionDetail.Size = New System.Drawing.Size(315, 38)
Me.LblDescriptionDetail.TabIndex = 2
Me.LblDescriptionDetail.Text = "Note: For more information on registering SSL certificates on your server, please" & _
" refer to the CylaTia user manual."
'
'lblDescriptionSub2
'
Me.lblDescriptionSub2.Cursor = System.Windows.Forms.Cursors.Default
Me.lblDescriptionSub2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblDescriptionSub2.Location = New System.Drawing.Point(8, 112)
Me.lblDescriptionSub2.Name = "lblDescriptionSub2"
Me.lblDescriptionSub2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblDescriptionSub2.Size = New System.Drawing.Size(311, 33)
Me.lblDescriptionSub2.TabIndex = 1
Me.lblDescriptionSub2.Text = "The certificate selected below will be used as the default SSL certificate for any" & _
" CylaTia services."
'
'chkSNI
'
Me.chkSNI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
Me.chkSNI.Location = New System.Drawing.Point(8, 203)
Me.chkSNI.Name = "chkSNI"
Me.chkSNI.Size = New System.Drawing.Size(294, 75)
Me.chkSNI.TabIndex = 5
Me.chkSNI.Text = "Use requested SSL certificate if possible for non-IIS services (SNI). Default cert" & _
"ificate will be used if a match not available. SNI for web services is configured" & _
" under IIS control panel applet."
Me.chkSNI.UseVisualStyleBackColor = True
'
'ppgSSL
'
Me.Controls.Add(Me.chkSNI)
Me.Controls.Add(Me.lstCertificates)
Me.Controls.Add(Me.lblSSLCertificate)
Me.Controls.Add(Me.lblDescription)
Me.Controls.Add(Me.LblDescriptionDetail)
Me.Controls.Add(Me.lblDescriptionSub2)
Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Name = "ppgSSL"
Me.Size = New System.Drawing.Size(328, 307)
CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)

End Sub
	Friend WithEvents chkSNI As System.Windows.Forms.CheckBox
#End Region
End Class
