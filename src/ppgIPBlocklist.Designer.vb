<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ppgIPBlocklist
    Inherits GenericPropertyPageControl
    Public ToolTip1 As System.Windows.Forms.ToolTip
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    Friend WithEvents chkBlockedIPStatus As System.Windows.Forms.CheckBox
    Friend WithEvents txtNumReports As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents txtExpiry As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents lblNumReports As System.Windows.Forms.Label
    Friend WithEvents lblExpiry As System.Windows.Forms.Label
    Friend WithEvents lblExpiryUnit As System.Windows.Forms.Label
    Friend WithEvents lblNumReportsExplain As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdIPRemove As System.Windows.Forms.Button
    Friend WithEvents cmdViewReports As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblIPBlockCaption As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.chkBlockedIPStatus = New System.Windows.Forms.CheckBox
        Me.txtNumReports = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.txtExpiry = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.lblNumReports = New System.Windows.Forms.Label
        Me.lblExpiry = New System.Windows.Forms.Label
        Me.lblExpiryUnit = New System.Windows.Forms.Label
        Me.lblNumReportsExplain = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdIPRemove = New System.Windows.Forms.Button
        Me.cmdViewReports = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblIPBlockCaption = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.chkBlockedIPStatus)
        Me.Frame1.Controls.Add(Me.txtNumReports)
        Me.Frame1.Controls.Add(Me.txtExpiry)
        Me.Frame1.Controls.Add(Me.lblNumReports)
        Me.Frame1.Controls.Add(Me.lblExpiry)
        Me.Frame1.Controls.Add(Me.lblExpiryUnit)
        Me.Frame1.Controls.Add(Me.lblNumReportsExplain)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 72)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(340, 88)
        Me.Frame1.TabIndex = 6
        Me.Frame1.TabStop = False
        '
        'chkBlockedIPStatus
        '
        Me.chkBlockedIPStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBlockedIPStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBlockedIPStatus.Location = New System.Drawing.Point(8, -3)
        Me.chkBlockedIPStatus.Name = "chkBlockedIPStatus"
        Me.chkBlockedIPStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBlockedIPStatus.Size = New System.Drawing.Size(304, 25)
        Me.chkBlockedIPStatus.TabIndex = 0
        Me.chkBlockedIPStatus.Text = "Refuse e-mail from IP Addresses reported as sending spam"
        '
        'txtNumReports
        '
        Me.txtNumReports.AcceptsReturn = True
        Me.txtNumReports.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumReports.ErrorProvider = Nothing
        Me.txtNumReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumReports.Location = New System.Drawing.Point(104, 24)
        Me.txtNumReports.MaximumValue = Nothing
        Me.txtNumReports.MaxLength = 0
        Me.txtNumReports.MinimumValue = Nothing
        Me.txtNumReports.Name = "txtNumReports"
        Me.txtNumReports.RestrictionFunction = Nothing
        Me.txtNumReports.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumReports.Size = New System.Drawing.Size(43, 20)
        Me.txtNumReports.TabIndex = 1
        Me.txtNumReports.Text = "5"
        Me.txtNumReports.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtExpiry
        '
        Me.txtExpiry.AcceptsReturn = True
        Me.txtExpiry.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExpiry.ErrorProvider = Nothing
        Me.txtExpiry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExpiry.Location = New System.Drawing.Point(104, 48)
        Me.txtExpiry.MaximumValue = Nothing
        Me.txtExpiry.MaxLength = 0
        Me.txtExpiry.MinimumValue = Nothing
        Me.txtExpiry.Name = "txtExpiry"
        Me.txtExpiry.RestrictionFunction = Nothing
        Me.txtExpiry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExpiry.Size = New System.Drawing.Size(43, 20)
        Me.txtExpiry.TabIndex = 2
        Me.txtExpiry.Text = "5"
        Me.txtExpiry.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNumReports
        '
        Me.lblNumReports.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumReports.Location = New System.Drawing.Point(12, 27)
        Me.lblNumReports.Name = "lblNumReports"
        Me.lblNumReports.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumReports.Size = New System.Drawing.Size(88, 16)
        Me.lblNumReports.TabIndex = 10
        Me.lblNumReports.Text = "Reports required:"
        '
        'lblExpiry
        '
        Me.lblExpiry.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExpiry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpiry.Location = New System.Drawing.Point(12, 51)
        Me.lblExpiry.Name = "lblExpiry"
        Me.lblExpiry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExpiry.Size = New System.Drawing.Size(67, 16)
        Me.lblExpiry.TabIndex = 9
        Me.lblExpiry.Text = "Expire after:"
        '
        'lblExpiryUnit
        '
        Me.lblExpiryUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExpiryUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpiryUnit.Location = New System.Drawing.Point(152, 51)
        Me.lblExpiryUnit.Name = "lblExpiryUnit"
        Me.lblExpiryUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExpiryUnit.Size = New System.Drawing.Size(67, 16)
        Me.lblExpiryUnit.TabIndex = 8
        Me.lblExpiryUnit.Text = "hours"
        '
        'lblNumReportsExplain
        '
        Me.lblNumReportsExplain.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumReportsExplain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumReportsExplain.Location = New System.Drawing.Point(152, 27)
        Me.lblNumReportsExplain.Name = "lblNumReportsExplain"
        Me.lblNumReportsExplain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumReportsExplain.Size = New System.Drawing.Size(185, 20)
        Me.lblNumReportsExplain.TabIndex = 7
        Me.lblNumReportsExplain.Text = "(number of reports required to block)"
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.cmdAdd)
        Me.Frame2.Controls.Add(Me.cmdIPRemove)
        Me.Frame2.Controls.Add(Me.cmdViewReports)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 176)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(340, 113)
        Me.Frame2.TabIndex = 5
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Blocked Address Management"
        '
        'cmdAdd
        '
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.Location = New System.Drawing.Point(256, 104)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(89, 25)
        Me.cmdAdd.TabIndex = 12
        Me.cmdAdd.Text = "Add IP..."
        Me.cmdAdd.Visible = False
        '
        'cmdIPRemove
        '
        Me.cmdIPRemove.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIPRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIPRemove.Location = New System.Drawing.Point(32, 32)
        Me.cmdIPRemove.Name = "cmdIPRemove"
        Me.cmdIPRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIPRemove.Size = New System.Drawing.Size(88, 25)
        Me.cmdIPRemove.TabIndex = 3
        Me.cmdIPRemove.Text = "&Remove IP..."
        '
        'cmdViewReports
        '
        Me.cmdViewReports.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdViewReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewReports.Location = New System.Drawing.Point(32, 72)
        Me.cmdViewReports.Name = "cmdViewReports"
        Me.cmdViewReports.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdViewReports.Size = New System.Drawing.Size(88, 25)
        Me.cmdViewReports.TabIndex = 4
        Me.cmdViewReports.Text = "&View Report..."
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(136, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(185, 29)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "View the details of an IP address that was blocked."
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(136, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(201, 40)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Remove an IP address that is being blocked."
        '
        'lblIPBlockCaption
        '
        Me.lblIPBlockCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIPBlockCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPBlockCaption.Location = New System.Drawing.Point(8, 8)
        Me.lblIPBlockCaption.Name = "lblIPBlockCaption"
        Me.lblIPBlockCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIPBlockCaption.Size = New System.Drawing.Size(340, 45)
        Me.lblIPBlockCaption.TabIndex = 11
        Me.lblIPBlockCaption.Text = "Web mail users can report messages as being spam. The IP address of the party send" & _
            "ing such messages is then recorded, and the SMTP connector can be configured to r" & _
            "efuse mail from such IP addresses."
        '
        'ppgIPBlocklist
        '
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.lblIPBlockCaption)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgIPBlocklist"
        Me.Size = New System.Drawing.Size(356, 300)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region


End Class
