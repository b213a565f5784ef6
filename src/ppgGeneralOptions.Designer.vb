<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgGeneralOptions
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
    Friend WithEvents cmdBrowseData As System.Windows.Forms.Button
    Friend WithEvents txtDataDir As RestrictedInputTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDefaultQuota As RestrictedInputTextBox
    Friend WithEvents chkLimited As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAutoCreateEmails As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgGeneralOptions))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Frame2 = New System.Windows.Forms.GroupBox()
		Me.cmdBrowseData = New System.Windows.Forms.Button()
		Me.txtDataDir = New CylaTia.Administration.Console.RestrictedInputTextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.txtDefaultQuota = New CylaTia.Administration.Console.RestrictedInputTextBox()
		Me.chkLimited = New System.Windows.Forms.CheckBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.chkAutoCreateEmails = New System.Windows.Forms.CheckBox()
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Frame2
		'
		Me.Frame2.Controls.Add(Me.cmdBrowseData)
		Me.Frame2.Controls.Add(Me.txtDataDir)
		Me.Frame2.Controls.Add(Me.Label1)
		Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.Location = New System.Drawing.Point(8, 136)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(313, 153)
		Me.Frame2.TabIndex = 8
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Configuration && Message Store Repository"
		'
		'cmdBrowseData
		'
		Me.cmdBrowseData.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBrowseData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdBrowseData.Location = New System.Drawing.Point(240, 120)
		Me.cmdBrowseData.Name = "cmdBrowseData"
		Me.cmdBrowseData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBrowseData.Size = New System.Drawing.Size(65, 19)
		Me.cmdBrowseData.TabIndex = 4
		Me.cmdBrowseData.Text = "Browse..."
		'
		'txtDataDir
		'
		Me.txtDataDir.AcceptsReturn = True
		Me.txtDataDir.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDataDir.ErrorProvider = Nothing
		Me.txtDataDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDataDir.Location = New System.Drawing.Point(8, 120)
		Me.txtDataDir.MaximumValue = Nothing
		Me.txtDataDir.MaxLength = 0
		Me.txtDataDir.MinimumValue = Nothing
		Me.txtDataDir.Name = "txtDataDir"
		Me.txtDataDir.RestrictionFunction = Nothing
		Me.txtDataDir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDataDir.Size = New System.Drawing.Size(225, 20)
		Me.txtDataDir.TabIndex = 3
		'
		'Label1
		'
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(8, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(289, 81)
		Me.Label1.TabIndex = 9
		Me.Label1.Text = resources.GetString("Label1.Text")
		'
		'Frame1
		'
		Me.Frame1.Controls.Add(Me.txtDefaultQuota)
		Me.Frame1.Controls.Add(Me.chkLimited)
		Me.Frame1.Controls.Add(Me.Label4)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.Location = New System.Drawing.Point(8, 16)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(305, 57)
		Me.Frame1.TabIndex = 5
		Me.Frame1.TabStop = False
		'
		'txtDefaultQuota
		'
		Me.txtDefaultQuota.AcceptsReturn = True
		Me.txtDefaultQuota.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDefaultQuota.ErrorProvider = Nothing
		Me.txtDefaultQuota.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDefaultQuota.Location = New System.Drawing.Point(96, 24)
		Me.txtDefaultQuota.MaximumValue = Nothing
		Me.txtDefaultQuota.MaxLength = 0
		Me.txtDefaultQuota.MinimumValue = Nothing
		Me.txtDefaultQuota.Name = "txtDefaultQuota"
		Me.txtDefaultQuota.RestrictionFunction = Nothing
		Me.txtDefaultQuota.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDefaultQuota.Size = New System.Drawing.Size(97, 20)
		Me.txtDefaultQuota.TabIndex = 1
		Me.txtDefaultQuota.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'chkLimited
		'
		Me.chkLimited.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLimited.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkLimited.Location = New System.Drawing.Point(8, 0)
		Me.chkLimited.Name = "chkLimited"
		Me.chkLimited.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLimited.Size = New System.Drawing.Size(174, 17)
		Me.chkLimited.TabIndex = 0
		Me.chkLimited.Text = "New mailboxes have a size limit"
		'
		'Label4
		'
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.Location = New System.Drawing.Point(200, 24)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(73, 17)
		Me.Label4.TabIndex = 7
		Me.Label4.Text = "kilobytes"
		'
		'Label2
		'
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(16, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(84, 17)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "Mailbox quota:"
		'
		'chkAutoCreateEmails
		'
		Me.chkAutoCreateEmails.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAutoCreateEmails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAutoCreateEmails.Location = New System.Drawing.Point(8, 80)
		Me.chkAutoCreateEmails.Name = "chkAutoCreateEmails"
		Me.chkAutoCreateEmails.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAutoCreateEmails.Size = New System.Drawing.Size(289, 33)
		Me.chkAutoCreateEmails.TabIndex = 2
		Me.chkAutoCreateEmails.Text = "Automatically create an email address for each domain, with every new mailbox cre" & _
			"ated."
		'
		'ppgGeneralOptions
		'
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.chkAutoCreateEmails)
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Name = "ppgGeneralOptions"
		Me.Size = New System.Drawing.Size(330, 397)
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
