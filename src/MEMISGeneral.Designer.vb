<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MEMISGeneral
    Inherits GenericPropertyPageControl

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.fraSearch = New System.Windows.Forms.GroupBox
        Me.lblSearch = New System.Windows.Forms.Label
        Me.chkSearchEnabled = New System.Windows.Forms.CheckBox
        Me.fraLogging = New System.Windows.Forms.GroupBox
        Me.chkActivityLog = New System.Windows.Forms.CheckBox
        Me.lblLogPath = New System.Windows.Forms.Label
        Me.txtLogPath = New System.Windows.Forms.TextBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSearch.SuspendLayout()
        Me.fraLogging.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraSearch
        '
        Me.fraSearch.Controls.Add(Me.lblSearch)
        Me.fraSearch.Controls.Add(Me.chkSearchEnabled)
        Me.fraSearch.Location = New System.Drawing.Point(8, 8)
        Me.fraSearch.Name = "fraSearch"
        Me.fraSearch.Size = New System.Drawing.Size(329, 97)
        Me.fraSearch.TabIndex = 0
        Me.fraSearch.TabStop = False
        Me.fraSearch.Text = "Mailbox Search"
        '
        'lblSearch
        '
        Me.lblSearch.Location = New System.Drawing.Point(8, 20)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(313, 42)
        Me.lblSearch.TabIndex = 0
        Me.lblSearch.Text = "The Search Indexing service keeps a search index of each mailbox, so that web mail " & _
            "users can search their messages."
        '
        'chkSearchEnabled
        '
        Me.chkSearchEnabled.AutoSize = True
        Me.chkSearchEnabled.Location = New System.Drawing.Point(11, 68)
        Me.chkSearchEnabled.Name = "chkSearchEnabled"
        Me.chkSearchEnabled.Size = New System.Drawing.Size(190, 17)
        Me.chkSearchEnabled.TabIndex = 1
        Me.chkSearchEnabled.Text = "Enable mailbox search indexing"
        Me.chkSearchEnabled.UseVisualStyleBackColor = True
        '
        'fraLogging
        '
        Me.fraLogging.Controls.Add(Me.chkActivityLog)
        Me.fraLogging.Controls.Add(Me.lblLogPath)
        Me.fraLogging.Controls.Add(Me.txtLogPath)
        Me.fraLogging.Location = New System.Drawing.Point(8, 113)
        Me.fraLogging.Name = "fraLogging"
        Me.fraLogging.Size = New System.Drawing.Size(329, 97)
        Me.fraLogging.TabIndex = 1
        Me.fraLogging.TabStop = False
        Me.fraLogging.Text = "Logging"
        '
        'chkActivityLog
        '
        Me.chkActivityLog.AutoSize = True
        Me.chkActivityLog.Location = New System.Drawing.Point(11, 20)
        Me.chkActivityLog.Name = "chkActivityLog"
        Me.chkActivityLog.Size = New System.Drawing.Size(140, 17)
        Me.chkActivityLog.TabIndex = 0
        Me.chkActivityLog.Text = "Enable activity logging"
        Me.chkActivityLog.UseVisualStyleBackColor = True
        '
        'lblLogPath
        '
        Me.lblLogPath.AutoSize = True
        Me.lblLogPath.Location = New System.Drawing.Point(8, 46)
        Me.lblLogPath.Name = "lblLogPath"
        Me.lblLogPath.Size = New System.Drawing.Size(70, 13)
        Me.lblLogPath.TabIndex = 1
        Me.lblLogPath.Text = "Log directory:"
        '
        'txtLogPath
        '
        Me.txtLogPath.Location = New System.Drawing.Point(11, 64)
        Me.txtLogPath.Name = "txtLogPath"
        Me.txtLogPath.ReadOnly = True
        Me.txtLogPath.Size = New System.Drawing.Size(307, 20)
        Me.txtLogPath.TabIndex = 2
        '
        'MEMISGeneral
        '
        Me.Controls.Add(Me.fraSearch)
        Me.Controls.Add(Me.fraLogging)
        Me.Name = "MEMISGeneral"
        Me.Size = New System.Drawing.Size(345, 295)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSearch.ResumeLayout(False)
        Me.fraSearch.PerformLayout()
        Me.fraLogging.ResumeLayout(False)
        Me.fraLogging.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fraSearch As System.Windows.Forms.GroupBox
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents chkSearchEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents fraLogging As System.Windows.Forms.GroupBox
    Friend WithEvents chkActivityLog As System.Windows.Forms.CheckBox
    Friend WithEvents lblLogPath As System.Windows.Forms.Label
    Friend WithEvents txtLogPath As System.Windows.Forms.TextBox
End Class
