<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgSyncML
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
	Friend WithEvents chkEnableSyncML As System.Windows.Forms.CheckBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.chkEnableSyncML = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SynchronisationProtocolServiceConfiguration = New CylaTia.Administration.Console.SynchronisationProtocolServiceConfiguration
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.chkEnableSyncML)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 16)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(329, 81)
        Me.Frame2.TabIndex = 0
        Me.Frame2.TabStop = False
        '
        'chkEnableSyncML
        '
        Me.chkEnableSyncML.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnableSyncML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnableSyncML.Location = New System.Drawing.Point(8, 0)
        Me.chkEnableSyncML.Name = "chkEnableSyncML"
        Me.chkEnableSyncML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnableSyncML.Size = New System.Drawing.Size(145, 17)
        Me.chkEnableSyncML.TabIndex = 1
        Me.chkEnableSyncML.Text = "Enable SyncML Support"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(297, 41)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "SyncML allows enabled clients to synchronize their data with the CylaTia serve" & _
            "r. SyncML is widely used as the synchronization protocol for mobile devices."
        '
        'SynchronisationProtocolServiceConfiguration
        '
        Me.SynchronisationProtocolServiceConfiguration.Location = New System.Drawing.Point(8, 103)
        Me.SynchronisationProtocolServiceConfiguration.Name = "SynchronisationProtocolServiceConfiguration"
        Me.SynchronisationProtocolServiceConfiguration.Protocol = Nothing
        Me.SynchronisationProtocolServiceConfiguration.Size = New System.Drawing.Size(329, 158)
        Me.SynchronisationProtocolServiceConfiguration.TabIndex = 1
        '
        'ppgSyncML
        '
        Me.Controls.Add(Me.SynchronisationProtocolServiceConfiguration)
        Me.Controls.Add(Me.Frame2)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgSyncML"
        Me.Size = New System.Drawing.Size(346, 270)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub
	Friend WithEvents SynchronisationProtocolServiceConfiguration As CylaTia.Administration.Console.SynchronisationProtocolServiceConfiguration
#End Region
End Class
