<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgGeneralOptionsV2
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
		MyBase.Dispose(disposing)
	End Sub
	'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents txtQueue As System.Windows.Forms.TextBox
	Friend WithEvents cmdBrowseQueue As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents frQueues As System.Windows.Forms.GroupBox
    Friend WithEvents cmdBrowseMailRoot As System.Windows.Forms.Button
    Friend WithEvents txtMailRoot As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDataDir As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents cmdBrowseData As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgGeneralOptionsV2))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frQueues = New System.Windows.Forms.GroupBox
        Me.txtQueue = New System.Windows.Forms.TextBox
        Me.cmdBrowseQueue = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.cmdBrowseMailRoot = New System.Windows.Forms.Button
        Me.txtMailRoot = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.txtDataDir = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.cmdBrowseData = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frQueues.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'frQueues
        '
        Me.frQueues.Controls.Add(Me.txtQueue)
        Me.frQueues.Controls.Add(Me.cmdBrowseQueue)
        Me.frQueues.Controls.Add(Me.Label3)
        Me.frQueues.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frQueues.Location = New System.Drawing.Point(8, 288)
        Me.frQueues.Name = "frQueues"
        Me.frQueues.Padding = New System.Windows.Forms.Padding(0)
        Me.frQueues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frQueues.Size = New System.Drawing.Size(313, 89)
        Me.frQueues.TabIndex = 11
        Me.frQueues.TabStop = False
        Me.frQueues.Text = "Queues Directory"
        '
        'txtQueue
        '
        Me.txtQueue.AcceptsReturn = True
        Me.txtQueue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQueue.Location = New System.Drawing.Point(8, 56)
        Me.txtQueue.MaxLength = 0
        Me.txtQueue.Name = "txtQueue"
        Me.txtQueue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQueue.Size = New System.Drawing.Size(211, 20)
        Me.txtQueue.TabIndex = 4
        '
        'cmdBrowseQueue
        '
        Me.cmdBrowseQueue.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseQueue.Location = New System.Drawing.Point(240, 56)
        Me.cmdBrowseQueue.Name = "cmdBrowseQueue"
        Me.cmdBrowseQueue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseQueue.Size = New System.Drawing.Size(65, 19)
        Me.cmdBrowseQueue.TabIndex = 5
        Me.cmdBrowseQueue.Text = "Browse..."
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(289, 25)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "A custom queue path has been configured for this server."
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.cmdBrowseMailRoot)
        Me.Frame2.Controls.Add(Me.txtMailRoot)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 184)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(313, 97)
        Me.Frame2.TabIndex = 8
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Message Store Repository"
        '
        'cmdBrowseMailRoot
        '
        Me.cmdBrowseMailRoot.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseMailRoot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseMailRoot.Location = New System.Drawing.Point(240, 64)
        Me.cmdBrowseMailRoot.Name = "cmdBrowseMailRoot"
        Me.cmdBrowseMailRoot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseMailRoot.Size = New System.Drawing.Size(65, 19)
        Me.cmdBrowseMailRoot.TabIndex = 3
        Me.cmdBrowseMailRoot.Text = "Browse..."
        '
        'txtMailRoot
        '
        Me.txtMailRoot.AcceptsReturn = True
        Me.txtMailRoot.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMailRoot.ErrorProvider = Nothing
        Me.txtMailRoot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMailRoot.Location = New System.Drawing.Point(8, 64)
        Me.txtMailRoot.MaximumValue = Nothing
        Me.txtMailRoot.MaxLength = 0
        Me.txtMailRoot.MinimumValue = Nothing
        Me.txtMailRoot.Name = "txtMailRoot"
        Me.txtMailRoot.RestrictionFunction = Nothing
        Me.txtMailRoot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMailRoot.Size = New System.Drawing.Size(211, 20)
        Me.txtMailRoot.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(289, 33)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "The message store path contains all the email data for the CylaTia server. "
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.txtDataDir)
        Me.Frame1.Controls.Add(Me.cmdBrowseData)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 64)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(313, 113)
        Me.Frame1.TabIndex = 7
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Configuration Repository"
        '
        'txtDataDir
        '
        Me.txtDataDir.AcceptsReturn = True
        Me.txtDataDir.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataDir.ErrorProvider = Nothing
        Me.txtDataDir.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataDir.Location = New System.Drawing.Point(8, 80)
        Me.txtDataDir.MaximumValue = Nothing
        Me.txtDataDir.MaxLength = 0
        Me.txtDataDir.MinimumValue = Nothing
        Me.txtDataDir.Name = "txtDataDir"
        Me.txtDataDir.RestrictionFunction = Nothing
        Me.txtDataDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataDir.Size = New System.Drawing.Size(211, 20)
        Me.txtDataDir.TabIndex = 0
        '
        'cmdBrowseData
        '
        Me.cmdBrowseData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseData.Location = New System.Drawing.Point(240, 80)
        Me.cmdBrowseData.Name = "cmdBrowseData"
        Me.cmdBrowseData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseData.Size = New System.Drawing.Size(65, 19)
        Me.cmdBrowseData.TabIndex = 1
        Me.cmdBrowseData.Text = "Browse..."
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(289, 57)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(313, 49)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Below are various paths which can be modified for CylaTia. Be aware that chang" & _
            "ing paths will not copy across existing data to the new path. "
        '
        'ppgGeneralOptionsV2
        '
        Me.Controls.Add(Me.frQueues)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgGeneralOptionsV2"
        Me.Size = New System.Drawing.Size(333, 385)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frQueues.ResumeLayout(False)
        Me.frQueues.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
