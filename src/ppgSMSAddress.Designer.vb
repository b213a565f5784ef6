<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgSMSAddress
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
	Friend WithEvents txtPhoneNumber As RestrictedInputTextBox
	Friend WithEvents txtMailbox As RestrictedInputTextBox
	Friend WithEvents cmbDomains As System.Windows.Forms.ComboBox
	Friend WithEvents lblAt As System.Windows.Forms.Label
	Friend WithEvents lblSMSAddressExplanation As System.Windows.Forms.Label
	Friend WithEvents lblEmailAddress As System.Windows.Forms.Label
	Friend WithEvents lblPhoneNumber As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgSMSAddress))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtPhoneNumber = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.txtMailbox = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.cmbDomains = New System.Windows.Forms.ComboBox
        Me.lblAt = New System.Windows.Forms.Label
        Me.lblSMSAddressExplanation = New System.Windows.Forms.Label
        Me.lblEmailAddress = New System.Windows.Forms.Label
        Me.lblPhoneNumber = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.AcceptsReturn = True
        Me.txtPhoneNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPhoneNumber.ErrorProvider = Nothing
        Me.txtPhoneNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneNumber.Location = New System.Drawing.Point(72, 77)
        Me.txtPhoneNumber.MaximumValue = Nothing
        Me.txtPhoneNumber.MaxLength = 0
        Me.txtPhoneNumber.MinimumValue = Nothing
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.RestrictionFunction = Nothing
        Me.txtPhoneNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPhoneNumber.Size = New System.Drawing.Size(257, 20)
        Me.txtPhoneNumber.TabIndex = 0
        '
        'txtMailbox
        '
        Me.txtMailbox.AcceptsReturn = True
        Me.txtMailbox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMailbox.ErrorProvider = Nothing
        Me.txtMailbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMailbox.Location = New System.Drawing.Point(72, 111)
        Me.txtMailbox.MaximumValue = Nothing
        Me.txtMailbox.MaxLength = 0
        Me.txtMailbox.MinimumValue = Nothing
        Me.txtMailbox.Name = "txtMailbox"
        Me.txtMailbox.RestrictionFunction = Nothing
        Me.txtMailbox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMailbox.Size = New System.Drawing.Size(108, 20)
        Me.txtMailbox.TabIndex = 1
        '
        'cmbDomains
        '
        Me.cmbDomains.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDomains.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDomains.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbDomains.Location = New System.Drawing.Point(202, 111)
        Me.cmbDomains.Name = "cmbDomains"
        Me.cmbDomains.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDomains.Size = New System.Drawing.Size(125, 21)
        Me.cmbDomains.TabIndex = 2
        '
        'lblAt
        '
        Me.lblAt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAt.Location = New System.Drawing.Point(184, 114)
        Me.lblAt.Name = "lblAt"
        Me.lblAt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAt.Size = New System.Drawing.Size(20, 17)
        Me.lblAt.TabIndex = 3
        Me.lblAt.Text = "@"
        '
        'lblSMSAddressExplanation
        '
        Me.lblSMSAddressExplanation.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSMSAddressExplanation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSMSAddressExplanation.Location = New System.Drawing.Point(8, 7)
        Me.lblSMSAddressExplanation.Name = "lblSMSAddressExplanation"
        Me.lblSMSAddressExplanation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSMSAddressExplanation.Size = New System.Drawing.Size(331, 67)
        Me.lblSMSAddressExplanation.TabIndex = 6
        Me.lblSMSAddressExplanation.Text = resources.GetString("lblSMSAddressExplanation.Text")
        '
        'lblEmailAddress
        '
        Me.lblEmailAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEmailAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmailAddress.Location = New System.Drawing.Point(9, 111)
        Me.lblEmailAddress.Name = "lblEmailAddress"
        Me.lblEmailAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEmailAddress.Size = New System.Drawing.Size(43, 17)
        Me.lblEmailAddress.TabIndex = 5
        Me.lblEmailAddress.Text = "Email:"
        '
        'lblPhoneNumber
        '
        Me.lblPhoneNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhoneNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhoneNumber.Location = New System.Drawing.Point(9, 79)
        Me.lblPhoneNumber.Name = "lblPhoneNumber"
        Me.lblPhoneNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhoneNumber.Size = New System.Drawing.Size(65, 17)
        Me.lblPhoneNumber.TabIndex = 4
        Me.lblPhoneNumber.Text = "Phone No:"
        '
        'ppgSMSAddress
        '
        Me.Controls.Add(Me.txtPhoneNumber)
        Me.Controls.Add(Me.txtMailbox)
        Me.Controls.Add(Me.cmbDomains)
        Me.Controls.Add(Me.lblAt)
        Me.Controls.Add(Me.lblSMSAddressExplanation)
        Me.Controls.Add(Me.lblEmailAddress)
        Me.Controls.Add(Me.lblPhoneNumber)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgSMSAddress"
        Me.Size = New System.Drawing.Size(348, 168)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region
End Class
