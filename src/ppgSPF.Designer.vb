Partial Class ppgSPF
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
	Friend WithEvents txtNonePolicy As System.Windows.Forms.TextBox
	Friend WithEvents chkNonePolicy As System.Windows.Forms.CheckBox
	Friend WithEvents chkBlock As System.Windows.Forms.CheckBox
	Friend WithEvents chkPassLocal As System.Windows.Forms.CheckBox
	Friend WithEvents txtLocalPolicy As RestrictedInputTextBox
	Friend WithEvents chkLocalPolicy As System.Windows.Forms.CheckBox
	Friend WithEvents chkEnable As System.Windows.Forms.CheckBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.txtNonePolicy = New System.Windows.Forms.TextBox
		Me.chkNonePolicy = New System.Windows.Forms.CheckBox
		Me.chkBlock = New System.Windows.Forms.CheckBox
		Me.chkPassLocal = New System.Windows.Forms.CheckBox
		Me.txtLocalPolicy = New CylaTia.Administration.Console.RestrictedInputTextBox
		Me.chkLocalPolicy = New System.Windows.Forms.CheckBox
		Me.chkEnable = New System.Windows.Forms.CheckBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.chkAllForAuthenticated = New System.Windows.Forms.CheckBox
		Me.chkFailureMessage = New System.Windows.Forms.CheckBox
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.chkMX = New System.Windows.Forms.CheckBox
		Me.chkUseForwards = New System.Windows.Forms.CheckBox
		Me.chkAddForAuthenticated = New System.Windows.Forms.CheckBox
		Me.cmdActions = New System.Windows.Forms.Button
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Frame1
		'
		Me.Frame1.Controls.Add(Me.txtNonePolicy)
		Me.Frame1.Controls.Add(Me.chkNonePolicy)
		Me.Frame1.Controls.Add(Me.chkBlock)
		Me.Frame1.Controls.Add(Me.chkPassLocal)
		Me.Frame1.Controls.Add(Me.txtLocalPolicy)
		Me.Frame1.Controls.Add(Me.chkLocalPolicy)
		Me.Frame1.Controls.Add(Me.chkEnable)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.Location = New System.Drawing.Point(8, 16)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(337, 273)
		Me.Frame1.TabIndex = 7
		Me.Frame1.TabStop = False
		'
		'txtNonePolicy
		'
		Me.txtNonePolicy.AcceptsReturn = True
		Me.txtNonePolicy.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNonePolicy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtNonePolicy.Location = New System.Drawing.Point(40, 240)
		Me.txtNonePolicy.MaxLength = 1024
		Me.txtNonePolicy.Name = "txtNonePolicy"
		Me.txtNonePolicy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNonePolicy.Size = New System.Drawing.Size(257, 20)
		Me.txtNonePolicy.TabIndex = 6
		'
		'chkNonePolicy
		'
		Me.chkNonePolicy.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkNonePolicy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNonePolicy.Location = New System.Drawing.Point(16, 184)
		Me.chkNonePolicy.Name = "chkNonePolicy"
		Me.chkNonePolicy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkNonePolicy.Size = New System.Drawing.Size(297, 17)
		Me.chkNonePolicy.TabIndex = 5
		Me.chkNonePolicy.Text = "Apply best-guess policy for domains without SPF records"
		'
		'chkBlock
		'
		Me.chkBlock.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBlock.Location = New System.Drawing.Point(16, 32)
		Me.chkBlock.Name = "chkBlock"
		Me.chkBlock.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBlock.Size = New System.Drawing.Size(305, 17)
		Me.chkBlock.TabIndex = 1
		Me.chkBlock.Text = "Reject emails from connections which fail SPF"
		'
		'chkPassLocal
		'
		Me.chkPassLocal.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPassLocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPassLocal.Location = New System.Drawing.Point(16, 56)
		Me.chkPassLocal.Name = "chkPassLocal"
		Me.chkPassLocal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPassLocal.Size = New System.Drawing.Size(305, 25)
		Me.chkPassLocal.TabIndex = 2
		Me.chkPassLocal.Text = "Don't check connections from local IP addresses"
		'
		'txtLocalPolicy
		'
		Me.txtLocalPolicy.AcceptsReturn = True
		Me.txtLocalPolicy.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLocalPolicy.ErrorProvider = Nothing
		Me.txtLocalPolicy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLocalPolicy.Location = New System.Drawing.Point(40, 152)
		Me.txtLocalPolicy.MaximumValue = Nothing
		Me.txtLocalPolicy.MaxLength = 1024
		Me.txtLocalPolicy.MinimumValue = Nothing
		Me.txtLocalPolicy.Name = "txtLocalPolicy"
		Me.txtLocalPolicy.RestrictionFunction = Nothing
		Me.txtLocalPolicy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLocalPolicy.Size = New System.Drawing.Size(257, 20)
		Me.txtLocalPolicy.TabIndex = 4
		'
		'chkLocalPolicy
		'
		Me.chkLocalPolicy.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLocalPolicy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkLocalPolicy.Location = New System.Drawing.Point(16, 88)
		Me.chkLocalPolicy.Name = "chkLocalPolicy"
		Me.chkLocalPolicy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLocalPolicy.Size = New System.Drawing.Size(217, 17)
		Me.chkLocalPolicy.TabIndex = 3
		Me.chkLocalPolicy.Text = "Enable local SPF whitelist policy"
		'
		'chkEnable
		'
		Me.chkEnable.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkEnable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkEnable.Location = New System.Drawing.Point(8, 0)
		Me.chkEnable.Name = "chkEnable"
		Me.chkEnable.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkEnable.Size = New System.Drawing.Size(260, 17)
		Me.chkEnable.TabIndex = 0
		Me.chkEnable.Text = "Enable SPF (Sender Policy Framework) checking"
		'
		'Label2
		'
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(40, 208)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(281, 33)
		Me.Label2.TabIndex = 16
		Me.Label2.Text = "This policy will be applied to all domains that do not have a SPF record."
		'
		'Label1
		'
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(40, 112)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(281, 49)
		Me.Label1.TabIndex = 15
		Me.Label1.Text = "The whitelist policy is applied after the 'all' keyword is found. Use this to add" & _
			" your own possible denials to inbound connections."
		'
		'chkAllForAuthenticated
		'
		Me.chkAllForAuthenticated.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAllForAuthenticated.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAllForAuthenticated.Location = New System.Drawing.Point(440, 88)
		Me.chkAllForAuthenticated.Name = "chkAllForAuthenticated"
		Me.chkAllForAuthenticated.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAllForAuthenticated.Size = New System.Drawing.Size(257, 17)
		Me.chkAllForAuthenticated.TabIndex = 8
		Me.chkAllForAuthenticated.Text = "Don't reject failures for authenticated senders"
		'
		'chkFailureMessage
		'
		Me.chkFailureMessage.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFailureMessage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFailureMessage.Location = New System.Drawing.Point(440, 112)
		Me.chkFailureMessage.Name = "chkFailureMessage"
		Me.chkFailureMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFailureMessage.Size = New System.Drawing.Size(145, 17)
		Me.chkFailureMessage.TabIndex = 9
		Me.chkFailureMessage.Text = "Custom failure message"
		'
		'Text1
		'
		Me.Text1.AcceptsReturn = True
		Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Text1.Enabled = False
		Me.Text1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Text1.Location = New System.Drawing.Point(488, 136)
		Me.Text1.MaxLength = 0
		Me.Text1.Name = "Text1"
		Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text1.Size = New System.Drawing.Size(209, 20)
		Me.Text1.TabIndex = 10
		Me.Text1.Visible = False
		'
		'chkMX
		'
		Me.chkMX.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMX.Enabled = False
		Me.chkMX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMX.Location = New System.Drawing.Point(440, 216)
		Me.chkMX.Name = "chkMX"
		Me.chkMX.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMX.Size = New System.Drawing.Size(193, 17)
		Me.chkMX.TabIndex = 11
		Me.chkMX.Text = "Allow backup mail servers"
		Me.chkMX.Visible = False
		'
		'chkUseForwards
		'
		Me.chkUseForwards.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUseForwards.Enabled = False
		Me.chkUseForwards.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUseForwards.Location = New System.Drawing.Point(440, 192)
		Me.chkUseForwards.Name = "chkUseForwards"
		Me.chkUseForwards.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUseForwards.Size = New System.Drawing.Size(185, 17)
		Me.chkUseForwards.TabIndex = 12
		Me.chkUseForwards.Text = "Enable trusted-forwards.org"
		Me.chkUseForwards.Visible = False
		'
		'chkAddForAuthenticated
		'
		Me.chkAddForAuthenticated.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAddForAuthenticated.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAddForAuthenticated.Location = New System.Drawing.Point(432, 360)
		Me.chkAddForAuthenticated.Name = "chkAddForAuthenticated"
		Me.chkAddForAuthenticated.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAddForAuthenticated.Size = New System.Drawing.Size(233, 17)
		Me.chkAddForAuthenticated.TabIndex = 14
		Me.chkAddForAuthenticated.Text = "Also add headers for authenticated senders "
		'
		'cmdActions
		'
		Me.cmdActions.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdActions.Enabled = False
		Me.cmdActions.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdActions.Location = New System.Drawing.Point(464, 320)
		Me.cmdActions.Name = "cmdActions"
		Me.cmdActions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdActions.Size = New System.Drawing.Size(121, 25)
		Me.cmdActions.TabIndex = 13
		Me.cmdActions.Text = "Actions..."
		Me.cmdActions.Visible = False
		'
		'ppgSPF
		'
		Me.Controls.Add(Me.chkAddForAuthenticated)
		Me.Controls.Add(Me.cmdActions)
		Me.Controls.Add(Me.chkUseForwards)
		Me.Controls.Add(Me.chkMX)
		Me.Controls.Add(Me.Text1)
		Me.Controls.Add(Me.chkFailureMessage)
		Me.Controls.Add(Me.chkAllForAuthenticated)
		Me.Controls.Add(Me.Frame1)
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Name = "ppgSPF"
		Me.Size = New System.Drawing.Size(353, 309)
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents chkAllForAuthenticated As System.Windows.Forms.CheckBox
	Friend WithEvents chkFailureMessage As System.Windows.Forms.CheckBox
	Friend WithEvents Text1 As System.Windows.Forms.TextBox
	Friend WithEvents chkMX As System.Windows.Forms.CheckBox
	Friend WithEvents chkUseForwards As System.Windows.Forms.CheckBox
	Friend WithEvents chkAddForAuthenticated As System.Windows.Forms.CheckBox
	Friend WithEvents cmdActions As System.Windows.Forms.Button
#End Region

End Class
