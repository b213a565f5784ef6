<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgEntAdvOptions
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
    Friend WithEvents cboFilestore As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents frFilestore As System.Windows.Forms.GroupBox
    Friend WithEvents cboShares As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents frShares As System.Windows.Forms.GroupBox
    Friend WithEvents cboPublicFolders As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents frPublicFolders As System.Windows.Forms.GroupBox
    Friend WithEvents cmdConfigureSites As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents frSiteConfig As System.Windows.Forms.GroupBox
    Friend WithEvents cboBase As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cboBase = New System.Windows.Forms.ComboBox()
        Me.frFilestore = New System.Windows.Forms.GroupBox()
        Me.cboFilestore = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.frShares = New System.Windows.Forms.GroupBox()
        Me.cboShares = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.frPublicFolders = New System.Windows.Forms.GroupBox()
        Me.cboPublicFolders = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.frSiteConfig = New System.Windows.Forms.GroupBox()
        Me.cmdConfigureSites = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.frSpellcheck = New System.Windows.Forms.GroupBox()
        Me.cboSpellcheck = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frFilestore.SuspendLayout()
        Me.frShares.SuspendLayout()
        Me.frPublicFolders.SuspendLayout()
        Me.frSiteConfig.SuspendLayout()
        Me.frSpellcheck.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboBase
        '
        Me.cboBase.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBase.Location = New System.Drawing.Point(192, 16)
        Me.cboBase.Name = "cboBase"
        Me.cboBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBase.Size = New System.Drawing.Size(145, 21)
        Me.cboBase.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cboBase, "12013")
        '
        'frFilestore
        '
        Me.frFilestore.Controls.Add(Me.cboFilestore)
        Me.frFilestore.Controls.Add(Me.Label4)
        Me.frFilestore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frFilestore.Location = New System.Drawing.Point(8, 292)
        Me.frFilestore.Name = "frFilestore"
        Me.frFilestore.Padding = New System.Windows.Forms.Padding(0)
        Me.frFilestore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frFilestore.Size = New System.Drawing.Size(329, 79)
        Me.frFilestore.TabIndex = 12
        Me.frFilestore.TabStop = False
        Me.frFilestore.Text = "File store Enabled"
        Me.frFilestore.Visible = False
        '
        'cboFilestore
        '
        Me.cboFilestore.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFilestore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilestore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFilestore.Location = New System.Drawing.Point(8, 49)
        Me.cboFilestore.Name = "cboFilestore"
        Me.cboFilestore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFilestore.Size = New System.Drawing.Size(289, 21)
        Me.cboFilestore.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(313, 33)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "This option determines whether users in a postoffice are able to use the My File" & _
            "s feature of web mail."
        '
        'frShares
        '
        Me.frShares.Controls.Add(Me.cboShares)
        Me.frShares.Controls.Add(Me.Label3)
        Me.frShares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frShares.Location = New System.Drawing.Point(8, 205)
        Me.frShares.Name = "frShares"
        Me.frShares.Padding = New System.Windows.Forms.Padding(0)
        Me.frShares.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frShares.Size = New System.Drawing.Size(329, 81)
        Me.frShares.TabIndex = 10
        Me.frShares.TabStop = False
        Me.frShares.Text = "Sharing Permitted"
        '
        'cboShares
        '
        Me.cboShares.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboShares.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboShares.Location = New System.Drawing.Point(8, 49)
        Me.cboShares.Name = "cboShares"
        Me.cboShares.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboShares.Size = New System.Drawing.Size(289, 21)
        Me.cboShares.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(313, 33)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "This option determines whether users in a postoffice are able to shares folders, " & _
            "tasks and appointments."
        '
        'frPublicFolders
        '
        Me.frPublicFolders.Controls.Add(Me.cboPublicFolders)
        Me.frPublicFolders.Controls.Add(Me.Label5)
        Me.frPublicFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frPublicFolders.Location = New System.Drawing.Point(8, 121)
        Me.frPublicFolders.Name = "frPublicFolders"
        Me.frPublicFolders.Padding = New System.Windows.Forms.Padding(0)
        Me.frPublicFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frPublicFolders.Size = New System.Drawing.Size(329, 78)
        Me.frPublicFolders.TabIndex = 8
        Me.frPublicFolders.TabStop = False
        Me.frPublicFolders.Text = "Public Folder Editing Permitted"
        '
        'cboPublicFolders
        '
        Me.cboPublicFolders.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPublicFolders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPublicFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboPublicFolders.Location = New System.Drawing.Point(8, 49)
        Me.cboPublicFolders.Name = "cboPublicFolders"
        Me.cboPublicFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPublicFolders.Size = New System.Drawing.Size(289, 21)
        Me.cboPublicFolders.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(313, 33)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "This option determines whether users in a postoffice are able to modify the conte" & _
            "nts of the public folder."
        '
        'frSiteConfig
        '
        Me.frSiteConfig.Controls.Add(Me.cmdConfigureSites)
        Me.frSiteConfig.Controls.Add(Me.Label1)
        Me.frSiteConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frSiteConfig.Location = New System.Drawing.Point(8, 52)
        Me.frSiteConfig.Name = "frSiteConfig"
        Me.frSiteConfig.Padding = New System.Windows.Forms.Padding(0)
        Me.frSiteConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frSiteConfig.Size = New System.Drawing.Size(329, 63)
        Me.frSiteConfig.TabIndex = 6
        Me.frSiteConfig.TabStop = False
        Me.frSiteConfig.Text = "Site Configuration"
        '
        'cmdConfigureSites
        '
        Me.cmdConfigureSites.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConfigureSites.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfigureSites.Location = New System.Drawing.Point(215, 25)
        Me.cmdConfigureSites.Name = "cmdConfigureSites"
        Me.cmdConfigureSites.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConfigureSites.Size = New System.Drawing.Size(97, 25)
        Me.cmdConfigureSites.TabIndex = 1
        Me.cmdConfigureSites.Text = "Configure..."
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(7, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(201, 41)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "You are able to add and remove web mail from your current web sites configured o" & _
            "n this machine."
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(169, 33)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Base to use for sites which do not have one configured:"
        '
        'frSpellcheck
        '
        Me.frSpellcheck.Controls.Add(Me.cboSpellcheck)
        Me.frSpellcheck.Controls.Add(Me.Label6)
        Me.frSpellcheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.frSpellcheck.Location = New System.Drawing.Point(8, 378)
        Me.frSpellcheck.Name = "frSpellcheck"
        Me.frSpellcheck.Size = New System.Drawing.Size(329, 82)
        Me.frSpellcheck.TabIndex = 13
        Me.frSpellcheck.TabStop = False
        Me.frSpellcheck.Text = "Require Spellcheck Enabled"
        '
        'cboSpellcheck
        '
        Me.cboSpellcheck.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpellcheck.FormattingEnabled = True
        Me.cboSpellcheck.Location = New System.Drawing.Point(10, 50)
        Me.cboSpellcheck.Name = "cboSpellcheck"
        Me.cboSpellcheck.Size = New System.Drawing.Size(287, 21)
        Me.cboSpellcheck.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(7, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(302, 30)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "This option determines whether emails must be spellchecked at some stage before b" & _
            "eing sent."
        '
        'ppgEntAdvOptions
        '
        Me.Controls.Add(Me.frSpellcheck)
        Me.Controls.Add(Me.frFilestore)
        Me.Controls.Add(Me.frShares)
        Me.Controls.Add(Me.frPublicFolders)
        Me.Controls.Add(Me.frSiteConfig)
        Me.Controls.Add(Me.cboBase)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgEntAdvOptions"
        Me.Size = New System.Drawing.Size(346, 466)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frFilestore.ResumeLayout(False)
        Me.frShares.ResumeLayout(False)
        Me.frPublicFolders.ResumeLayout(False)
        Me.frSiteConfig.ResumeLayout(False)
        Me.frSpellcheck.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
    Friend WithEvents frSpellcheck As System.Windows.Forms.GroupBox
    Friend WithEvents cboSpellcheck As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
