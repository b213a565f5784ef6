<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgAV
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents txtActivityLogPath As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents cmdTest As System.Windows.Forms.Button
    Friend WithEvents cmdOptions As System.Windows.Forms.Button
    Friend WithEvents chkAVEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lblProgramInfo As System.Windows.Forms.Label
    Friend WithEvents frDetails As System.Windows.Forms.GroupBox
    Friend WithEvents lblActivityPath As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdBrowseActivity = New System.Windows.Forms.Button()
        Me.chkActivityLog = New System.Windows.Forms.CheckBox()
        Me.txtActivityLogPath = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.frDetails = New System.Windows.Forms.GroupBox()
        Me.cmdTest = New System.Windows.Forms.Button()
        Me.cmdOptions = New System.Windows.Forms.Button()
        Me.chkAVEnabled = New System.Windows.Forms.CheckBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblProgramInfo = New System.Windows.Forms.Label()
        Me.lblActivityPath = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvwApps = New System.Windows.Forms.ListView()
        Me.AvailableFiltersColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.StatusColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chkBypass = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdBrowseActivity
        '
        Me.cmdBrowseActivity.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseActivity.Location = New System.Drawing.Point(280, 320)
        Me.cmdBrowseActivity.Name = "cmdBrowseActivity"
        Me.cmdBrowseActivity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseActivity.Size = New System.Drawing.Size(65, 19)
        Me.cmdBrowseActivity.TabIndex = 9
        Me.cmdBrowseActivity.Text = "Browse"
        '
        'chkActivityLog
        '
        Me.chkActivityLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkActivityLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActivityLog.Location = New System.Drawing.Point(8, 296)
        Me.chkActivityLog.Name = "chkActivityLog"
        Me.chkActivityLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkActivityLog.Size = New System.Drawing.Size(97, 17)
        Me.chkActivityLog.TabIndex = 8
        Me.chkActivityLog.Text = "Activity Log"
        '
        'txtActivityLogPath
        '
        Me.txtActivityLogPath.AcceptsReturn = True
        Me.txtActivityLogPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtActivityLogPath.ErrorProvider = Nothing
        Me.txtActivityLogPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityLogPath.Location = New System.Drawing.Point(64, 320)
        Me.txtActivityLogPath.MaximumValue = Nothing
        Me.txtActivityLogPath.MaxLength = 0
        Me.txtActivityLogPath.MinimumValue = Nothing
        Me.txtActivityLogPath.Name = "txtActivityLogPath"
        Me.txtActivityLogPath.RestrictionFunction = Nothing
        Me.txtActivityLogPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtActivityLogPath.Size = New System.Drawing.Size(209, 20)
        Me.txtActivityLogPath.TabIndex = 7
        '
        'frDetails
        '
        Me.frDetails.Controls.Add(Me.cmdTest)
        Me.frDetails.Controls.Add(Me.cmdOptions)
        Me.frDetails.Controls.Add(Me.chkAVEnabled)
        Me.frDetails.Controls.Add(Me.lblInfo)
        Me.frDetails.Controls.Add(Me.lblProgramInfo)
        Me.frDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frDetails.Location = New System.Drawing.Point(8, 144)
        Me.frDetails.Name = "frDetails"
        Me.frDetails.Padding = New System.Windows.Forms.Padding(0)
        Me.frDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frDetails.Size = New System.Drawing.Size(337, 137)
        Me.frDetails.TabIndex = 3
        Me.frDetails.TabStop = False
        '
        'cmdTest
        '
        Me.cmdTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTest.Location = New System.Drawing.Point(112, 80)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTest.Size = New System.Drawing.Size(89, 25)
        Me.cmdTest.TabIndex = 11
        Me.cmdTest.Text = "Test settings..."
        '
        'cmdOptions
        '
        Me.cmdOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOptions.Location = New System.Drawing.Point(16, 80)
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOptions.Size = New System.Drawing.Size(89, 25)
        Me.cmdOptions.TabIndex = 2
        Me.cmdOptions.Text = "Options..."
        '
        'chkAVEnabled
        '
        Me.chkAVEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAVEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAVEnabled.Location = New System.Drawing.Point(8, 0)
        Me.chkAVEnabled.Name = "chkAVEnabled"
        Me.chkAVEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAVEnabled.Size = New System.Drawing.Size(153, 17)
        Me.chkAVEnabled.TabIndex = 1
        Me.chkAVEnabled.Text = "Enable selected anti-virus"
        '
        'lblInfo
        '
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(8, 112)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(313, 13)
        Me.lblInfo.TabIndex = 6
        Me.lblInfo.Text = "Click here to view configuration help file from the web"
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblProgramInfo
        '
        Me.lblProgramInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProgramInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProgramInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgramInfo.Location = New System.Drawing.Point(16, 24)
        Me.lblProgramInfo.Name = "lblProgramInfo"
        Me.lblProgramInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProgramInfo.Size = New System.Drawing.Size(305, 50)
        Me.lblProgramInfo.TabIndex = 4
        '
        'lblActivityPath
        '
        Me.lblActivityPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblActivityPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActivityPath.Location = New System.Drawing.Point(32, 320)
        Me.lblActivityPath.Name = "lblActivityPath"
        Me.lblActivityPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblActivityPath.Size = New System.Drawing.Size(33, 17)
        Me.lblActivityPath.TabIndex = 10
        Me.lblActivityPath.Text = "Path:"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(177, 17)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Anti-virus application presets:"
        '
        'lvwApps
        '
        Me.lvwApps.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.AvailableFiltersColumn, Me.StatusColumn})
        Me.lvwApps.FullRowSelect = True
        Me.lvwApps.Location = New System.Drawing.Point(11, 29)
        Me.lvwApps.Name = "lvwApps"
        Me.lvwApps.Size = New System.Drawing.Size(334, 97)
        Me.lvwApps.TabIndex = 11
        Me.lvwApps.UseCompatibleStateImageBehavior = False
        Me.lvwApps.View = System.Windows.Forms.View.Details
        '
        'AvailableFiltersColumn
        '
        Me.AvailableFiltersColumn.Text = "Available Filters"
        Me.AvailableFiltersColumn.Width = 246
        '
        'StatusColumn
        '
        Me.StatusColumn.Text = "Status"
        '
        'chkBypass
        '
        Me.chkBypass.AutoSize = True
        Me.chkBypass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkBypass.Location = New System.Drawing.Point(8, 355)
        Me.chkBypass.Name = "chkBypass"
        Me.chkBypass.Size = New System.Drawing.Size(256, 17)
        Me.chkBypass.TabIndex = 12
        Me.chkBypass.Text = "Bypass antivirus scans on authenticated senders"
        Me.chkBypass.UseVisualStyleBackColor = True
        '
        'ppgAV
        '
        Me.Controls.Add(Me.chkBypass)
        Me.Controls.Add(Me.lvwApps)
        Me.Controls.Add(Me.cmdBrowseActivity)
        Me.Controls.Add(Me.chkActivityLog)
        Me.Controls.Add(Me.txtActivityLogPath)
        Me.Controls.Add(Me.frDetails)
        Me.Controls.Add(Me.lblActivityPath)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgAV"
        Me.Size = New System.Drawing.Size(353, 392)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frDetails.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwApps As System.Windows.Forms.ListView
    Friend WithEvents AvailableFiltersColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents StatusColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkBypass As System.Windows.Forms.CheckBox
End Class
