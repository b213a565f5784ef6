<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgMessageStore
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
	Friend WithEvents chkPublicFolders As System.Windows.Forms.CheckBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
	Friend WithEvents chkCustomPath As System.Windows.Forms.CheckBox
	Friend WithEvents txtStorePath As CylaTia.Administration.Console.RestrictedInputTextBox
	Friend WithEvents cmdBrowse As System.Windows.Forms.Button
	Friend WithEvents lblCustomEnable As System.Windows.Forms.Label
	Friend WithEvents lblCustomDisable As System.Windows.Forms.Label
	Friend WithEvents frCustomPaths As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.lblPublicFolders = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboPublicFolders = New System.Windows.Forms.ComboBox
        Me.chkPublicFolders = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.frCustomPaths = New System.Windows.Forms.GroupBox
        Me.chkCustomPath = New System.Windows.Forms.CheckBox
        Me.txtStorePath = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.lblCustomEnable = New System.Windows.Forms.Label
        Me.lblCustomDisable = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.frCustomPaths.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.lblPublicFolders)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.cboPublicFolders)
        Me.Frame1.Controls.Add(Me.chkPublicFolders)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(9, 9)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(305, 163)
        Me.Frame1.TabIndex = 7
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Public Folders"
        '
        'lblPublicFolders
        '
        Me.lblPublicFolders.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPublicFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPublicFolders.Location = New System.Drawing.Point(8, 143)
        Me.lblPublicFolders.Name = "lblPublicFolders"
        Me.lblPublicFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPublicFolders.Size = New System.Drawing.Size(281, 17)
        Me.lblPublicFolders.TabIndex = 11
        Me.lblPublicFolders.Text = "This option is currently set globally so cannot be modified."
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 99)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(273, 17)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Public folder modifications permitted:"
        '
        'cboPublicFolders
        '
        Me.cboPublicFolders.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPublicFolders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPublicFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPublicFolders.Location = New System.Drawing.Point(11, 119)
        Me.cboPublicFolders.Name = "cboPublicFolders"
        Me.cboPublicFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPublicFolders.Size = New System.Drawing.Size(273, 21)
        Me.cboPublicFolders.TabIndex = 9
        '
        'chkPublicFolders
        '
        Me.chkPublicFolders.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPublicFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPublicFolders.Location = New System.Drawing.Point(11, 69)
        Me.chkPublicFolders.Name = "chkPublicFolders"
        Me.chkPublicFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPublicFolders.Size = New System.Drawing.Size(278, 17)
        Me.chkPublicFolders.TabIndex = 0
        Me.chkPublicFolders.Text = "Enable public folders"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(276, 41)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Public folders allow one or more mailboxes under the same post office to share da" & _
            "ta (messages in a folder that is seen by all mailboxes on the post office)." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ")."
        '
        'frCustomPaths
        '
        Me.frCustomPaths.Controls.Add(Me.chkCustomPath)
        Me.frCustomPaths.Controls.Add(Me.txtStorePath)
        Me.frCustomPaths.Controls.Add(Me.cmdBrowse)
        Me.frCustomPaths.Controls.Add(Me.lblCustomEnable)
        Me.frCustomPaths.Controls.Add(Me.lblCustomDisable)
        Me.frCustomPaths.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frCustomPaths.Location = New System.Drawing.Point(8, 184)
        Me.frCustomPaths.Name = "frCustomPaths"
        Me.frCustomPaths.Padding = New System.Windows.Forms.Padding(0)
        Me.frCustomPaths.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frCustomPaths.Size = New System.Drawing.Size(305, 177)
        Me.frCustomPaths.TabIndex = 4
        Me.frCustomPaths.TabStop = False
        Me.frCustomPaths.Text = "Custom Paths"
        Me.frCustomPaths.Visible = False
        '
        'chkCustomPath
        '
        Me.chkCustomPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCustomPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCustomPath.Location = New System.Drawing.Point(16, 24)
        Me.chkCustomPath.Name = "chkCustomPath"
        Me.chkCustomPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCustomPath.Size = New System.Drawing.Size(249, 17)
        Me.chkCustomPath.TabIndex = 1
        Me.chkCustomPath.Text = "Use custom storage path for this postoffice"
        '
        'txtStorePath
        '
        Me.txtStorePath.AcceptsReturn = True
        Me.txtStorePath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStorePath.ErrorProvider = Nothing
        Me.txtStorePath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStorePath.Location = New System.Drawing.Point(40, 96)
        Me.txtStorePath.MaximumValue = Nothing
        Me.txtStorePath.MaxLength = 0
        Me.txtStorePath.MinimumValue = Nothing
        Me.txtStorePath.Name = "txtStorePath"
        Me.txtStorePath.RestrictionFunction = Nothing
        Me.txtStorePath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStorePath.Size = New System.Drawing.Size(177, 20)
        Me.txtStorePath.TabIndex = 2
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowse.Location = New System.Drawing.Point(224, 96)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(57, 20)
        Me.cmdBrowse.TabIndex = 3
        Me.cmdBrowse.Text = "Browse..."
        '
        'lblCustomEnable
        '
        Me.lblCustomEnable.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCustomEnable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomEnable.Location = New System.Drawing.Point(16, 128)
        Me.lblCustomEnable.Name = "lblCustomEnable"
        Me.lblCustomEnable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCustomEnable.Size = New System.Drawing.Size(257, 33)
        Me.lblCustomEnable.TabIndex = 6
        Me.lblCustomEnable.Text = "Note: Changing the path to the message store for the postoffice will not move any" & _
            " of the existing mail data."
        '
        'lblCustomDisable
        '
        Me.lblCustomDisable.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCustomDisable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomDisable.Location = New System.Drawing.Point(16, 48)
        Me.lblCustomDisable.Name = "lblCustomDisable"
        Me.lblCustomDisable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCustomDisable.Size = New System.Drawing.Size(257, 41)
        Me.lblCustomDisable.TabIndex = 5
        Me.lblCustomDisable.Text = "In order to configure a custom path for this postoffice you need to enable the c" & _
            "ustom paths option for the postoffice connector service."
        '
        'ppgMessageStore
        '
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.frCustomPaths)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgMessageStore"
        Me.Size = New System.Drawing.Size(323, 386)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.frCustomPaths.ResumeLayout(False)
        Me.frCustomPaths.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboPublicFolders As System.Windows.Forms.ComboBox
    Friend WithEvents lblPublicFolders As System.Windows.Forms.Label
End Class
