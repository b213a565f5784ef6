<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgPORestrictions
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboSenderPolicy As System.Windows.Forms.ComboBox
    Friend WithEvents chkRequireAuth As System.Windows.Forms.CheckBox
    Friend WithEvents txtSMTPLimit As System.Windows.Forms.TextBox
    Friend WithEvents chkSMTPLimitEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSenderWarning As System.Windows.Forms.Label
    Friend WithEvents lblSenderPolicy As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgPORestrictions))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cboSenderPolicy = New System.Windows.Forms.ComboBox
		Me.chkRequireAuth = New System.Windows.Forms.CheckBox
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.txtSMTPLimit = New System.Windows.Forms.TextBox
		Me.chkSMTPLimitEnabled = New System.Windows.Forms.CheckBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.lblSenderWarning = New System.Windows.Forms.Label
		Me.lblSenderPolicy = New System.Windows.Forms.Label
		Me.lblMessage = New System.Windows.Forms.Label
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'cboSenderPolicy
		'
		Me.cboSenderPolicy.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboSenderPolicy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSenderPolicy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboSenderPolicy.Location = New System.Drawing.Point(8, 240)
		Me.cboSenderPolicy.Name = "cboSenderPolicy"
		Me.cboSenderPolicy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboSenderPolicy.Size = New System.Drawing.Size(273, 21)
		Me.cboSenderPolicy.TabIndex = 3
		'
		'chkRequireAuth
		'
		Me.chkRequireAuth.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRequireAuth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRequireAuth.Location = New System.Drawing.Point(8, 168)
		Me.chkRequireAuth.Name = "chkRequireAuth"
		Me.chkRequireAuth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRequireAuth.Size = New System.Drawing.Size(312, 37)
		Me.chkRequireAuth.TabIndex = 2
		Me.chkRequireAuth.Text = "Any emails to this postoffice must come from authenticated connections"
		Me.chkRequireAuth.Visible = False
		'
		'Frame1
		'
		Me.Frame1.Controls.Add(Me.txtSMTPLimit)
		Me.Frame1.Controls.Add(Me.chkSMTPLimitEnabled)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.Location = New System.Drawing.Point(8, 96)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(305, 57)
		Me.Frame1.TabIndex = 5
		Me.Frame1.TabStop = False
		'
		'txtSMTPLimit
		'
		Me.txtSMTPLimit.AcceptsReturn = True
		Me.txtSMTPLimit.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSMTPLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSMTPLimit.Location = New System.Drawing.Point(32, 24)
		Me.txtSMTPLimit.MaxLength = 0
		Me.txtSMTPLimit.Name = "txtSMTPLimit"
		Me.txtSMTPLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSMTPLimit.Size = New System.Drawing.Size(43, 20)
		Me.txtSMTPLimit.TabIndex = 1
		Me.txtSMTPLimit.Text = "0"
		Me.txtSMTPLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'chkSMTPLimitEnabled
		'
		Me.chkSMTPLimitEnabled.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSMTPLimitEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSMTPLimitEnabled.Location = New System.Drawing.Point(8, 0)
		Me.chkSMTPLimitEnabled.Name = "chkSMTPLimitEnabled"
		Me.chkSMTPLimitEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSMTPLimitEnabled.Size = New System.Drawing.Size(176, 17)
		Me.chkSMTPLimitEnabled.TabIndex = 0
		Me.chkSMTPLimitEnabled.Text = "Limit maximum SMTP recipients"
		'
		'Label2
		'
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(80, 25)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(192, 16)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "recipients can be sent to per hour"
		'
		'lblSenderWarning
		'
		Me.lblSenderWarning.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSenderWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSenderWarning.Location = New System.Drawing.Point(8, 264)
		Me.lblSenderWarning.Name = "lblSenderWarning"
		Me.lblSenderWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSenderWarning.Size = New System.Drawing.Size(273, 17)
		Me.lblSenderWarning.TabIndex = 8
		Me.lblSenderWarning.Text = "This option is set globally and cannot be changed."
		Me.lblSenderWarning.Visible = False
		'
		'lblSenderPolicy
		'
		Me.lblSenderPolicy.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSenderPolicy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSenderPolicy.Location = New System.Drawing.Point(8, 208)
		Me.lblSenderPolicy.Name = "lblSenderPolicy"
		Me.lblSenderPolicy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSenderPolicy.Size = New System.Drawing.Size(273, 33)
		Me.lblSenderPolicy.TabIndex = 7
		Me.lblSenderPolicy.Text = "The sender policy determines whether users can only send messages to a local doma" & _
			"in."
		'
		'lblMessage
		'
		Me.lblMessage.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMessage.Location = New System.Drawing.Point(8, 16)
		Me.lblMessage.Name = "lblMessage"
		Me.lblMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMessage.Size = New System.Drawing.Size(305, 77)
		Me.lblMessage.TabIndex = 4
		Me.lblMessage.Text = resources.GetString("lblMessage.Text")
		'
		'ppgPORestrictions
		'
		Me.Controls.Add(Me.cboSenderPolicy)
		Me.Controls.Add(Me.chkRequireAuth)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.lblSenderWarning)
		Me.Controls.Add(Me.lblSenderPolicy)
		Me.Controls.Add(Me.lblMessage)
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Name = "ppgPORestrictions"
		Me.Size = New System.Drawing.Size(323, 295)
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
End Class
