<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgDomainKeysSystem
    Inherits GenericPropertyPageControl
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
    Friend WithEvents chkEnableDKIM As System.Windows.Forms.CheckBox
    Friend WithEvents lblDomainSystemOverview As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ppgDomainKeysSystem))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.chkEnableDKIM = New System.Windows.Forms.CheckBox()
        Me.lblDomainSystemOverview = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'ppgDomainKeysSystem
        '
        Me.Text = "PropertyPage1"
        Me.ClientSize = New System.Drawing.Size(320, 240)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgDomainKeysSystem"
        '
        'chkEnableDKIM
        '
        Me.chkEnableDKIM.Text = "Enable DomainKeys Identified Mail (DKIM) functionality on this server"
        Me.chkEnableDKIM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnableDKIM.Size = New System.Drawing.Size(297, 33)
        Me.chkEnableDKIM.Location = New System.Drawing.Point(8, 104)
        Me.chkEnableDKIM.TabIndex = 1
        Me.chkEnableDKIM.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkEnableDKIM.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.chkEnableDKIM.CausesValidation = True
        Me.chkEnableDKIM.Enabled = True
        Me.chkEnableDKIM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnableDKIM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnableDKIM.Appearance = System.Windows.Forms.Appearance.Normal
        Me.chkEnableDKIM.TabStop = True
        Me.chkEnableDKIM.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.chkEnableDKIM.Visible = True
        Me.chkEnableDKIM.Name = "chkEnableDKIM"
        '
        'lblDomainSystemOverview
        '
        Me.lblDomainSystemOverview.Text = "DomainKeys is a spam prevention mechanism that involves signing of outgoing messag" & _
            "es and the validation of incoming messages. The signing of messages allows others" & _
            " to validate the authenticity of messages sent from your domain. The inbound veri" & _
            "fication of messages is effective in reducing forged or junk e-mail."
        Me.lblDomainSystemOverview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDomainSystemOverview.Size = New System.Drawing.Size(305, 81)
        Me.lblDomainSystemOverview.Location = New System.Drawing.Point(8, 8)
        Me.lblDomainSystemOverview.TabIndex = 0
        Me.lblDomainSystemOverview.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblDomainSystemOverview.Enabled = True
        Me.lblDomainSystemOverview.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDomainSystemOverview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDomainSystemOverview.UseMnemonic = True
        Me.lblDomainSystemOverview.Visible = True
        Me.lblDomainSystemOverview.AutoSize = False
        Me.lblDomainSystemOverview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDomainSystemOverview.Name = "lblDomainSystemOverview"
        '
        'ppgDomainKeysSystem
        '
        Me.Controls.Add(chkEnableDKIM)
        Me.Controls.Add(lblDomainSystemOverview)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
