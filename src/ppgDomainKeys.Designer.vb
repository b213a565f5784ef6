<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgDomainKeys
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
    Friend WithEvents cmdConfigureDKIM As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDKIMOverview As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ppgDomainKeys))
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdConfigureDKIM = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDKIMOverview = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'ppgDomainKeys
        '
        Me.Text = "PropertyPage1"
        Me.ClientSize = New System.Drawing.Size(320, 240)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgDomainKeys"
        '
        'cmdConfigureDKIM
        '
        Me.cmdConfigureDKIM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdConfigureDKIM.Text = "Configure.."
        Me.cmdConfigureDKIM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfigureDKIM.Size = New System.Drawing.Size(105, 25)
        Me.cmdConfigureDKIM.Location = New System.Drawing.Point(104, 120)
        Me.cmdConfigureDKIM.TabIndex = 0
        Me.cmdConfigureDKIM.CausesValidation = True
        Me.cmdConfigureDKIM.Enabled = True
        Me.cmdConfigureDKIM.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConfigureDKIM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConfigureDKIM.TabStop = True
        Me.cmdConfigureDKIM.Name = "cmdConfigureDKIM"
        '
        'Label1
        '
        Me.Label1.Text = "The button below allows you to configure message signing for this domain."
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Size = New System.Drawing.Size(289, 33)
        Me.Label1.Location = New System.Drawing.Point(16, 72)
        Me.Label1.TabIndex = 2
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.Enabled = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.UseMnemonic = True
        Me.Label1.Visible = True
        Me.Label1.AutoSize = False
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Name = "Label1"
        '
        'lblDKIMOverview
        '
        Me.lblDKIMOverview.Text = "DomainKeys Identified Mail (DKIM) provides a mechanism of signing messages agains" & _
            "t keys published by the authoritive DNS server. This provides a means of validati" & _
            "ng the authenticity of the sender of the message."
        Me.lblDKIMOverview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDKIMOverview.Size = New System.Drawing.Size(289, 57)
        Me.lblDKIMOverview.Location = New System.Drawing.Point(16, 8)
        Me.lblDKIMOverview.TabIndex = 1
        Me.lblDKIMOverview.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblDKIMOverview.Enabled = True
        Me.lblDKIMOverview.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDKIMOverview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDKIMOverview.UseMnemonic = True
        Me.lblDKIMOverview.Visible = True
        Me.lblDKIMOverview.AutoSize = False
        Me.lblDKIMOverview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDKIMOverview.Name = "lblDKIMOverview"
        '
        'ppgDomainKeys
        '
        Me.Controls.Add(cmdConfigureDKIM)
        Me.Controls.Add(Label1)
        Me.Controls.Add(lblDKIMOverview)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
