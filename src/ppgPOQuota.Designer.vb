<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgPOQuota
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
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents CalculateUsageButton As System.Windows.Forms.Button
    Friend WithEvents cboQuotaChoice As System.Windows.Forms.ComboBox
    Friend WithEvents txtMaxSize As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents chkQuotaEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblQuota As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgPOQuota))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.CalculateUsageButton = New System.Windows.Forms.Button
        Me.Picture1 = New System.Windows.Forms.Panel
        Me.imgProgress = New System.Windows.Forms.PictureBox
        Me.imgProgressRed = New System.Windows.Forms.PictureBox
        Me.lblSize = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboQuotaChoice = New System.Windows.Forms.ComboBox
        Me.txtMaxSize = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.chkQuotaEnabled = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblQuota = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.Picture1.SuspendLayout()
        CType(Me.imgProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgProgressRed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.CalculateUsageButton)
        Me.Frame1.Controls.Add(Me.Picture1)
        Me.Frame1.Controls.Add(Me.cboQuotaChoice)
        Me.Frame1.Controls.Add(Me.txtMaxSize)
        Me.Frame1.Controls.Add(Me.chkQuotaEnabled)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.lblQuota)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(305, 193)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        '
        'CalculateUsageButton
        '
        Me.CalculateUsageButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CalculateUsageButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CalculateUsageButton.Location = New System.Drawing.Point(194, 162)
        Me.CalculateUsageButton.Name = "CalculateUsageButton"
        Me.CalculateUsageButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CalculateUsageButton.Size = New System.Drawing.Size(89, 25)
        Me.CalculateUsageButton.TabIndex = 10
        Me.CalculateUsageButton.Text = "Update"
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.Color.Transparent
        Me.Picture1.Controls.Add(Me.imgProgress)
        Me.Picture1.Controls.Add(Me.imgProgressRed)
        Me.Picture1.Controls.Add(Me.lblSize)
        Me.Picture1.Controls.Add(Me.Label6)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Picture1.Location = New System.Drawing.Point(8, 125)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(289, 41)
        Me.Picture1.TabIndex = 7
        Me.Picture1.TabStop = True
        '
        'imgProgress
        '
        Me.imgProgress.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgProgress.Image = CType(resources.GetObject("imgProgress.Image"), System.Drawing.Image)
        Me.imgProgress.Location = New System.Drawing.Point(0, 88)
        Me.imgProgress.Name = "imgProgress"
        Me.imgProgress.Size = New System.Drawing.Size(479, 15)
        Me.imgProgress.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgProgress.TabIndex = 0
        Me.imgProgress.TabStop = False
        '
        'imgProgressRed
        '
        Me.imgProgressRed.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgProgressRed.Image = CType(resources.GetObject("imgProgressRed.Image"), System.Drawing.Image)
        Me.imgProgressRed.Location = New System.Drawing.Point(0, 64)
        Me.imgProgressRed.Name = "imgProgressRed"
        Me.imgProgressRed.Size = New System.Drawing.Size(281, 15)
        Me.imgProgressRed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgProgressRed.TabIndex = 1
        Me.imgProgressRed.TabStop = False
        '
        'lblSize
        '
        Me.lblSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSize.Location = New System.Drawing.Point(120, 0)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSize.Size = New System.Drawing.Size(161, 15)
        Me.lblSize.TabIndex = 9
        Me.lblSize.Text = "0 MB"
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(113, 15)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Current post office size:"
        '
        'cboQuotaChoice
        '
        Me.cboQuotaChoice.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboQuotaChoice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboQuotaChoice.Location = New System.Drawing.Point(5, 90)
        Me.cboQuotaChoice.Name = "cboQuotaChoice"
        Me.cboQuotaChoice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboQuotaChoice.Size = New System.Drawing.Size(273, 21)
        Me.cboQuotaChoice.TabIndex = 3
        '
        'txtMaxSize
        '
        Me.txtMaxSize.AcceptsReturn = True
        Me.txtMaxSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaxSize.ErrorProvider = Nothing
        Me.txtMaxSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxSize.Location = New System.Drawing.Point(70, 30)
        Me.txtMaxSize.MaximumValue = Nothing
        Me.txtMaxSize.MaxLength = 0
        Me.txtMaxSize.MinimumValue = Nothing
        Me.txtMaxSize.Name = "txtMaxSize"
        Me.txtMaxSize.RestrictionFunction = Nothing
        Me.txtMaxSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaxSize.Size = New System.Drawing.Size(89, 20)
        Me.txtMaxSize.TabIndex = 2
        Me.txtMaxSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkQuotaEnabled
        '
        Me.chkQuotaEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkQuotaEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkQuotaEnabled.Location = New System.Drawing.Point(8, 0)
        Me.chkQuotaEnabled.Name = "chkQuotaEnabled"
        Me.chkQuotaEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkQuotaEnabled.Size = New System.Drawing.Size(220, 17)
        Me.chkQuotaEnabled.TabIndex = 1
        Me.chkQuotaEnabled.Text = "Enable usage notifications for post office"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(273, 30)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "When postoffice has reached this threshold, notify the following mailbox:"
        '
        'lblQuota
        '
        Me.lblQuota.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQuota.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuota.Location = New System.Drawing.Point(165, 33)
        Me.lblQuota.Name = "lblQuota"
        Me.lblQuota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQuota.Size = New System.Drawing.Size(68, 17)
        Me.lblQuota.TabIndex = 5
        Me.lblQuota.Text = "megabytes"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(5, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(59, 17)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Threshold:"
        '
        'ppgPOQuota
        '
        Me.Controls.Add(Me.Frame1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgPOQuota"
        Me.Size = New System.Drawing.Size(322, 208)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Picture1.ResumeLayout(False)
        CType(Me.imgProgress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgProgressRed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Picture1 As System.Windows.Forms.Panel
    Friend WithEvents imgProgress As System.Windows.Forms.PictureBox
    Friend WithEvents imgProgressRed As System.Windows.Forms.PictureBox
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
