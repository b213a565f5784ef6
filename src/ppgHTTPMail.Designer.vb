<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgHTTPMail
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
  Friend WithEvents frPublicFolders As System.Windows.Forms.GroupBox
  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
    Me.frPublicFolders = New System.Windows.Forms.GroupBox()
    Me.chkPublicFolders = New System.Windows.Forms.CheckBox()
    Me.Label1 = New System.Windows.Forms.Label()
    CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.frPublicFolders.SuspendLayout()
    Me.SuspendLayout()
    '
    'frPublicFolders
    '
    Me.frPublicFolders.Controls.Add(Me.chkPublicFolders)
    Me.frPublicFolders.Controls.Add(Me.Label1)
    Me.frPublicFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.frPublicFolders.Location = New System.Drawing.Point(8, 16)
    Me.frPublicFolders.Name = "frPublicFolders"
    Me.frPublicFolders.Padding = New System.Windows.Forms.Padding(0)
    Me.frPublicFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.frPublicFolders.Size = New System.Drawing.Size(329, 81)
    Me.frPublicFolders.TabIndex = 0
    Me.frPublicFolders.TabStop = False
    '
    'chkPublicFolders
    '
    Me.chkPublicFolders.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkPublicFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkPublicFolders.Location = New System.Drawing.Point(8, 0)
    Me.chkPublicFolders.Name = "chkPublicFolders"
    Me.chkPublicFolders.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkPublicFolders.Size = New System.Drawing.Size(196, 17)
    Me.chkPublicFolders.TabIndex = 1
    Me.chkPublicFolders.Text = "Enable public folders for post offices"
    '
    'Label1
    '
    Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(8, 24)
    Me.Label1.Name = "Label1"
    Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label1.Size = New System.Drawing.Size(305, 41)
    Me.Label1.TabIndex = 2
    Me.Label1.Text = "To enable public folder support for a post office, a user must create a folder ca" & _
    "lled ""Public"" from within Microsoft Outlook Express or Microsoft Outlook."
    '
    'ppgHTTPMail
    '
    Me.Controls.Add(Me.frPublicFolders)
    Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Name = "ppgHTTPMail"
    Me.Size = New System.Drawing.Size(352, 240)
    CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
    Me.frPublicFolders.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
#End Region 
End Class
