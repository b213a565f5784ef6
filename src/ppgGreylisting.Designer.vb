<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgGreylisting
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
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
    Friend WithEvents chkExceptions As System.Windows.Forms.CheckBox
	Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents lstExceptions As System.Windows.Forms.ListBox
    Friend WithEvents cboBlockingMethod As System.Windows.Forms.ComboBox
	Friend WithEvents cboGreyList As System.Windows.Forms.ComboBox
    Friend WithEvents txtRemember As System.Windows.Forms.TextBox
	Friend WithEvents txtRetry As System.Windows.Forms.TextBox
    Friend WithEvents chkGreylist As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblExpiryUnit As System.Windows.Forms.Label
    Friend WithEvents lblExpiry As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblIPBlockCaption As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.smtpBypassGreylistingOnIPv6 = New System.Windows.Forms.CheckBox
        Me.smtpBypassGreylistingOnSPF = New System.Windows.Forms.CheckBox
        Me.chkExceptions = New System.Windows.Forms.CheckBox
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.lstExceptions = New System.Windows.Forms.ListBox
        Me.cboBlockingMethod = New System.Windows.Forms.ComboBox
        Me.cboGreyList = New System.Windows.Forms.ComboBox
        Me.txtRemember = New System.Windows.Forms.TextBox
        Me.txtRetry = New System.Windows.Forms.TextBox
        Me.chkGreylist = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblExpiryUnit = New System.Windows.Forms.Label
        Me.lblExpiry = New System.Windows.Forms.Label
        Me.lblIPBlockCaption = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.smtpBypassGreylistingOnIPv6)
        Me.Frame1.Controls.Add(Me.smtpBypassGreylistingOnSPF)
        Me.Frame1.Controls.Add(Me.chkExceptions)
        Me.Frame1.Controls.Add(Me.cmdRemove)
        Me.Frame1.Controls.Add(Me.cmdAdd)
        Me.Frame1.Controls.Add(Me.lstExceptions)
        Me.Frame1.Controls.Add(Me.cboBlockingMethod)
        Me.Frame1.Controls.Add(Me.cboGreyList)
        Me.Frame1.Controls.Add(Me.txtRemember)
        Me.Frame1.Controls.Add(Me.txtRetry)
        Me.Frame1.Controls.Add(Me.chkGreylist)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.lblExpiryUnit)
        Me.Frame1.Controls.Add(Me.lblExpiry)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 48)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(340, 409)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        '
        'smtpBypassGreylistingOnIPv6
        '
        Me.smtpBypassGreylistingOnIPv6.AutoSize = True
        Me.smtpBypassGreylistingOnIPv6.Location = New System.Drawing.Point(16, 233)
        Me.smtpBypassGreylistingOnIPv6.Name = "smtpBypassGreylistingOnIPv6"
        Me.smtpBypassGreylistingOnIPv6.Size = New System.Drawing.Size(166, 17)
        Me.smtpBypassGreylistingOnIPv6.TabIndex = 18
        Me.smtpBypassGreylistingOnIPv6.Text = "smtpBypassGreylistingOnIPv6"
        Me.smtpBypassGreylistingOnIPv6.UseVisualStyleBackColor = True
        '
        'smtpBypassGreylistingOnSPF
        '
        Me.smtpBypassGreylistingOnSPF.Cursor = System.Windows.Forms.Cursors.Default
        Me.smtpBypassGreylistingOnSPF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.smtpBypassGreylistingOnSPF.Location = New System.Drawing.Point(16, 209)
        Me.smtpBypassGreylistingOnSPF.Name = "smtpBypassGreylistingOnSPF"
        Me.smtpBypassGreylistingOnSPF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.smtpBypassGreylistingOnSPF.Size = New System.Drawing.Size(307, 18)
        Me.smtpBypassGreylistingOnSPF.TabIndex = 17
        Me.smtpBypassGreylistingOnSPF.Text = "smtpBypassGreylistingOnSPF"
        '
        'chkExceptions
        '
        Me.chkExceptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExceptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkExceptions.Location = New System.Drawing.Point(16, 255)
        Me.chkExceptions.Name = "chkExceptions"
        Me.chkExceptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkExceptions.Size = New System.Drawing.Size(307, 18)
        Me.chkExceptions.TabIndex = 6
        Me.chkExceptions.Text = "Allow IP exceptions to the greylisting"
        '
        'cmdRemove
        '
        Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemove.Location = New System.Drawing.Point(268, 310)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemove.Size = New System.Drawing.Size(65, 25)
        Me.cmdRemove.TabIndex = 9
        Me.cmdRemove.Text = "Remove"
        '
        'cmdAdd
        '
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.Location = New System.Drawing.Point(268, 279)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(65, 25)
        Me.cmdAdd.TabIndex = 8
        Me.cmdAdd.Text = "Add..."
        '
        'lstExceptions
        '
        Me.lstExceptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstExceptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstExceptions.Location = New System.Drawing.Point(16, 280)
        Me.lstExceptions.Name = "lstExceptions"
        Me.lstExceptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstExceptions.Size = New System.Drawing.Size(246, 95)
        Me.lstExceptions.TabIndex = 7
        '
        'cboBlockingMethod
        '
        Me.cboBlockingMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBlockingMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBlockingMethod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBlockingMethod.Location = New System.Drawing.Point(16, 176)
        Me.cboBlockingMethod.Name = "cboBlockingMethod"
        Me.cboBlockingMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBlockingMethod.Size = New System.Drawing.Size(317, 21)
        Me.cboBlockingMethod.TabIndex = 5
        '
        'cboGreyList
        '
        Me.cboGreyList.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGreyList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGreyList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGreyList.Location = New System.Drawing.Point(16, 32)
        Me.cboGreyList.Name = "cboGreyList"
        Me.cboGreyList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGreyList.Size = New System.Drawing.Size(317, 21)
        Me.cboGreyList.TabIndex = 2
        '
        'txtRemember
        '
        Me.txtRemember.AcceptsReturn = True
        Me.txtRemember.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRemember.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemember.Location = New System.Drawing.Point(176, 128)
        Me.txtRemember.MaxLength = 5
        Me.txtRemember.Name = "txtRemember"
        Me.txtRemember.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemember.Size = New System.Drawing.Size(43, 20)
        Me.txtRemember.TabIndex = 4
        Me.txtRemember.Text = "1440"
        Me.txtRemember.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRetry
        '
        Me.txtRetry.AcceptsReturn = True
        Me.txtRetry.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRetry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRetry.Location = New System.Drawing.Point(72, 96)
        Me.txtRetry.MaxLength = 4
        Me.txtRetry.Name = "txtRetry"
        Me.txtRetry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRetry.Size = New System.Drawing.Size(43, 20)
        Me.txtRetry.TabIndex = 3
        Me.txtRetry.Text = "4"
        Me.txtRetry.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkGreylist
        '
        Me.chkGreylist.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGreylist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGreylist.Location = New System.Drawing.Point(8, 0)
        Me.chkGreylist.Name = "chkGreylist"
        Me.chkGreylist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGreylist.Size = New System.Drawing.Size(116, 17)
        Me.chkGreylist.TabIndex = 1
        Me.chkGreylist.Text = "Enable Greylisting"
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 376)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(233, 17)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Double-click an entry to get more information"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 160)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(289, 17)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Sensitivity for greylisting IP matching:"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(224, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(67, 16)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "minutes"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 128)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(177, 17)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Senders will be remembered for:"
        '
        'lblExpiryUnit
        '
        Me.lblExpiryUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExpiryUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpiryUnit.Location = New System.Drawing.Point(120, 96)
        Me.lblExpiryUnit.Name = "lblExpiryUnit"
        Me.lblExpiryUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExpiryUnit.Size = New System.Drawing.Size(67, 16)
        Me.lblExpiryUnit.TabIndex = 11
        Me.lblExpiryUnit.Text = "minutes"
        '
        'lblExpiry
        '
        Me.lblExpiry.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExpiry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpiry.Location = New System.Drawing.Point(16, 64)
        Me.lblExpiry.Name = "lblExpiry"
        Me.lblExpiry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExpiry.Size = New System.Drawing.Size(307, 32)
        Me.lblExpiry.TabIndex = 10
        Me.lblExpiry.Text = "Messages must be retried after this many minutes after initial delay:"
        '
        'lblIPBlockCaption
        '
        Me.lblIPBlockCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIPBlockCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIPBlockCaption.Location = New System.Drawing.Point(8, 8)
        Me.lblIPBlockCaption.Name = "lblIPBlockCaption"
        Me.lblIPBlockCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIPBlockCaption.Size = New System.Drawing.Size(340, 45)
        Me.lblIPBlockCaption.TabIndex = 12
        Me.lblIPBlockCaption.Text = "Greylisting IP addresses allows spam to be reduced by forcing the sending server " & _
            "to resend emails after an initial delay."
        '
        'ppgGreylisting
        '
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.lblIPBlockCaption)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgGreylisting"
        Me.Size = New System.Drawing.Size(356, 482)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
    Friend WithEvents smtpBypassGreylistingOnSPF As System.Windows.Forms.CheckBox
    Friend WithEvents smtpBypassGreylistingOnIPv6 As System.Windows.Forms.CheckBox
End Class
