<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgIMAPSettings
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkNTLM As System.Windows.Forms.CheckBox
    Friend WithEvents chkCRAM As System.Windows.Forms.CheckBox
    Friend WithEvents chkPublicFolders As System.Windows.Forms.CheckBox
    Friend WithEvents frGeneral As System.Windows.Forms.GroupBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frGeneral = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkPublicFolders = New System.Windows.Forms.CheckBox()
        Me.chkXLIST = New System.Windows.Forms.CheckBox()
        Me.chkQuotas = New System.Windows.Forms.CheckBox()
        Me.chkEnforceQuotas = New System.Windows.Forms.CheckBox()
        Me.pnUploadSize = New System.Windows.Forms.Panel()
        Me.lblUploadSize = New System.Windows.Forms.Label()
        Me.txtUploadSize = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkNTLM = New System.Windows.Forms.CheckBox()
        Me.chkCRAM = New System.Windows.Forms.CheckBox()
        Me.frSecurity = New System.Windows.Forms.GroupBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.imapStartTLS = New System.Windows.Forms.CheckBox()
        Me.imapLoginDisabled = New System.Windows.Forms.CheckBox()
        Me.imapAllowPlainAuthentication = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frGeneral.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.pnUploadSize.SuspendLayout()
        Me.frSecurity.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'frGeneral
        '
        Me.frGeneral.AutoSize = True
        Me.frGeneral.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.frGeneral.Controls.Add(Me.FlowLayoutPanel2)
        Me.frGeneral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frGeneral.Location = New System.Drawing.Point(9, 174)
        Me.frGeneral.Name = "frGeneral"
        Me.frGeneral.Padding = New System.Windows.Forms.Padding(0)
        Me.frGeneral.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frGeneral.Size = New System.Drawing.Size(305, 180)
        Me.frGeneral.TabIndex = 19
        Me.frGeneral.TabStop = False
        Me.frGeneral.Text = "General"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel2.Controls.Add(Me.chkPublicFolders)
        Me.FlowLayoutPanel2.Controls.Add(Me.chkXLIST)
        Me.FlowLayoutPanel2.Controls.Add(Me.chkQuotas)
        Me.FlowLayoutPanel2.Controls.Add(Me.chkEnforceQuotas)
        Me.FlowLayoutPanel2.Controls.Add(Me.pnUploadSize)
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(16, 23)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(286, 141)
        Me.FlowLayoutPanel2.TabIndex = 14
        '
        'chkPublicFolders
        '
        Me.chkPublicFolders.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPublicFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPublicFolders.Location = New System.Drawing.Point(3, 3)
        Me.chkPublicFolders.Name = "chkPublicFolders"
        Me.chkPublicFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPublicFolders.Size = New System.Drawing.Size(124, 17)
        Me.chkPublicFolders.TabIndex = 9
        Me.chkPublicFolders.Text = "Enable public folders"
        '
        'chkXLIST
        '
        Me.chkXLIST.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkXLIST.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkXLIST.Location = New System.Drawing.Point(3, 26)
        Me.chkXLIST.Name = "chkXLIST"
        Me.chkXLIST.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkXLIST.Size = New System.Drawing.Size(280, 17)
        Me.chkXLIST.TabIndex = 12
        Me.chkXLIST.Text = "Enable XLIST/SPECIAL-USE folder support"
        '
        'chkQuotas
        '
        Me.chkQuotas.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkQuotas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkQuotas.Location = New System.Drawing.Point(3, 49)
        Me.chkQuotas.Name = "chkQuotas"
        Me.chkQuotas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkQuotas.Size = New System.Drawing.Size(243, 17)
        Me.chkQuotas.TabIndex = 13
        Me.chkQuotas.Text = "Advertise mailbox quotas to IMAP clients"
        '
        'chkEnforceQuotas
        '
        Me.chkEnforceQuotas.AutoSize = True
        Me.chkEnforceQuotas.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkEnforceQuotas.Location = New System.Drawing.Point(3, 72)
        Me.chkEnforceQuotas.Name = "chkEnforceQuotas"
        Me.chkEnforceQuotas.Size = New System.Drawing.Size(136, 17)
        Me.chkEnforceQuotas.TabIndex = 19
        Me.chkEnforceQuotas.Text = "Enforce mailbox quotas"
        Me.chkEnforceQuotas.UseVisualStyleBackColor = True
        '
        'pnUploadSize
        '
        Me.pnUploadSize.Controls.Add(Me.lblUploadSize)
        Me.pnUploadSize.Controls.Add(Me.txtUploadSize)
        Me.pnUploadSize.Controls.Add(Me.Label1)
        Me.pnUploadSize.Location = New System.Drawing.Point(3, 95)
        Me.pnUploadSize.Name = "pnUploadSize"
        Me.pnUploadSize.Size = New System.Drawing.Size(277, 43)
        Me.pnUploadSize.TabIndex = 20
        '
        'lblUploadSize
        '
        Me.lblUploadSize.AutoSize = True
        Me.lblUploadSize.Location = New System.Drawing.Point(129, 23)
        Me.lblUploadSize.Name = "lblUploadSize"
        Me.lblUploadSize.Size = New System.Drawing.Size(100, 13)
        Me.lblUploadSize.TabIndex = 2
        Me.lblUploadSize.Text = "bytes (0 = unlimited)"
        '
        'txtUploadSize
        '
        Me.txtUploadSize.Location = New System.Drawing.Point(26, 20)
        Me.txtUploadSize.Name = "txtUploadSize"
        Me.txtUploadSize.Size = New System.Drawing.Size(97, 20)
        Me.txtUploadSize.TabIndex = 1
        Me.txtUploadSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(-3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(259, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Maximum message size clients can upload to mailbox:"
        '
        'chkNTLM
        '
        Me.chkNTLM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNTLM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNTLM.Location = New System.Drawing.Point(3, 49)
        Me.chkNTLM.Name = "chkNTLM"
        Me.chkNTLM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNTLM.Size = New System.Drawing.Size(267, 17)
        Me.chkNTLM.TabIndex = 10
        Me.chkNTLM.Text = "Enable NTLMv1 authentication"
        '
        'chkCRAM
        '
        Me.chkCRAM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCRAM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCRAM.Location = New System.Drawing.Point(3, 72)
        Me.chkCRAM.Name = "chkCRAM"
        Me.chkCRAM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCRAM.Size = New System.Drawing.Size(225, 17)
        Me.chkCRAM.TabIndex = 11
        Me.chkCRAM.Text = "Enable CRAM-MD5 authentication"
        '
        'frSecurity
        '
        Me.frSecurity.AutoSize = True
        Me.frSecurity.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.frSecurity.Controls.Add(Me.FlowLayoutPanel1)
        Me.frSecurity.Location = New System.Drawing.Point(9, 15)
        Me.frSecurity.Name = "frSecurity"
        Me.frSecurity.Size = New System.Drawing.Size(305, 153)
        Me.frSecurity.TabIndex = 20
        Me.frSecurity.TabStop = False
        Me.frSecurity.Text = "Security"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.Controls.Add(Me.imapStartTLS)
        Me.FlowLayoutPanel1.Controls.Add(Me.imapLoginDisabled)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkNTLM)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkCRAM)
        Me.FlowLayoutPanel1.Controls.Add(Me.imapAllowPlainAuthentication)
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(16, 19)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(283, 115)
        Me.FlowLayoutPanel1.TabIndex = 16
        '
        'imapStartTLS
        '
        Me.imapStartTLS.Cursor = System.Windows.Forms.Cursors.Default
        Me.imapStartTLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.imapStartTLS.Location = New System.Drawing.Point(3, 3)
        Me.imapStartTLS.Name = "imapStartTLS"
        Me.imapStartTLS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.imapStartTLS.Size = New System.Drawing.Size(225, 17)
        Me.imapStartTLS.TabIndex = 18
        Me.imapStartTLS.Text = "Enable SSL/TLS support"
        '
        'imapLoginDisabled
        '
        Me.imapLoginDisabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.imapLoginDisabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.imapLoginDisabled.Location = New System.Drawing.Point(3, 26)
        Me.imapLoginDisabled.Name = "imapLoginDisabled"
        Me.imapLoginDisabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.imapLoginDisabled.Size = New System.Drawing.Size(277, 17)
        Me.imapLoginDisabled.TabIndex = 17
        Me.imapLoginDisabled.Text = "Clients can only authenticate when using SSL/TLS"
        '
        'imapAllowPlainAuthentication
        '
        Me.imapAllowPlainAuthentication.Cursor = System.Windows.Forms.Cursors.Default
        Me.imapAllowPlainAuthentication.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.imapAllowPlainAuthentication.Location = New System.Drawing.Point(3, 95)
        Me.imapAllowPlainAuthentication.Name = "imapAllowPlainAuthentication"
        Me.imapAllowPlainAuthentication.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.imapAllowPlainAuthentication.Size = New System.Drawing.Size(277, 17)
        Me.imapAllowPlainAuthentication.TabIndex = 16
        Me.imapAllowPlainAuthentication.Text = "Enable PLAIN authentication"
        '
        'ppgIMAPSettings
        '
        Me.Controls.Add(Me.frSecurity)
        Me.Controls.Add(Me.frGeneral)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgIMAPSettings"
        Me.Size = New System.Drawing.Size(332, 384)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frGeneral.ResumeLayout(False)
        Me.frGeneral.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.pnUploadSize.ResumeLayout(False)
        Me.pnUploadSize.PerformLayout()
        Me.frSecurity.ResumeLayout(False)
        Me.frSecurity.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkXLIST As System.Windows.Forms.CheckBox
    Friend WithEvents frSecurity As System.Windows.Forms.GroupBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents imapStartTLS As System.Windows.Forms.CheckBox
    Friend WithEvents imapAllowPlainAuthentication As System.Windows.Forms.CheckBox
    Friend WithEvents imapLoginDisabled As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnforceQuotas As System.Windows.Forms.CheckBox
    Friend WithEvents chkQuotas As System.Windows.Forms.CheckBox
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnUploadSize As System.Windows.Forms.Panel
    Friend WithEvents lblUploadSize As System.Windows.Forms.Label
    Friend WithEvents txtUploadSize As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
