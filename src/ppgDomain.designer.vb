<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgDomain
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(ppgDomain))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.chkMustBeAuthenticated = New System.Windows.Forms.CheckBox()
        Me.cmdMoveDown = New System.Windows.Forms.Button()
        Me.cmdMoveUp = New System.Windows.Forms.Button()
        Me.cboCatchAll = New System.Windows.Forms.ComboBox()
        Me.cboPostmaster = New System.Windows.Forms.ComboBox()
        Me.cboAbuse = New System.Windows.Forms.ComboBox()
        Me.txtDomainName = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.chkRedirected = New System.Windows.Forms.CheckBox()
        Me.lstDomains = New System.Windows.Forms.ListBox()
        Me.chkDisabled = New System.Windows.Forms.CheckBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.lblRedirectList = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'chkMustBeAuthenticated
        '
        Me.chkMustBeAuthenticated.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMustBeAuthenticated.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMustBeAuthenticated.Location = New System.Drawing.Point(24, 263)
        Me.chkMustBeAuthenticated.Name = "chkMustBeAuthenticated"
        Me.chkMustBeAuthenticated.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMustBeAuthenticated.Size = New System.Drawing.Size(225, 17)
        Me.chkMustBeAuthenticated.TabIndex = 6
        Me.chkMustBeAuthenticated.Text = "Only relay email from authenticated users"
        '
        'cmdMoveDown
        '
        Me.cmdMoveDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMoveDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMoveDown.Image = CType(resources.GetObject("cmdMoveDown.Image"),System.Drawing.Image)
        Me.cmdMoveDown.Location = New System.Drawing.Point(208, 344)
        Me.cmdMoveDown.Name = "cmdMoveDown"
        Me.cmdMoveDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMoveDown.Size = New System.Drawing.Size(25, 17)
        Me.cmdMoveDown.TabIndex = 9
        Me.cmdMoveDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmdMoveUp
        '
        Me.cmdMoveUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMoveUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMoveUp.Image = CType(resources.GetObject("cmdMoveUp.Image"),System.Drawing.Image)
        Me.cmdMoveUp.Location = New System.Drawing.Point(208, 304)
        Me.cmdMoveUp.Name = "cmdMoveUp"
        Me.cmdMoveUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMoveUp.Size = New System.Drawing.Size(25, 17)
        Me.cmdMoveUp.TabIndex = 8
        Me.cmdMoveUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cboCatchAll
        '
        Me.cboCatchAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCatchAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCatchAll.Location = New System.Drawing.Point(8, 208)
        Me.cboCatchAll.Name = "cboCatchAll"
        Me.cboCatchAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCatchAll.Size = New System.Drawing.Size(225, 21)
        Me.cboCatchAll.Sorted = true
        Me.cboCatchAll.TabIndex = 4
        '
        'cboPostmaster
        '
        Me.cboPostmaster.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPostmaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPostmaster.Location = New System.Drawing.Point(8, 160)
        Me.cboPostmaster.Name = "cboPostmaster"
        Me.cboPostmaster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPostmaster.Size = New System.Drawing.Size(225, 21)
        Me.cboPostmaster.Sorted = true
        Me.cboPostmaster.TabIndex = 3
        '
        'cboAbuse
        '
        Me.cboAbuse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAbuse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAbuse.Location = New System.Drawing.Point(8, 112)
        Me.cboAbuse.Name = "cboAbuse"
        Me.cboAbuse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAbuse.Size = New System.Drawing.Size(225, 21)
        Me.cboAbuse.Sorted = true
        Me.cboAbuse.TabIndex = 2
        '
        'txtDomainName
        '
        Me.txtDomainName.AcceptsReturn = true
        Me.txtDomainName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDomainName.ErrorProvider = Nothing
        Me.txtDomainName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDomainName.Location = New System.Drawing.Point(8, 32)
        Me.txtDomainName.MaximumValue = Nothing
        Me.txtDomainName.MaxLength = 0
        Me.txtDomainName.MinimumValue = Nothing
        Me.txtDomainName.Name = "txtDomainName"
        Me.txtDomainName.RestrictionFunction = Nothing
        Me.txtDomainName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDomainName.Size = New System.Drawing.Size(225, 20)
        Me.txtDomainName.TabIndex = 0
        '
        'chkRedirected
        '
        Me.chkRedirected.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRedirected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRedirected.Location = New System.Drawing.Point(8, 240)
        Me.chkRedirected.Name = "chkRedirected"
        Me.chkRedirected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRedirected.Size = New System.Drawing.Size(292, 17)
        Me.chkRedirected.TabIndex = 5
        Me.chkRedirected.Text = "Act as Smart Host for inbound email to this domain"
        '
        'lstDomains
        '
        Me.lstDomains.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDomains.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDomains.Location = New System.Drawing.Point(24, 304)
        Me.lstDomains.Name = "lstDomains"
        Me.lstDomains.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDomains.Size = New System.Drawing.Size(178, 56)
        Me.lstDomains.TabIndex = 7
        '
        'chkDisabled
        '
        Me.chkDisabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDisabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisabled.Location = New System.Drawing.Point(8, 64)
        Me.chkDisabled.Name = "chkDisabled"
        Me.chkDisabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDisabled.Size = New System.Drawing.Size(121, 17)
        Me.chkDisabled.TabIndex = 1
        Me.chkDisabled.Text = "Domain is disabled"
        '
        'cmdAdd
        '
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.Location = New System.Drawing.Point(240, 304)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(82, 25)
        Me.cmdAdd.TabIndex = 10
        Me.cmdAdd.Text = "Add..."
        '
        'cmdRemove
        '
        Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemove.Location = New System.Drawing.Point(240, 336)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemove.Size = New System.Drawing.Size(82, 25)
        Me.cmdRemove.TabIndex = 11
        Me.cmdRemove.Text = "Remove"
        '
        'lblRedirectList
        '
        Me.lblRedirectList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRedirectList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRedirectList.Location = New System.Drawing.Point(21, 288)
        Me.lblRedirectList.Name = "lblRedirectList"
        Me.lblRedirectList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRedirectList.Size = New System.Drawing.Size(314, 13)
        Me.lblRedirectList.TabIndex = 16
        Me.lblRedirectList.Text = "Redirect mail to (attempt in this order). No MX resolution is done."
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(209, 17)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Catchall email address/mailbox:"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(241, 17)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Postmaster (postmaster@) address gets sent to:"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(217, 17)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Abuse (abuse@) address mail gets sent to:"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(89, 17)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Domain Name:"
        '
        'ppgDomain
        '
        Me.Controls.Add(Me.chkMustBeAuthenticated)
        Me.Controls.Add(Me.cmdMoveDown)
        Me.Controls.Add(Me.cmdMoveUp)
        Me.Controls.Add(Me.cboCatchAll)
        Me.Controls.Add(Me.cboPostmaster)
        Me.Controls.Add(Me.cboAbuse)
        Me.Controls.Add(Me.txtDomainName)
        Me.Controls.Add(Me.chkRedirected)
        Me.Controls.Add(Me.lstDomains)
        Me.Controls.Add(Me.chkDisabled)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.lblRedirectList)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgDomain"
        Me.Size = New System.Drawing.Size(338, 370)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents chkMustBeAuthenticated As System.Windows.Forms.CheckBox
	Friend WithEvents cmdMoveDown As System.Windows.Forms.Button
	Friend WithEvents cmdMoveUp As System.Windows.Forms.Button
	Friend WithEvents cboCatchAll As System.Windows.Forms.ComboBox
	Friend WithEvents cboPostmaster As System.Windows.Forms.ComboBox
	Friend WithEvents cboAbuse As System.Windows.Forms.ComboBox
	Friend WithEvents txtDomainName As RestrictedInputTextBox
    Friend WithEvents chkRedirected As System.Windows.Forms.CheckBox
	Friend WithEvents lstDomains As System.Windows.Forms.ListBox
	Friend WithEvents chkDisabled As System.Windows.Forms.CheckBox
	Friend WithEvents cmdAdd As System.Windows.Forms.Button
	Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents lblRedirectList As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
#End Region 
End Class
