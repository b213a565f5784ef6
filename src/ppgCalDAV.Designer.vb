<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgCalDAV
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
    Friend WithEvents chkWebDav As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents SynchronisationProtocolServiceConfiguration As SynchronisationProtocolServiceConfiguration
#End Region
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgCalDAV))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.chkWebDav = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SynchronisationProtocolServiceConfiguration = New CylaTia.Administration.Console.SynchronisationProtocolServiceConfiguration()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.chkWebDav)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 16)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(329, 90)
        Me.Frame2.TabIndex = 0
        Me.Frame2.TabStop = False
        '
        'chkWebDav
        '
        Me.chkWebDav.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWebDav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWebDav.Location = New System.Drawing.Point(8, 0)
        Me.chkWebDav.Name = "chkWebDav"
        Me.chkWebDav.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWebDav.Size = New System.Drawing.Size(297, 17)
        Me.chkWebDav.TabIndex = 1
        Me.chkWebDav.Text = "Enable CalDAV/CardDAV support and iCalendar hosting"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(318, 63)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'SynchronisationProtocolServiceConfiguration
        '
        Me.SynchronisationProtocolServiceConfiguration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.SynchronisationProtocolServiceConfiguration.Location = New System.Drawing.Point(8, 112)
        Me.SynchronisationProtocolServiceConfiguration.Name = "SynchronisationProtocolServiceConfiguration"
        Me.SynchronisationProtocolServiceConfiguration.Protocol = Nothing
        Me.SynchronisationProtocolServiceConfiguration.Size = New System.Drawing.Size(329, 160)
        Me.SynchronisationProtocolServiceConfiguration.TabIndex = 1
        '
        'ppgCalDAV
        '
        Me.Controls.Add(Me.SynchronisationProtocolServiceConfiguration)
        Me.Controls.Add(Me.Frame2)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgCalDAV"
        Me.Size = New System.Drawing.Size(350, 280)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
