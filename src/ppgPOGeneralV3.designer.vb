<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgPOGeneralV3
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Friend WithEvents chkWindowsAuthenticationEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.panelLDAPExtra = New System.Windows.Forms.Panel
        Me.lblSearchFilter = New System.Windows.Forms.Label
        Me.txtSearchUserPassword = New System.Windows.Forms.TextBox
        Me.txtSearchFilter = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblSearchUserDN = New System.Windows.Forms.Label
        Me.txtSearchUserDN = New System.Windows.Forms.TextBox
        Me.chkAutoCreate = New System.Windows.Forms.CheckBox
        Me.chkForceNT = New System.Windows.Forms.CheckBox
        Me.chkLDAPSSL = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtLDAPDN = New System.Windows.Forms.TextBox
        Me.txtLDAPPort = New System.Windows.Forms.TextBox
        Me.txtLDAPServer = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ddMethod = New System.Windows.Forms.ComboBox
        Me.chkWindowsAuthenticationEnabled = New System.Windows.Forms.CheckBox
        Me._optDomainMap_1 = New System.Windows.Forms.RadioButton
        Me._optDomainMap_0 = New System.Windows.Forms.RadioButton
        Me.txtWindowsDomainName = New System.Windows.Forms.TextBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.panelLDAPExtra.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.FlowLayoutPanel1)
        Me.Frame1.Controls.Add(Me.chkLDAPSSL)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.txtLDAPDN)
        Me.Frame1.Controls.Add(Me.txtLDAPPort)
        Me.Frame1.Controls.Add(Me.txtLDAPServer)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.ddMethod)
        Me.Frame1.Controls.Add(Me.chkWindowsAuthenticationEnabled)
        Me.Frame1.Controls.Add(Me._optDomainMap_1)
        Me.Frame1.Controls.Add(Me._optDomainMap_0)
        Me.Frame1.Controls.Add(Me.txtWindowsDomainName)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(305, 437)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.panelLDAPExtra)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkAutoCreate)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkForceNT)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(8, 222)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(289, 179)
        Me.FlowLayoutPanel1.TabIndex = 23
        '
        'panelLDAPExtra
        '
        Me.panelLDAPExtra.Controls.Add(Me.lblSearchFilter)
        Me.panelLDAPExtra.Controls.Add(Me.txtSearchUserPassword)
        Me.panelLDAPExtra.Controls.Add(Me.txtSearchFilter)
        Me.panelLDAPExtra.Controls.Add(Me.Label7)
        Me.panelLDAPExtra.Controls.Add(Me.lblSearchUserDN)
        Me.panelLDAPExtra.Controls.Add(Me.txtSearchUserDN)
        Me.panelLDAPExtra.Location = New System.Drawing.Point(3, 3)
        Me.panelLDAPExtra.Name = "panelLDAPExtra"
        Me.panelLDAPExtra.Size = New System.Drawing.Size(286, 88)
        Me.panelLDAPExtra.TabIndex = 23
        '
        'lblSearchFilter
        '
        Me.lblSearchFilter.AutoSize = True
        Me.lblSearchFilter.Location = New System.Drawing.Point(-1, 5)
        Me.lblSearchFilter.Name = "lblSearchFilter"
        Me.lblSearchFilter.Size = New System.Drawing.Size(66, 13)
        Me.lblSearchFilter.TabIndex = 19
        Me.lblSearchFilter.Text = "Search filter:"
        '
        'txtSearchUserPassword
        '
        Me.txtSearchUserPassword.Location = New System.Drawing.Point(95, 54)
        Me.txtSearchUserPassword.Name = "txtSearchUserPassword"
        Me.txtSearchUserPassword.Size = New System.Drawing.Size(175, 20)
        Me.txtSearchUserPassword.TabIndex = 22
        Me.txtSearchUserPassword.UseSystemPasswordChar = True
        '
        'txtSearchFilter
        '
        Me.txtSearchFilter.Location = New System.Drawing.Point(79, 2)
        Me.txtSearchFilter.Name = "txtSearchFilter"
        Me.txtSearchFilter.Size = New System.Drawing.Size(190, 20)
        Me.txtSearchFilter.TabIndex = 20
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(-1, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 13)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Search user pwd:"
        '
        'lblSearchUserDN
        '
        Me.lblSearchUserDN.AutoSize = True
        Me.lblSearchUserDN.Location = New System.Drawing.Point(-1, 31)
        Me.lblSearchUserDN.Name = "lblSearchUserDN"
        Me.lblSearchUserDN.Size = New System.Drawing.Size(86, 13)
        Me.lblSearchUserDN.TabIndex = 19
        Me.lblSearchUserDN.Text = "Search user DN:"
        '
        'txtSearchUserDN
        '
        Me.txtSearchUserDN.Location = New System.Drawing.Point(94, 28)
        Me.txtSearchUserDN.Name = "txtSearchUserDN"
        Me.txtSearchUserDN.Size = New System.Drawing.Size(175, 20)
        Me.txtSearchUserDN.TabIndex = 20
        '
        'chkAutoCreate
        '
        Me.chkAutoCreate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoCreate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoCreate.Location = New System.Drawing.Point(3, 97)
        Me.chkAutoCreate.Name = "chkAutoCreate"
        Me.chkAutoCreate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoCreate.Size = New System.Drawing.Size(281, 34)
        Me.chkAutoCreate.TabIndex = 2
        Me.chkAutoCreate.Text = "Automatically create mailbox if successful login and one doesn't exist"
        '
        'chkForceNT
        '
        Me.chkForceNT.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkForceNT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkForceNT.Location = New System.Drawing.Point(3, 137)
        Me.chkForceNT.Name = "chkForceNT"
        Me.chkForceNT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkForceNT.Size = New System.Drawing.Size(281, 36)
        Me.chkForceNT.TabIndex = 1
        Me.chkForceNT.Text = "Users must authenticate against Windows/LDAP and not fall back to local configured password"
        '
        'chkLDAPSSL
        '
        Me.chkLDAPSSL.AutoSize = True
        Me.chkLDAPSSL.Location = New System.Drawing.Point(139, 176)
        Me.chkLDAPSSL.Name = "chkLDAPSSL"
        Me.chkLDAPSSL.Size = New System.Drawing.Size(46, 17)
        Me.chkLDAPSSL.TabIndex = 16
        Me.chkLDAPSSL.Text = "SSL"
        Me.chkLDAPSSL.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 176)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Port:"
        '
        'txtLDAPDN
        '
        Me.txtLDAPDN.Location = New System.Drawing.Point(90, 199)
        Me.txtLDAPDN.Name = "txtLDAPDN"
        Me.txtLDAPDN.Size = New System.Drawing.Size(190, 20)
        Me.txtLDAPDN.TabIndex = 14
        '
        'txtLDAPPort
        '
        Me.txtLDAPPort.Location = New System.Drawing.Point(91, 173)
        Me.txtLDAPPort.Name = "txtLDAPPort"
        Me.txtLDAPPort.Size = New System.Drawing.Size(42, 20)
        Me.txtLDAPPort.TabIndex = 13
        '
        'txtLDAPServer
        '
        Me.txtLDAPServer.Location = New System.Drawing.Point(91, 145)
        Me.txtLDAPServer.Name = "txtLDAPServer"
        Me.txtLDAPServer.Size = New System.Drawing.Size(189, 20)
        Me.txtLDAPServer.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 202)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "BindDN:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 148)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "LDAP Server:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 114)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Method:"
        '
        'ddMethod
        '
        Me.ddMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddMethod.DropDownWidth = 260
        Me.ddMethod.FormattingEnabled = True
        Me.ddMethod.Items.AddRange(New Object() {"Using Windows authentication (mailbox)", "Using Windows authentication (mailbox@domain)", "Authenticate against LDAP/Active Directory"})
        Me.ddMethod.Location = New System.Drawing.Point(66, 111)
        Me.ddMethod.Name = "ddMethod"
        Me.ddMethod.Size = New System.Drawing.Size(214, 21)
        Me.ddMethod.TabIndex = 8
        '
        'chkWindowsAuthenticationEnabled
        '
        Me.chkWindowsAuthenticationEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWindowsAuthenticationEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWindowsAuthenticationEnabled.Location = New System.Drawing.Point(8, 0)
        Me.chkWindowsAuthenticationEnabled.Name = "chkWindowsAuthenticationEnabled"
        Me.chkWindowsAuthenticationEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWindowsAuthenticationEnabled.Size = New System.Drawing.Size(215, 17)
        Me.chkWindowsAuthenticationEnabled.TabIndex = 7
        Me.chkWindowsAuthenticationEnabled.Text = "Use Integrated Windows Authentication"
        '
        '_optDomainMap_1
        '
        Me._optDomainMap_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDomainMap_1.Enabled = False
        Me._optDomainMap_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optDomainMap_1.Location = New System.Drawing.Point(15, 54)
        Me._optDomainMap_1.Name = "_optDomainMap_1"
        Me._optDomainMap_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDomainMap_1.Size = New System.Drawing.Size(249, 17)
        Me._optDomainMap_1.TabIndex = 5
        Me._optDomainMap_1.TabStop = True
        Me._optDomainMap_1.Text = "Map this Post Office to the following domain:"
        '
        '_optDomainMap_0
        '
        Me._optDomainMap_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDomainMap_0.Enabled = False
        Me._optDomainMap_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optDomainMap_0.Location = New System.Drawing.Point(15, 23)
        Me._optDomainMap_0.Name = "_optDomainMap_0"
        Me._optDomainMap_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDomainMap_0.Size = New System.Drawing.Size(265, 25)
        Me._optDomainMap_0.TabIndex = 4
        Me._optDomainMap_0.TabStop = True
        Me._optDomainMap_0.Text = "Use Post Office name as Windows domain name"
        '
        'txtWindowsDomainName
        '
        Me.txtWindowsDomainName.AcceptsReturn = True
        Me.txtWindowsDomainName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWindowsDomainName.Enabled = False
        Me.txtWindowsDomainName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWindowsDomainName.Location = New System.Drawing.Point(51, 77)
        Me.txtWindowsDomainName.MaxLength = 0
        Me.txtWindowsDomainName.Name = "txtWindowsDomainName"
        Me.txtWindowsDomainName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWindowsDomainName.Size = New System.Drawing.Size(230, 20)
        Me.txtWindowsDomainName.TabIndex = 3
        '
        'ppgPOGeneralV3
        '
        Me.Controls.Add(Me.Frame1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgPOGeneralV3"
        Me.Size = New System.Drawing.Size(332, 469)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.panelLDAPExtra.ResumeLayout(False)
        Me.panelLDAPExtra.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtSearchUserPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtSearchUserDN As System.Windows.Forms.TextBox
    Friend WithEvents lblSearchUserDN As System.Windows.Forms.Label
    Friend WithEvents chkLDAPSSL As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLDAPDN As System.Windows.Forms.TextBox
    Friend WithEvents txtLDAPPort As System.Windows.Forms.TextBox
    Friend WithEvents txtLDAPServer As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ddMethod As System.Windows.Forms.ComboBox
    Friend WithEvents _optDomainMap_1 As System.Windows.Forms.RadioButton
    Friend WithEvents _optDomainMap_0 As System.Windows.Forms.RadioButton
    Friend WithEvents txtWindowsDomainName As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoCreate As System.Windows.Forms.CheckBox
    Friend WithEvents chkForceNT As System.Windows.Forms.CheckBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents panelLDAPExtra As System.Windows.Forms.Panel
    Friend WithEvents lblSearchFilter As System.Windows.Forms.Label
    Friend WithEvents txtSearchFilter As System.Windows.Forms.TextBox
End Class
