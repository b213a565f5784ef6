<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgPlugins

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Friend WithEvents cmdBrowseActivity As System.Windows.Forms.Button
    Friend WithEvents chkActivityLog As System.Windows.Forms.CheckBox
    Friend WithEvents txtActivityLogPath As System.Windows.Forms.TextBox
    Friend WithEvents lblActivityPath As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSelectScratch As System.Windows.Forms.Button
    Friend WithEvents txtScratch As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ppgPlugins))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.cmdBrowseActivity = New System.Windows.Forms.Button()
        Me.chkActivityLog = New System.Windows.Forms.CheckBox()
        Me.txtActivityLogPath = New System.Windows.Forms.TextBox()
        Me.lblActivityPath = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.cmdSelectScratch = New System.Windows.Forms.Button()
        Me.txtScratch = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'PropertyPage1
        '
        Me.Text = "PropertyPage1"
        Me.ClientSize = New System.Drawing.Size(354, 275)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgPlugins"
        '
        'Frame2
        '
        Me.Frame2.Text = "Logging"
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Size = New System.Drawing.Size(337, 129)
        Me.Frame2.Location = New System.Drawing.Point(8, 8)
        Me.Frame2.TabIndex = 5
        Me.Frame2.Enabled = True
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Visible = True
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.Name = "Frame2"
        '
        'cmdBrowseActivity
        '
        Me.cmdBrowseActivity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdBrowseActivity.Text = "Browse"
        Me.cmdBrowseActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseActivity.Size = New System.Drawing.Size(65, 19)
        Me.cmdBrowseActivity.Location = New System.Drawing.Point(264, 88)
        Me.cmdBrowseActivity.TabIndex = 8
        Me.cmdBrowseActivity.CausesValidation = True
        Me.cmdBrowseActivity.Enabled = True
        Me.cmdBrowseActivity.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseActivity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseActivity.TabStop = True
        Me.cmdBrowseActivity.Name = "cmdBrowseActivity"
        '
        'chkActivityLog
        '
        Me.chkActivityLog.Text = "Enable Filter Activity Logging"
        Me.chkActivityLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActivityLog.Size = New System.Drawing.Size(249, 17)
        Me.chkActivityLog.Location = New System.Drawing.Point(8, 64)
        Me.chkActivityLog.TabIndex = 7
        Me.chkActivityLog.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkActivityLog.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.chkActivityLog.CausesValidation = True
        Me.chkActivityLog.Enabled = True
        Me.chkActivityLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkActivityLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkActivityLog.Appearance = System.Windows.Forms.Appearance.Normal
        Me.chkActivityLog.TabStop = True
        Me.chkActivityLog.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.chkActivityLog.Visible = True
        Me.chkActivityLog.Name = "chkActivityLog"
        '
        'txtActivityLogPath
        '
        Me.txtActivityLogPath.AutoSize = False
        Me.txtActivityLogPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityLogPath.Size = New System.Drawing.Size(217, 19)
        Me.txtActivityLogPath.Location = New System.Drawing.Point(40, 88)
        Me.txtActivityLogPath.TabIndex = 6
        Me.txtActivityLogPath.AcceptsReturn = True
        Me.txtActivityLogPath.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtActivityLogPath.CausesValidation = True
        Me.txtActivityLogPath.Enabled = True
        Me.txtActivityLogPath.HideSelection = True
        Me.txtActivityLogPath.ReadOnly = False
        Me.txtActivityLogPath.MaxLength = 0
        Me.txtActivityLogPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtActivityLogPath.Multiline = False
        Me.txtActivityLogPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtActivityLogPath.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtActivityLogPath.TabStop = True
        Me.txtActivityLogPath.Visible = True
        Me.txtActivityLogPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtActivityLogPath.Name = "txtActivityLogPath"
        '
        'lblActivityPath
        '
        Me.lblActivityPath.Text = "Path:"
        Me.lblActivityPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivityPath.Size = New System.Drawing.Size(33, 17)
        Me.lblActivityPath.Location = New System.Drawing.Point(8, 88)
        Me.lblActivityPath.TabIndex = 10
        Me.lblActivityPath.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblActivityPath.Enabled = True
        Me.lblActivityPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblActivityPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblActivityPath.UseMnemonic = True
        Me.lblActivityPath.Visible = True
        Me.lblActivityPath.AutoSize = False
        Me.lblActivityPath.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblActivityPath.Name = "lblActivityPath"
        '
        'Label3
        '
        Me.Label3.Text = "CylaTia can optionally log filter processing activity to a designated log fil" & _
            "e."
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Size = New System.Drawing.Size(313, 33)
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.TabIndex = 9
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label3.Enabled = True
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.UseMnemonic = True
        Me.Label3.Visible = True
        Me.Label3.AutoSize = False
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Name = "Label3"
        '
        'Frame1
        '
        Me.Frame1.Text = "Scratch Directory"
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Size = New System.Drawing.Size(337, 121)
        Me.Frame1.Location = New System.Drawing.Point(8, 144)
        Me.Frame1.TabIndex = 0
        Me.Frame1.Enabled = True
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Visible = True
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.Name = "Frame1"
        '
        'cmdSelectScratch
        '
        Me.cmdSelectScratch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSelectScratch.Text = "Browse"
        Me.cmdSelectScratch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectScratch.Size = New System.Drawing.Size(65, 19)
        Me.cmdSelectScratch.Location = New System.Drawing.Point(264, 72)
        Me.cmdSelectScratch.TabIndex = 4
        Me.cmdSelectScratch.CausesValidation = True
        Me.cmdSelectScratch.Enabled = True
        Me.cmdSelectScratch.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectScratch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelectScratch.TabStop = True
        Me.cmdSelectScratch.Name = "cmdSelectScratch"
        '
        'txtScratch
        '
        Me.txtScratch.AutoSize = False
        Me.txtScratch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScratch.Size = New System.Drawing.Size(217, 19)
        Me.txtScratch.Location = New System.Drawing.Point(40, 72)
        Me.txtScratch.TabIndex = 1
        Me.txtScratch.AcceptsReturn = True
        Me.txtScratch.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtScratch.CausesValidation = True
        Me.txtScratch.Enabled = True
        Me.txtScratch.HideSelection = True
        Me.txtScratch.ReadOnly = False
        Me.txtScratch.MaxLength = 0
        Me.txtScratch.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScratch.Multiline = False
        Me.txtScratch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScratch.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtScratch.TabStop = True
        Me.txtScratch.Visible = True
        Me.txtScratch.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtScratch.Name = "txtScratch"
        '
        'Label2
        '
        Me.Label2.Text = "Please specify a directory location that CylaTia can use to extract messages w" & _
            "hilst being processed by filters. "
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Size = New System.Drawing.Size(321, 41)
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.TabIndex = 3
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label2.Enabled = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.UseMnemonic = True
        Me.Label2.Visible = True
        Me.Label2.AutoSize = False
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.Text = "Path:"
        Me.Label1.Size = New System.Drawing.Size(33, 17)
        Me.Label1.Location = New System.Drawing.Point(8, 72)
        Me.Label1.TabIndex = 2
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.Enabled = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.UseMnemonic = True
        Me.Label1.Visible = True
        Me.Label1.AutoSize = False
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Name = "Label1"
        '
        'ppgPlugins
        '
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Frame2.Controls.Add(Me.cmdBrowseActivity)
        Me.Frame2.Controls.Add(Me.chkActivityLog)
        Me.Frame2.Controls.Add(Me.txtActivityLogPath)
        Me.Frame2.Controls.Add(Me.lblActivityPath)
        Me.Frame2.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.cmdSelectScratch)
        Me.Frame1.Controls.Add(Me.txtScratch)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
