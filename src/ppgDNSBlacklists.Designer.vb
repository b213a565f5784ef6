<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgDNSBlacklists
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
    Friend WithEvents cmdConfigure As System.Windows.Forms.Button
    Friend WithEvents cmdAddSURBL As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveSURBL As System.Windows.Forms.Button
    Friend WithEvents lstSURBLBlacklist As System.Windows.Forms.ListBox
    Friend WithEvents cboXBLAction As System.Windows.Forms.ComboBox
    Friend WithEvents chkEnableXBL As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAddRBL As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveRBL As System.Windows.Forms.Button
    Friend WithEvents lstDNSBlacklist As System.Windows.Forms.ListBox
    Friend WithEvents cboRBLAction As System.Windows.Forms.ComboBox
    Friend WithEvents chkEnableRBL As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdConfigure = New System.Windows.Forms.Button
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.cmdAddSURBL = New System.Windows.Forms.Button
        Me.cmdRemoveSURBL = New System.Windows.Forms.Button
        Me.lstSURBLBlacklist = New System.Windows.Forms.ListBox
        Me.cboXBLAction = New System.Windows.Forms.ComboBox
        Me.chkEnableXBL = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cmdAddRBL = New System.Windows.Forms.Button
        Me.cmdRemoveRBL = New System.Windows.Forms.Button
        Me.lstDNSBlacklist = New System.Windows.Forms.ListBox
        Me.cboRBLAction = New System.Windows.Forms.ComboBox
        Me.chkEnableRBL = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdConfigure
        '
        Me.cmdConfigure.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConfigure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfigure.Location = New System.Drawing.Point(8, 400)
        Me.cmdConfigure.Name = "cmdConfigure"
        Me.cmdConfigure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConfigure.Size = New System.Drawing.Size(121, 25)
        Me.cmdConfigure.TabIndex = 10
        Me.cmdConfigure.Text = "Configure blacklists..."
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.cmdAddSURBL)
        Me.Frame2.Controls.Add(Me.cmdRemoveSURBL)
        Me.Frame2.Controls.Add(Me.lstSURBLBlacklist)
        Me.Frame2.Controls.Add(Me.cboXBLAction)
        Me.Frame2.Controls.Add(Me.chkEnableXBL)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.Controls.Add(Me.Label6)
        Me.Frame2.Controls.Add(Me.Label4)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 208)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(337, 185)
        Me.Frame2.TabIndex = 12
        Me.Frame2.TabStop = False
        '
        'cmdAddSURBL
        '
        Me.cmdAddSURBL.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddSURBL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddSURBL.Location = New System.Drawing.Point(240, 112)
        Me.cmdAddSURBL.Name = "cmdAddSURBL"
        Me.cmdAddSURBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddSURBL.Size = New System.Drawing.Size(81, 25)
        Me.cmdAddSURBL.TabIndex = 8
        Me.cmdAddSURBL.Text = "Add..."
        '
        'cmdRemoveSURBL
        '
        Me.cmdRemoveSURBL.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemoveSURBL.Enabled = False
        Me.cmdRemoveSURBL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveSURBL.Location = New System.Drawing.Point(240, 144)
        Me.cmdRemoveSURBL.Name = "cmdRemoveSURBL"
        Me.cmdRemoveSURBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemoveSURBL.Size = New System.Drawing.Size(81, 25)
        Me.cmdRemoveSURBL.TabIndex = 9
        Me.cmdRemoveSURBL.Text = "Remove"
        '
        'lstSURBLBlacklist
        '
        Me.lstSURBLBlacklist.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSURBLBlacklist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSURBLBlacklist.Location = New System.Drawing.Point(16, 112)
        Me.lstSURBLBlacklist.Name = "lstSURBLBlacklist"
        Me.lstSURBLBlacklist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSURBLBlacklist.Size = New System.Drawing.Size(217, 56)
        Me.lstSURBLBlacklist.TabIndex = 7
        '
        'cboXBLAction
        '
        Me.cboXBLAction.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboXBLAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboXBLAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboXBLAction.Location = New System.Drawing.Point(168, 64)
        Me.cboXBLAction.Name = "cboXBLAction"
        Me.cboXBLAction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboXBLAction.Size = New System.Drawing.Size(153, 21)
        Me.cboXBLAction.TabIndex = 6
        '
        'chkEnableXBL
        '
        Me.chkEnableXBL.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnableXBL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnableXBL.Location = New System.Drawing.Point(8, 0)
        Me.chkEnableXBL.Name = "chkEnableXBL"
        Me.chkEnableXBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnableXBL.Size = New System.Drawing.Size(145, 17)
        Me.chkEnableXBL.TabIndex = 5
        Me.chkEnableXBL.Text = "Enable URL Blacklisting"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(169, 17)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Selected URL blacklists:"
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(121, 17)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Action when detected:"
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(305, 33)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "URL filtering will check URLs in the body of emails against DNS blacklists to det" & _
            "ermine whether it is spam."
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.cmdAddRBL)
        Me.Frame1.Controls.Add(Me.cmdRemoveRBL)
        Me.Frame1.Controls.Add(Me.lstDNSBlacklist)
        Me.Frame1.Controls.Add(Me.cboRBLAction)
        Me.Frame1.Controls.Add(Me.chkEnableRBL)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 16)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(337, 185)
        Me.Frame1.TabIndex = 11
        Me.Frame1.TabStop = False
        '
        'cmdAddRBL
        '
        Me.cmdAddRBL.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddRBL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddRBL.Location = New System.Drawing.Point(240, 112)
        Me.cmdAddRBL.Name = "cmdAddRBL"
        Me.cmdAddRBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddRBL.Size = New System.Drawing.Size(81, 25)
        Me.cmdAddRBL.TabIndex = 3
        Me.cmdAddRBL.Text = "Add..."
        '
        'cmdRemoveRBL
        '
        Me.cmdRemoveRBL.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemoveRBL.Enabled = False
        Me.cmdRemoveRBL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveRBL.Location = New System.Drawing.Point(240, 144)
        Me.cmdRemoveRBL.Name = "cmdRemoveRBL"
        Me.cmdRemoveRBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemoveRBL.Size = New System.Drawing.Size(81, 25)
        Me.cmdRemoveRBL.TabIndex = 4
        Me.cmdRemoveRBL.Text = "Remove"
        '
        'lstDNSBlacklist
        '
        Me.lstDNSBlacklist.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstDNSBlacklist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstDNSBlacklist.Location = New System.Drawing.Point(16, 112)
        Me.lstDNSBlacklist.Name = "lstDNSBlacklist"
        Me.lstDNSBlacklist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstDNSBlacklist.Size = New System.Drawing.Size(217, 56)
        Me.lstDNSBlacklist.TabIndex = 2
        '
        'cboRBLAction
        '
        Me.cboRBLAction.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboRBLAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRBLAction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRBLAction.Location = New System.Drawing.Point(168, 64)
        Me.cboRBLAction.Name = "cboRBLAction"
        Me.cboRBLAction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboRBLAction.Size = New System.Drawing.Size(153, 21)
        Me.cboRBLAction.TabIndex = 1
        '
        'chkEnableRBL
        '
        Me.chkEnableRBL.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnableRBL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnableRBL.Location = New System.Drawing.Point(8, 0)
        Me.chkEnableRBL.Name = "chkEnableRBL"
        Me.chkEnableRBL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnableRBL.Size = New System.Drawing.Size(145, 17)
        Me.chkEnableRBL.TabIndex = 0
        Me.chkEnableRBL.Text = "Enable DNS blacklisting"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(169, 17)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Selected DNS blacklists:"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(121, 17)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Action when detected:"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(305, 41)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "DNS blacklists checks IP address of connections against a DNS blacklist to determi" & _
            "ne whether the email is spam."
        '
        'ppgDNSBlacklists
        '
        Me.Controls.Add(Me.cmdConfigure)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgDNSBlacklists"
        Me.Size = New System.Drawing.Size(356, 432)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
