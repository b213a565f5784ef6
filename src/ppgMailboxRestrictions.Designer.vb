<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgMailboxRestrictions
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    'Control overrides dispose to clean up the component list.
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
    Friend WithEvents chkOnlySendLocally As System.Windows.Forms.CheckBox
    Friend WithEvents chkSMTPLimitEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents txtSMTPLimit As System.Windows.Forms.TextBox
    Friend WithEvents lblMessagePart2 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgMailboxRestrictions))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkOnlySendLocally = New System.Windows.Forms.CheckBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.chkSMTPLimitEnabled = New System.Windows.Forms.CheckBox
        Me.txtSMTPLimit = New System.Windows.Forms.TextBox
        Me.lblMessagePart2 = New System.Windows.Forms.Label
        Me.lblWarning = New System.Windows.Forms.Label
        Me.lblMessage = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkOnlySendLocally
        '
        Me.chkOnlySendLocally.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOnlySendLocally.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOnlySendLocally.Location = New System.Drawing.Point(8, 168)
        Me.chkOnlySendLocally.Name = "chkOnlySendLocally"
        Me.chkOnlySendLocally.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOnlySendLocally.Size = New System.Drawing.Size(297, 17)
        Me.chkOnlySendLocally.TabIndex = 6
        Me.chkOnlySendLocally.Text = "User can only send to their local domain"
        Me.chkOnlySendLocally.Visible = False
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.chkSMTPLimitEnabled)
        Me.Frame1.Controls.Add(Me.txtSMTPLimit)
        Me.Frame1.Controls.Add(Me.lblMessagePart2)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 88)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(305, 65)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        '
        'chkSMTPLimitEnabled
        '
        Me.chkSMTPLimitEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSMTPLimitEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSMTPLimitEnabled.Location = New System.Drawing.Point(8, 0)
        Me.chkSMTPLimitEnabled.Name = "chkSMTPLimitEnabled"
        Me.chkSMTPLimitEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSMTPLimitEnabled.Size = New System.Drawing.Size(192, 17)
        Me.chkSMTPLimitEnabled.TabIndex = 4
        Me.chkSMTPLimitEnabled.Text = "Limit SMTP usage to a maximum of"
        '
        'txtSMTPLimit
        '
        Me.txtSMTPLimit.AcceptsReturn = True
        Me.txtSMTPLimit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSMTPLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMTPLimit.Location = New System.Drawing.Point(24, 24)
        Me.txtSMTPLimit.MaxLength = 0
        Me.txtSMTPLimit.Name = "txtSMTPLimit"
        Me.txtSMTPLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSMTPLimit.Size = New System.Drawing.Size(43, 20)
        Me.txtSMTPLimit.TabIndex = 3
        Me.txtSMTPLimit.Text = "0"
        Me.txtSMTPLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMessagePart2
        '
        Me.lblMessagePart2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMessagePart2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessagePart2.Location = New System.Drawing.Point(72, 25)
        Me.lblMessagePart2.Name = "lblMessagePart2"
        Me.lblMessagePart2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMessagePart2.Size = New System.Drawing.Size(208, 16)
        Me.lblMessagePart2.TabIndex = 5
        Me.lblMessagePart2.Text = "recipients can be sent to per hour"
        '
        'lblWarning
        '
        Me.lblWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.Location = New System.Drawing.Point(8, 232)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWarning.Size = New System.Drawing.Size(305, 46)
        Me.lblWarning.TabIndex = 1
        Me.lblWarning.Text = "Postoffice level restrictions are currently set and override individual mailbox s" & _
            "ettings. You can only make changes on a postoffice level."
        Me.lblWarning.Visible = False
        '
        'lblMessage
        '
        Me.lblMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(8, 16)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMessage.Size = New System.Drawing.Size(312, 56)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = resources.GetString("lblMessage.Text")
        '
        'ppgMailboxRestrictions
        '
        Me.Controls.Add(Me.chkOnlySendLocally)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.lblMessage)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgMailboxRestrictions"
        Me.Size = New System.Drawing.Size(323, 305)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
