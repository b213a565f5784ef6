<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgAdminOptions
    Inherits GenericPropertyPageControl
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
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cboFolderCalc As System.Windows.Forms.ComboBox
    Friend WithEvents chkAutoCreateEmails As System.Windows.Forms.CheckBox
    Friend WithEvents chkLimited As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As GroupBox
    Friend WithEvents Label3 As Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboFolderCalc = New System.Windows.Forms.ComboBox()
        Me.chkAutoCreateEmails = New System.Windows.Forms.CheckBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.txtDefaultQuota = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.chkLimited = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PopulateAsynchronouslyCheckBox = New System.Windows.Forms.CheckBox()
        Me.chkPopulateDirectory = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboFolderCalc
        '
        Me.cboFolderCalc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFolderCalc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFolderCalc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFolderCalc.Location = New System.Drawing.Point(11, 201)
        Me.cboFolderCalc.Name = "cboFolderCalc"
        Me.cboFolderCalc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFolderCalc.Size = New System.Drawing.Size(281, 21)
        Me.cboFolderCalc.TabIndex = 2
        '
        'chkAutoCreateEmails
        '
        Me.chkAutoCreateEmails.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoCreateEmails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoCreateEmails.Location = New System.Drawing.Point(11, 119)
        Me.chkAutoCreateEmails.Name = "chkAutoCreateEmails"
        Me.chkAutoCreateEmails.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoCreateEmails.Size = New System.Drawing.Size(289, 33)
        Me.chkAutoCreateEmails.TabIndex = 1
        Me.chkAutoCreateEmails.Text = "Automatically create an email address for each domain, with every new mailbox cre" & _
    "ated."
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.txtDefaultQuota)
        Me.Frame1.Controls.Add(Me.chkLimited)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 16)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(305, 97)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        '
        'txtDefaultQuota
        '
        Me.txtDefaultQuota.ErrorProvider = Nothing
        Me.txtDefaultQuota.Location = New System.Drawing.Point(94, 21)
        Me.txtDefaultQuota.MaximumValue = Nothing
        Me.txtDefaultQuota.MinimumValue = Nothing
        Me.txtDefaultQuota.Name = "txtDefaultQuota"
        Me.txtDefaultQuota.RestrictionFunction = Nothing
        Me.txtDefaultQuota.Size = New System.Drawing.Size(99, 20)
        Me.txtDefaultQuota.TabIndex = 0
        Me.txtDefaultQuota.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkLimited
        '
        Me.chkLimited.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLimited.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLimited.Location = New System.Drawing.Point(8, 0)
        Me.chkLimited.Name = "chkLimited"
        Me.chkLimited.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLimited.Size = New System.Drawing.Size(185, 17)
        Me.chkLimited.TabIndex = 0
        Me.chkLimited.Text = "New mailboxes have a size limit"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(289, 33)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Note: This only affects mailboxes created through the CylaTia administration p" & _
    "rogram"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(81, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Mailbox quota:"
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(225, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(64, 17)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "megabytes"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 185)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(289, 17)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "When displaying the mailbox list:"
        '
        'PopulateAsynchronouslyCheckBox
        '
        Me.PopulateAsynchronouslyCheckBox.AutoSize = True
        Me.PopulateAsynchronouslyCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.PopulateAsynchronouslyCheckBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PopulateAsynchronouslyCheckBox.Location = New System.Drawing.Point(11, 154)
        Me.PopulateAsynchronouslyCheckBox.Name = "PopulateAsynchronouslyCheckBox"
        Me.PopulateAsynchronouslyCheckBox.Size = New System.Drawing.Size(192, 17)
        Me.PopulateAsynchronouslyCheckBox.TabIndex = 9
        Me.PopulateAsynchronouslyCheckBox.Text = "Populate mailbox list in background"
        Me.PopulateAsynchronouslyCheckBox.UseVisualStyleBackColor = True
        '
        'chkPopulateDirectory
        '
        Me.chkPopulateDirectory.AutoSize = True
        Me.chkPopulateDirectory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkPopulateDirectory.Location = New System.Drawing.Point(11, 238)
        Me.chkPopulateDirectory.Name = "chkPopulateDirectory"
        Me.chkPopulateDirectory.Size = New System.Drawing.Size(244, 17)
        Me.chkPopulateDirectory.TabIndex = 10
        Me.chkPopulateDirectory.Text = "Automatically add new mailboxes into directory"
        Me.chkPopulateDirectory.UseVisualStyleBackColor = True
        '
        'ppgAdminOptions
        '
        Me.Controls.Add(Me.chkPopulateDirectory)
        Me.Controls.Add(Me.PopulateAsynchronouslyCheckBox)
        Me.Controls.Add(Me.cboFolderCalc)
        Me.Controls.Add(Me.chkAutoCreateEmails)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Label3)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgAdminOptions"
        Me.Size = New System.Drawing.Size(323, 396)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDefaultQuota As RestrictedInputTextBox
    Friend WithEvents PopulateAsynchronouslyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents chkPopulateDirectory As CheckBox
#End Region
End Class
