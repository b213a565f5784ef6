<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgAdvertising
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
	Friend WithEvents chkDisplayBannersInWebMail As System.Windows.Forms.CheckBox
	Friend WithEvents chkPostofficeAdminsCanSubscribe As System.Windows.Forms.CheckBox
	Friend WithEvents chkEnableCampaignManagement As System.Windows.Forms.CheckBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ppgAdvertising))
    Me.components = New System.ComponentModel.Container
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
    Me.chkDisplayBannersInWebMail = New System.Windows.Forms.CheckBox
    Me.chkPostofficeAdminsCanSubscribe = New System.Windows.Forms.CheckBox
    Me.chkEnableCampaignManagement = New System.Windows.Forms.CheckBox
    Me.SuspendLayout()
    '
    'ToolTip1
    '
    Me.ToolTip1.Active = True
    '
    'ppgAdvertising
    '
    Me.Text = "Advertising"
    Me.ClientSize = New System.Drawing.Size(320, 240)
    Me.Location = New System.Drawing.Point(0, 0)
    Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Name = "ppgAdvertising"
    '
    'chkDisplayBannersInWebMail
    '
    Me.chkDisplayBannersInWebMail.Text = "Display advertising banners in web mail"
    Me.chkDisplayBannersInWebMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkDisplayBannersInWebMail.Size = New System.Drawing.Size(289, 17)
    Me.chkDisplayBannersInWebMail.Location = New System.Drawing.Point(16, 96)
    Me.chkDisplayBannersInWebMail.TabIndex = 2
    Me.chkDisplayBannersInWebMail.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.chkDisplayBannersInWebMail.FlatStyle = System.Windows.Forms.FlatStyle.Standard
    Me.chkDisplayBannersInWebMail.CausesValidation = True
    Me.chkDisplayBannersInWebMail.Enabled = True
    Me.chkDisplayBannersInWebMail.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkDisplayBannersInWebMail.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkDisplayBannersInWebMail.Appearance = System.Windows.Forms.Appearance.Normal
    Me.chkDisplayBannersInWebMail.TabStop = True
    Me.chkDisplayBannersInWebMail.CheckState = System.Windows.Forms.CheckState.Unchecked
    Me.chkDisplayBannersInWebMail.Visible = True
    Me.chkDisplayBannersInWebMail.Name = "chkDisplayBannersInWebMail"
    '
    'chkPostofficeAdminsCanSubscribe
    '
    Me.chkPostofficeAdminsCanSubscribe.Text = "Allow Postoffice administrators to subscribe to campaigns"
    Me.chkPostofficeAdminsCanSubscribe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkPostofficeAdminsCanSubscribe.Size = New System.Drawing.Size(297, 17)
    Me.chkPostofficeAdminsCanSubscribe.Location = New System.Drawing.Point(16, 64)
    Me.chkPostofficeAdminsCanSubscribe.TabIndex = 1
    Me.chkPostofficeAdminsCanSubscribe.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.chkPostofficeAdminsCanSubscribe.FlatStyle = System.Windows.Forms.FlatStyle.Standard
    Me.chkPostofficeAdminsCanSubscribe.CausesValidation = True
    Me.chkPostofficeAdminsCanSubscribe.Enabled = True
    Me.chkPostofficeAdminsCanSubscribe.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkPostofficeAdminsCanSubscribe.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkPostofficeAdminsCanSubscribe.Appearance = System.Windows.Forms.Appearance.Normal
    Me.chkPostofficeAdminsCanSubscribe.TabStop = True
    Me.chkPostofficeAdminsCanSubscribe.CheckState = System.Windows.Forms.CheckState.Unchecked
    Me.chkPostofficeAdminsCanSubscribe.Visible = True
    Me.chkPostofficeAdminsCanSubscribe.Name = "chkPostofficeAdminsCanSubscribe"
    '
    'chkEnableCampaignManagement
    '
    Me.chkEnableCampaignManagement.Text = "Enable Campaign Management in web administration"
    Me.chkEnableCampaignManagement.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkEnableCampaignManagement.Size = New System.Drawing.Size(297, 17)
    Me.chkEnableCampaignManagement.Location = New System.Drawing.Point(16, 32)
    Me.chkEnableCampaignManagement.TabIndex = 0
    Me.chkEnableCampaignManagement.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.chkEnableCampaignManagement.FlatStyle = System.Windows.Forms.FlatStyle.Standard
    Me.chkEnableCampaignManagement.CausesValidation = True
    Me.chkEnableCampaignManagement.Enabled = True
    Me.chkEnableCampaignManagement.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkEnableCampaignManagement.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkEnableCampaignManagement.Appearance = System.Windows.Forms.Appearance.Normal
    Me.chkEnableCampaignManagement.TabStop = True
    Me.chkEnableCampaignManagement.CheckState = System.Windows.Forms.CheckState.Unchecked
    Me.chkEnableCampaignManagement.Visible = True
    Me.chkEnableCampaignManagement.Name = "chkEnableCampaignManagement"
    '
    'ppgAdvertising
    '
    Me.Controls.Add(Me.chkDisplayBannersInWebMail)
    Me.Controls.Add(Me.chkPostofficeAdminsCanSubscribe)
    Me.Controls.Add(Me.chkEnableCampaignManagement)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
#End Region 
End Class
