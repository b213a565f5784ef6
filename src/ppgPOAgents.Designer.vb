<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgPOAgents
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
	Friend WithEvents cmdMailboxAgentSettings As System.Windows.Forms.Button
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdQuotaAgent As System.Windows.Forms.Button
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
	Friend WithEvents lblHeading As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.cmdMailboxAgentSettings = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cmdQuotaAgent = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblHeading = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.cmdMailboxAgentSettings)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 168)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(305, 89)
        Me.Frame2.TabIndex = 4
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Mailbox Cleanup Agent"
        '
        'cmdMailboxAgentSettings
        '
        Me.cmdMailboxAgentSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMailboxAgentSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMailboxAgentSettings.Location = New System.Drawing.Point(104, 56)
        Me.cmdMailboxAgentSettings.Name = "cmdMailboxAgentSettings"
        Me.cmdMailboxAgentSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMailboxAgentSettings.Size = New System.Drawing.Size(89, 25)
        Me.cmdMailboxAgentSettings.TabIndex = 1
        Me.cmdMailboxAgentSettings.Text = "Settings..."
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(294, 29)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Clean mailboxes by deleting old messages meeting specified criteria."
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.cmdQuotaAgent)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 64)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(305, 89)
        Me.Frame1.TabIndex = 3
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Quota Notification Agent"
        '
        'cmdQuotaAgent
        '
        Me.cmdQuotaAgent.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdQuotaAgent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQuotaAgent.Location = New System.Drawing.Point(104, 56)
        Me.cmdQuotaAgent.Name = "cmdQuotaAgent"
        Me.cmdQuotaAgent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdQuotaAgent.Size = New System.Drawing.Size(89, 25)
        Me.cmdQuotaAgent.TabIndex = 0
        Me.cmdQuotaAgent.Text = "Settings..."
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(257, 25)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Notify mail users when their quota is near exceeded."
        '
        'lblHeading
        '
        Me.lblHeading.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeading.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeading.Location = New System.Drawing.Point(8, 16)
        Me.lblHeading.Name = "lblHeading"
        Me.lblHeading.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeading.Size = New System.Drawing.Size(292, 31)
        Me.lblHeading.TabIndex = 2
        Me.lblHeading.Text = "CylaTia allows you to configure the agents that are scheduled to run against e" & _
            "ach postoffice."
        '
        'ppgPOAgents
        '
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.lblHeading)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgPOAgents"
        Me.Size = New System.Drawing.Size(323, 335)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
