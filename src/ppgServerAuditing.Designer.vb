<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgServerAuditing
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components) Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents chkEnable As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents frmEventAuditing As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frmEventAuditing = New System.Windows.Forms.GroupBox
        Me.chkEnable = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.sysLoginAuditing = New System.Windows.Forms.CheckBox
        Me.sysMailboxAuditing = New System.Windows.Forms.CheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmEventAuditing.SuspendLayout()
        Me.SuspendLayout()
        '
        'frmEventAuditing
        '
        Me.frmEventAuditing.Controls.Add(Me.chkEnable)
        Me.frmEventAuditing.Controls.Add(Me.Label1)
        Me.frmEventAuditing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frmEventAuditing.Location = New System.Drawing.Point(8, 8)
        Me.frmEventAuditing.Name = "frmEventAuditing"
        Me.frmEventAuditing.Padding = New System.Windows.Forms.Padding(0)
        Me.frmEventAuditing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frmEventAuditing.Size = New System.Drawing.Size(297, 81)
        Me.frmEventAuditing.TabIndex = 0
        Me.frmEventAuditing.TabStop = False
        '
        'chkEnable
        '
        Me.chkEnable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnable.Location = New System.Drawing.Point(8, 0)
        Me.chkEnable.Name = "chkEnable"
        Me.chkEnable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnable.Size = New System.Drawing.Size(204, 17)
        Me.chkEnable.TabIndex = 1
        Me.chkEnable.Text = "Event auditing is enabled for services"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(281, 41)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Event auditing allows web mail users to view recent major activity related to the" & _
            "ir account.  "
        '
        'sysLoginAuditing
        '
        Me.sysLoginAuditing.Cursor = System.Windows.Forms.Cursors.Default
        Me.sysLoginAuditing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sysLoginAuditing.Location = New System.Drawing.Point(8, 107)
        Me.sysLoginAuditing.Name = "sysLoginAuditing"
        Me.sysLoginAuditing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.sysLoginAuditing.Size = New System.Drawing.Size(297, 22)
        Me.sysLoginAuditing.TabIndex = 2
        Me.sysLoginAuditing.Text = "sysLoginAuditing"
        '
        'sysMailboxAuditing
        '
        Me.sysMailboxAuditing.Cursor = System.Windows.Forms.Cursors.Default
        Me.sysMailboxAuditing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sysMailboxAuditing.Location = New System.Drawing.Point(8, 135)
        Me.sysMailboxAuditing.Name = "sysMailboxAuditing"
        Me.sysMailboxAuditing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.sysMailboxAuditing.Size = New System.Drawing.Size(297, 22)
        Me.sysMailboxAuditing.TabIndex = 3
        Me.sysMailboxAuditing.Text = "sysMailboxAuditing"
        '
        'ppgServerAuditing
        '
        Me.Controls.Add(Me.sysMailboxAuditing)
        Me.Controls.Add(Me.sysLoginAuditing)
        Me.Controls.Add(Me.frmEventAuditing)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgServerAuditing"
        Me.Size = New System.Drawing.Size(320, 362)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmEventAuditing.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents sysLoginAuditing As System.Windows.Forms.CheckBox
    Friend WithEvents sysMailboxAuditing As System.Windows.Forms.CheckBox

End Class
