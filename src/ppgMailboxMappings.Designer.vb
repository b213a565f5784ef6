<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgMailboxMappings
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
	Friend WithEvents txtFriendlyName As System.Windows.Forms.TextBox
	Friend WithEvents cboDefault As System.Windows.Forms.ComboBox
	Friend WithEvents cmdRemove As System.Windows.Forms.Button
	Friend WithEvents cmdAddMapping As System.Windows.Forms.Button
	Friend WithEvents lstMappings As System.Windows.Forms.ListBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtFriendlyName = New System.Windows.Forms.TextBox
        Me.cboDefault = New System.Windows.Forms.ComboBox
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.cmdAddMapping = New System.Windows.Forms.Button
        Me.lstMappings = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboDefaultAddress = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtFriendlyName
        '
        Me.txtFriendlyName.AcceptsReturn = True
        Me.txtFriendlyName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFriendlyName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFriendlyName.Location = New System.Drawing.Point(96, 16)
        Me.txtFriendlyName.MaxLength = 0
        Me.txtFriendlyName.Name = "txtFriendlyName"
        Me.txtFriendlyName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFriendlyName.Size = New System.Drawing.Size(217, 20)
        Me.txtFriendlyName.TabIndex = 0
        '
        'cboDefault
        '
        Me.cboDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefault.Location = New System.Drawing.Point(8, 114)
        Me.cboDefault.Name = "cboDefault"
        Me.cboDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDefault.Size = New System.Drawing.Size(305, 21)
        Me.cboDefault.Sorted = True
        Me.cboDefault.TabIndex = 2
        '
        'cmdRemove
        '
        Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemove.Enabled = False
        Me.cmdRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemove.Location = New System.Drawing.Point(224, 365)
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
        Me.cmdAddMapping.Location = New System.Drawing.Point(8, 365)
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
        Me.lstMappings.Location = New System.Drawing.Point(8, 170)
        Me.lstMappings.Name = "lstMappings"
        Me.lstMappings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstMappings.Size = New System.Drawing.Size(305, 186)
        Me.lstMappings.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(81, 17)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Friendly Name:"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 98)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(145, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Reply To Address:"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 150)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(153, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Email Addresses for Mailbox:"
        '
        'cboDefaultAddress
        '
        Me.cboDefaultAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDefaultAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefaultAddress.Location = New System.Drawing.Point(8, 69)
        Me.cboDefaultAddress.Name = "cboDefaultAddress"
        Me.cboDefaultAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDefaultAddress.Size = New System.Drawing.Size(305, 21)
        Me.cboDefaultAddress.Sorted = True
        Me.cboDefaultAddress.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 53)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(145, 17)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Default address:"
        '
        'ppgMailboxMappings
        '
        Me.Controls.Add(Me.cboDefaultAddress)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtFriendlyName)
        Me.Controls.Add(Me.cboDefault)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.cmdAddMapping)
        Me.Controls.Add(Me.lstMappings)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgMailboxMappings"
        Me.Size = New System.Drawing.Size(324, 403)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboDefaultAddress As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
#End Region 
End Class
