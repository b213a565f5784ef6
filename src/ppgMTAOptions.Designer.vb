<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgMTAOptions
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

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
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkPickupOrder As System.Windows.Forms.CheckBox
    Friend WithEvents chkPickup As System.Windows.Forms.CheckBox
    Friend WithEvents txtProgram As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtThreads As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents txtDebugLogPath As System.Windows.Forms.TextBox
    Friend WithEvents txtActivityLogPath As System.Windows.Forms.TextBox
    Friend WithEvents chkDebugLog As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivityLog As System.Windows.Forms.CheckBox
    Friend WithEvents cmdBrowseActivity As System.Windows.Forms.Button
    Friend WithEvents cmdBrowseDebug As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtInboundTime As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.chkPickupOrder = New System.Windows.Forms.CheckBox
        Me.chkPickup = New System.Windows.Forms.CheckBox
        Me.txtProgram = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtThreads = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.txtDebugLogPath = New System.Windows.Forms.TextBox
        Me.txtActivityLogPath = New System.Windows.Forms.TextBox
        Me.chkDebugLog = New System.Windows.Forms.CheckBox
        Me.chkActivityLog = New System.Windows.Forms.CheckBox
        Me.cmdBrowseActivity = New System.Windows.Forms.Button
        Me.cmdBrowseDebug = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtInboundTime = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.frameAdvanced = New System.Windows.Forms.GroupBox
        Me.chkQueueBulk = New System.Windows.Forms.CheckBox
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.frameAdvanced.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.chkPickupOrder)
        Me.Frame1.Controls.Add(Me.chkPickup)
        Me.Frame1.Controls.Add(Me.txtProgram)
        Me.Frame1.Controls.Add(Me.cmdBrowse)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 72)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(329, 105)
        Me.Frame1.TabIndex = 18
        Me.Frame1.TabStop = False
        '
        'chkPickupOrder
        '
        Me.chkPickupOrder.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPickupOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPickupOrder.Location = New System.Drawing.Point(24, 80)
        Me.chkPickupOrder.Name = "chkPickupOrder"
        Me.chkPickupOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPickupOrder.Size = New System.Drawing.Size(241, 17)
        Me.chkPickupOrder.TabIndex = 5
        Me.chkPickupOrder.Text = "Process pickup after filters instead of before"
        '
        'chkPickup
        '
        Me.chkPickup.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPickup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPickup.Location = New System.Drawing.Point(8, 0)
        Me.chkPickup.Name = "chkPickup"
        Me.chkPickup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPickup.Size = New System.Drawing.Size(128, 17)
        Me.chkPickup.TabIndex = 2
        Me.chkPickup.Text = "Enable pickup event"
        '
        'txtProgram
        '
        Me.txtProgram.AcceptsReturn = True
        Me.txtProgram.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProgram.ErrorProvider = Nothing
        Me.txtProgram.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProgram.Location = New System.Drawing.Point(24, 48)
        Me.txtProgram.MaximumValue = Nothing
        Me.txtProgram.MaxLength = 0
        Me.txtProgram.MinimumValue = Nothing
        Me.txtProgram.Name = "txtProgram"
        Me.txtProgram.RestrictionFunction = Nothing
        Me.txtProgram.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProgram.Size = New System.Drawing.Size(225, 20)
        Me.txtProgram.TabIndex = 3
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowse.Location = New System.Drawing.Point(256, 48)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(65, 19)
        Me.cmdBrowse.TabIndex = 4
        Me.cmdBrowse.Text = "Browse..."
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(161, 17)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Program to execute on mail file:"
        '
        'txtThreads
        '
        Me.txtThreads.AcceptsReturn = True
        Me.txtThreads.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtThreads.ErrorProvider = Nothing
        Me.txtThreads.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThreads.Location = New System.Drawing.Point(184, 40)
        Me.txtThreads.MaximumValue = Nothing
        Me.txtThreads.MaxLength = 0
        Me.txtThreads.MinimumValue = Nothing
        Me.txtThreads.Name = "txtThreads"
        Me.txtThreads.RestrictionFunction = Nothing
        Me.txtThreads.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtThreads.Size = New System.Drawing.Size(41, 20)
        Me.txtThreads.TabIndex = 1
        Me.txtThreads.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me.txtDebugLogPath)
        Me.Frame3.Controls.Add(Me.txtActivityLogPath)
        Me.Frame3.Controls.Add(Me.chkDebugLog)
        Me.Frame3.Controls.Add(Me.chkActivityLog)
        Me.Frame3.Controls.Add(Me.cmdBrowseActivity)
        Me.Frame3.Controls.Add(Me.cmdBrowseDebug)
        Me.Frame3.Controls.Add(Me.Label19)
        Me.Frame3.Controls.Add(Me.Label18)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.Location = New System.Drawing.Point(8, 184)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(329, 145)
        Me.Frame3.TabIndex = 14
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Advanced Logging"
        '
        'txtDebugLogPath
        '
        Me.txtDebugLogPath.AcceptsReturn = True
        Me.txtDebugLogPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDebugLogPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDebugLogPath.Location = New System.Drawing.Point(72, 104)
        Me.txtDebugLogPath.MaxLength = 0
        Me.txtDebugLogPath.Name = "txtDebugLogPath"
        Me.txtDebugLogPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDebugLogPath.Size = New System.Drawing.Size(177, 20)
        Me.txtDebugLogPath.TabIndex = 10
        '
        'txtActivityLogPath
        '
        Me.txtActivityLogPath.AcceptsReturn = True
        Me.txtActivityLogPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtActivityLogPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtActivityLogPath.Location = New System.Drawing.Point(72, 48)
        Me.txtActivityLogPath.MaxLength = 0
        Me.txtActivityLogPath.Name = "txtActivityLogPath"
        Me.txtActivityLogPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtActivityLogPath.Size = New System.Drawing.Size(177, 20)
        Me.txtActivityLogPath.TabIndex = 7
        '
        'chkDebugLog
        '
        Me.chkDebugLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDebugLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDebugLog.Location = New System.Drawing.Point(16, 80)
        Me.chkDebugLog.Name = "chkDebugLog"
        Me.chkDebugLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDebugLog.Size = New System.Drawing.Size(89, 17)
        Me.chkDebugLog.TabIndex = 9
        Me.chkDebugLog.Text = "Debug Log"
        '
        'chkActivityLog
        '
        Me.chkActivityLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkActivityLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActivityLog.Location = New System.Drawing.Point(16, 24)
        Me.chkActivityLog.Name = "chkActivityLog"
        Me.chkActivityLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkActivityLog.Size = New System.Drawing.Size(97, 17)
        Me.chkActivityLog.TabIndex = 6
        Me.chkActivityLog.Text = "Activity Log"
        '
        'cmdBrowseActivity
        '
        Me.cmdBrowseActivity.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseActivity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseActivity.Location = New System.Drawing.Point(256, 48)
        Me.cmdBrowseActivity.Name = "cmdBrowseActivity"
        Me.cmdBrowseActivity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseActivity.Size = New System.Drawing.Size(65, 19)
        Me.cmdBrowseActivity.TabIndex = 8
        Me.cmdBrowseActivity.Text = "Browse"
        '
        'cmdBrowseDebug
        '
        Me.cmdBrowseDebug.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseDebug.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseDebug.Location = New System.Drawing.Point(256, 104)
        Me.cmdBrowseDebug.Name = "cmdBrowseDebug"
        Me.cmdBrowseDebug.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseDebug.Size = New System.Drawing.Size(65, 19)
        Me.cmdBrowseDebug.TabIndex = 11
        Me.cmdBrowseDebug.Text = "Browse"
        '
        'Label19
        '
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(40, 104)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(33, 17)
        Me.Label19.TabIndex = 16
        Me.Label19.Text = "Path:"
        '
        'Label18
        '
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(40, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(33, 17)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "Path:"
        '
        'txtInboundTime
        '
        Me.txtInboundTime.AcceptsReturn = True
        Me.txtInboundTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInboundTime.ErrorProvider = Nothing
        Me.txtInboundTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInboundTime.Location = New System.Drawing.Point(184, 16)
        Me.txtInboundTime.MaximumValue = Nothing
        Me.txtInboundTime.MaxLength = 0
        Me.txtInboundTime.MinimumValue = Nothing
        Me.txtInboundTime.Name = "txtInboundTime"
        Me.txtInboundTime.RestrictionFunction = Nothing
        Me.txtInboundTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInboundTime.Size = New System.Drawing.Size(41, 20)
        Me.txtInboundTime.TabIndex = 0
        Me.txtInboundTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(121, 17)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Maximum threads:"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(232, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(57, 17)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "hours"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(153, 17)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Inbound mail max deliver time:"
        '
        'frameAdvanced
        '
        Me.frameAdvanced.Controls.Add(Me.chkQueueBulk)
        Me.frameAdvanced.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameAdvanced.Location = New System.Drawing.Point(11, 336)
        Me.frameAdvanced.Name = "frameAdvanced"
        Me.frameAdvanced.Size = New System.Drawing.Size(326, 49)
        Me.frameAdvanced.TabIndex = 19
        Me.frameAdvanced.TabStop = False
        Me.frameAdvanced.Text = "Advanced"
        '
        'chkQueueBulk
        '
        Me.chkQueueBulk.AutoSize = True
        Me.chkQueueBulk.Location = New System.Drawing.Point(16, 20)
        Me.chkQueueBulk.Name = "chkQueueBulk"
        Me.chkQueueBulk.Size = New System.Drawing.Size(271, 17)
        Me.chkQueueBulk.TabIndex = 0
        Me.chkQueueBulk.Text = "Use separate queue for bulk or campaign messages"
        Me.chkQueueBulk.UseVisualStyleBackColor = True
        '
        'ppgMTAOptions
        '
        Me.Controls.Add(Me.frameAdvanced)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.txtThreads)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.txtInboundTime)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgMTAOptions"
        Me.Size = New System.Drawing.Size(348, 395)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.frameAdvanced.ResumeLayout(False)
        Me.frameAdvanced.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents frameAdvanced As System.Windows.Forms.GroupBox
    Friend WithEvents chkQueueBulk As System.Windows.Forms.CheckBox
End Class
