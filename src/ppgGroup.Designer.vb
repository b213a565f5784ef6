<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgGroup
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
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents cmdAddMapping As System.Windows.Forms.Button
    Friend WithEvents lstMappings As System.Windows.Forms.ListBox
    Friend WithEvents chkDisabled As System.Windows.Forms.CheckBox
    Friend WithEvents txtGroup As RestrictedInputTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.cmdAddMapping = New System.Windows.Forms.Button()
        Me.lstMappings = New System.Windows.Forms.ListBox()
        Me.chkDisabled = New System.Windows.Forms.CheckBox()
        Me.txtGroup = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdRemove
        '
        Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemove.Enabled = False
        Me.cmdRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemove.Location = New System.Drawing.Point(168, 256)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemove.Size = New System.Drawing.Size(89, 25)
        Me.cmdRemove.TabIndex = 5
        Me.cmdRemove.Text = "Remove"
        '
        'cmdAddMapping
        '
        Me.cmdAddMapping.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddMapping.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddMapping.Location = New System.Drawing.Point(16, 256)
        Me.cmdAddMapping.Name = "cmdAddMapping"
        Me.cmdAddMapping.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddMapping.Size = New System.Drawing.Size(89, 25)
        Me.cmdAddMapping.TabIndex = 4
        Me.cmdAddMapping.Text = "Add Email..."
        '
        'lstMappings
        '
        Me.lstMappings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstMappings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstMappings.Location = New System.Drawing.Point(16, 128)
        Me.lstMappings.Name = "lstMappings"
        Me.lstMappings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstMappings.Size = New System.Drawing.Size(241, 121)
        Me.lstMappings.TabIndex = 3
        '
        'chkDisabled
        '
        Me.chkDisabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDisabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisabled.Location = New System.Drawing.Point(16, 64)
        Me.chkDisabled.Name = "chkDisabled"
        Me.chkDisabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDisabled.Size = New System.Drawing.Size(153, 17)
        Me.chkDisabled.TabIndex = 2
        Me.chkDisabled.Text = "Group is disabled"
        '
        'txtGroup
        '
        Me.txtGroup.AcceptsReturn = True
        Me.txtGroup.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGroup.ErrorProvider = Nothing
        Me.txtGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroup.Location = New System.Drawing.Point(16, 32)
        Me.txtGroup.MaximumValue = Nothing
        Me.txtGroup.MaxLength = 0
        Me.txtGroup.MinimumValue = Nothing
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.RestrictionFunction = Nothing
        Me.txtGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGroup.Size = New System.Drawing.Size(241, 19)
        Me.txtGroup.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(241, 29)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "To email this group, use one of the email addresses below:"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(121, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Group Name:"
        '
        'ppgGroup
        '
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.cmdAddMapping)
        Me.Controls.Add(Me.lstMappings)
        Me.Controls.Add(Me.chkDisabled)
        Me.Controls.Add(Me.txtGroup)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgGroup"
        Me.Size = New System.Drawing.Size(270, 290)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
