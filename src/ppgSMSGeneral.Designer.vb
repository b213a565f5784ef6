<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgSMSGeneral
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
    Friend WithEvents chkOutboundUsage As System.Windows.Forms.CheckBox
    Friend WithEvents txtOutboundUsage As RestrictedInputTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents fmUsage As System.Windows.Forms.GroupBox
	Friend WithEvents cmdHelp As System.Windows.Forms.Button
	Friend WithEvents chkBoxRemoveOriginalBody As System.Windows.Forms.CheckBox
	Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
	Friend WithEvents CmbBoxGateway As System.Windows.Forms.ComboBox
    Friend WithEvents TxtMaxSMSMsg As RestrictedInputTextBox
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Frame4 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdConfig As System.Windows.Forms.Button
	Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtOutboundUsage = New RestrictedInputTextBox
        Me.TxtMaxSMSMsg = New RestrictedInputTextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cmdConfig = New System.Windows.Forms.Button
        Me.fmUsage = New System.Windows.Forms.GroupBox
        Me.chkOutboundUsage = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdHelp = New System.Windows.Forms.Button
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.chkBoxRemoveOriginalBody = New System.Windows.Forms.CheckBox
        Me.CmbBoxGateway = New System.Windows.Forms.ComboBox
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.fmUsage.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtOutboundUsage
        '
        Me.txtOutboundUsage.AcceptsReturn = True
        Me.txtOutboundUsage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutboundUsage.ErrorProvider = Nothing
        Me.txtOutboundUsage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutboundUsage.Location = New System.Drawing.Point(80, 27)
        Me.txtOutboundUsage.MaximumValue = Nothing
        Me.txtOutboundUsage.MaxLength = 0
        Me.txtOutboundUsage.MinimumValue = Nothing
        Me.txtOutboundUsage.Name = "txtOutboundUsage"
        Me.txtOutboundUsage.RestrictionFunction = Nothing
        Me.txtOutboundUsage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutboundUsage.Size = New System.Drawing.Size(49, 19)
        Me.txtOutboundUsage.TabIndex = 5
        Me.txtOutboundUsage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtOutboundUsage, "The maximum number of SMS messages an e-mail can be broken up into")
        '
        'TxtMaxSMSMsg
        '
        Me.TxtMaxSMSMsg.AcceptsReturn = True
        Me.TxtMaxSMSMsg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtMaxSMSMsg.ErrorProvider = Nothing
        Me.TxtMaxSMSMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMaxSMSMsg.Location = New System.Drawing.Point(80, 24)
        Me.TxtMaxSMSMsg.MaximumValue = Nothing
        Me.TxtMaxSMSMsg.MaxLength = 0
        Me.TxtMaxSMSMsg.MinimumValue = Nothing
        Me.TxtMaxSMSMsg.Name = "TxtMaxSMSMsg"
        Me.TxtMaxSMSMsg.RestrictionFunction = Nothing
        Me.TxtMaxSMSMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtMaxSMSMsg.Size = New System.Drawing.Size(49, 19)
        Me.TxtMaxSMSMsg.TabIndex = 2
        Me.TxtMaxSMSMsg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TxtMaxSMSMsg, "The maximum number of SMS messages an e-mail can be broken up into")
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.cmdConfig)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 16)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(329, 65)
        Me.Frame1.TabIndex = 9
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Gateway Used"
        Me.ToolTip1.SetToolTip(Me.Frame1, "7000")
        '
        'cmdConfig
        '
        Me.cmdConfig.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfig.Location = New System.Drawing.Point(224, 22)
        Me.cmdConfig.Name = "cmdConfig"
        Me.cmdConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConfig.Size = New System.Drawing.Size(86, 25)
        Me.cmdConfig.TabIndex = 1
        Me.cmdConfig.Text = "Configure..."
        '
        'fmUsage
        '
        Me.fmUsage.Controls.Add(Me.chkOutboundUsage)
        Me.fmUsage.Controls.Add(Me.txtOutboundUsage)
        Me.fmUsage.Controls.Add(Me.Label2)
        Me.fmUsage.Controls.Add(Me.Label1)
        Me.fmUsage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmUsage.Location = New System.Drawing.Point(7, 232)
        Me.fmUsage.Name = "fmUsage"
        Me.fmUsage.Padding = New System.Windows.Forms.Padding(0)
        Me.fmUsage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmUsage.Size = New System.Drawing.Size(329, 61)
        Me.fmUsage.TabIndex = 12
        Me.fmUsage.TabStop = False
        '
        'chkOutboundUsage
        '
        Me.chkOutboundUsage.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOutboundUsage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOutboundUsage.Location = New System.Drawing.Point(16, 0)
        Me.chkOutboundUsage.Name = "chkOutboundUsage"
        Me.chkOutboundUsage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOutboundUsage.Size = New System.Drawing.Size(157, 17)
        Me.chkOutboundUsage.TabIndex = 4
        Me.chkOutboundUsage.Text = "Limit Outbound Throughput"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(57, 17)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Maximum:"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(136, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(121, 17)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "messages per hour."
        '
        'cmdHelp
        '
        Me.cmdHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(240, 320)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelp.Size = New System.Drawing.Size(97, 25)
        Me.cmdHelp.TabIndex = 11
        Me.cmdHelp.Text = "Help..."
        Me.cmdHelp.Visible = False
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.chkBoxRemoveOriginalBody)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 160)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(329, 57)
        Me.Frame2.TabIndex = 10
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Truncate Outbound Messages"
        '
        'chkBoxRemoveOriginalBody
        '
        Me.chkBoxRemoveOriginalBody.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBoxRemoveOriginalBody.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBoxRemoveOriginalBody.Location = New System.Drawing.Point(16, 24)
        Me.chkBoxRemoveOriginalBody.Name = "chkBoxRemoveOriginalBody"
        Me.chkBoxRemoveOriginalBody.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBoxRemoveOriginalBody.Size = New System.Drawing.Size(249, 17)
        Me.chkBoxRemoveOriginalBody.TabIndex = 3
        Me.chkBoxRemoveOriginalBody.Text = "Automatically remove the original message body"
        '
        'CmbBoxGateway
        '
        Me.CmbBoxGateway.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmbBoxGateway.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbBoxGateway.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbBoxGateway.Location = New System.Drawing.Point(24, 40)
        Me.CmbBoxGateway.Name = "CmbBoxGateway"
        Me.CmbBoxGateway.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmbBoxGateway.Size = New System.Drawing.Size(201, 21)
        Me.CmbBoxGateway.TabIndex = 0
        '
        'Frame4
        '
        Me.Frame4.Controls.Add(Me.TxtMaxSMSMsg)
        Me.Frame4.Controls.Add(Me.Label7)
        Me.Frame4.Controls.Add(Me.Label6)
        Me.Frame4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.Location = New System.Drawing.Point(8, 88)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(329, 57)
        Me.Frame4.TabIndex = 6
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Maximum SMS Messages per E-mail"
        '
        'Label7
        '
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(136, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(57, 17)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "messages"
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(57, 17)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Maximum:"
        '
        'ppgSMSGeneral
        '
        Me.Controls.Add(Me.fmUsage)
        Me.Controls.Add(Me.cmdHelp)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.CmbBoxGateway)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.Frame1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgSMSGeneral"
        Me.Size = New System.Drawing.Size(348, 354)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.fmUsage.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
