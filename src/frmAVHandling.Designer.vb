<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAVHandling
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
    Public WithEvents lblAgent As System.Windows.Forms.Label
    Public WithEvents txtAgent As System.Windows.Forms.TextBox
    Public WithEvents cmdBrowseAgent As System.Windows.Forms.Button
    Public WithEvents lblParameters As System.Windows.Forms.Label
    Public WithEvents txtParameters As System.Windows.Forms.TextBox
    Public WithEvents lblScratch As System.Windows.Forms.Label
    Public WithEvents txtScratch As System.Windows.Forms.TextBox
    Public WithEvents cmdBrowseScratch As System.Windows.Forms.Button
    Public WithEvents lblNotification As System.Windows.Forms.Label
    Public WithEvents txtNotification As System.Windows.Forms.TextBox
    Public WithEvents fraReturnCode As System.Windows.Forms.GroupBox
    Public WithEvents chkReturnCode As System.Windows.Forms.CheckBox
    Public WithEvents lblReturnCode As System.Windows.Forms.Label
    Public WithEvents txtReturnCode As System.Windows.Forms.TextBox
    Public WithEvents optVirusCodes As System.Windows.Forms.RadioButton
    Public WithEvents optCleanCodes As System.Windows.Forms.RadioButton
    Public WithEvents cmdDefaults As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblAgent = New System.Windows.Forms.Label()
        Me.txtAgent = New System.Windows.Forms.TextBox()
        Me.cmdBrowseAgent = New System.Windows.Forms.Button()
        Me.lblParameters = New System.Windows.Forms.Label()
        Me.txtParameters = New System.Windows.Forms.TextBox()
        Me.lblScratch = New System.Windows.Forms.Label()
        Me.txtScratch = New System.Windows.Forms.TextBox()
        Me.cmdBrowseScratch = New System.Windows.Forms.Button()
        Me.lblNotification = New System.Windows.Forms.Label()
        Me.txtNotification = New System.Windows.Forms.TextBox()
        Me.fraReturnCode = New System.Windows.Forms.GroupBox()
        Me.chkReturnCode = New System.Windows.Forms.CheckBox()
        Me.lblReturnCode = New System.Windows.Forms.Label()
        Me.txtReturnCode = New System.Windows.Forms.TextBox()
        Me.optVirusCodes = New System.Windows.Forms.RadioButton()
        Me.optCleanCodes = New System.Windows.Forms.RadioButton()
        Me.cmdDefaults = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.fraReturnCode.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAgent
        '
        Me.lblAgent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgent.Location = New System.Drawing.Point(8, 12)
        Me.lblAgent.Name = "lblAgent"
        Me.lblAgent.Size = New System.Drawing.Size(110, 17)
        Me.lblAgent.TabIndex = 20
        Me.lblAgent.Text = "Scanner program:"
        '
        'txtAgent
        '
        Me.txtAgent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgent.Location = New System.Drawing.Point(120, 9)
        Me.txtAgent.Name = "txtAgent"
        Me.txtAgent.Size = New System.Drawing.Size(300, 20)
        Me.txtAgent.TabIndex = 0
        '
        'cmdBrowseAgent
        '
        Me.cmdBrowseAgent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseAgent.Location = New System.Drawing.Point(426, 8)
        Me.cmdBrowseAgent.Name = "cmdBrowseAgent"
        Me.cmdBrowseAgent.Size = New System.Drawing.Size(26, 22)
        Me.cmdBrowseAgent.TabIndex = 1
        Me.cmdBrowseAgent.Text = "..."
        '
        'lblParameters
        '
        Me.lblParameters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblParameters.Location = New System.Drawing.Point(8, 40)
        Me.lblParameters.Name = "lblParameters"
        Me.lblParameters.Size = New System.Drawing.Size(110, 17)
        Me.lblParameters.TabIndex = 21
        Me.lblParameters.Text = "Parameters:"
        '
        'txtParameters
        '
        Me.txtParameters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtParameters.Location = New System.Drawing.Point(120, 37)
        Me.txtParameters.Name = "txtParameters"
        Me.txtParameters.Size = New System.Drawing.Size(332, 20)
        Me.txtParameters.TabIndex = 2
        '
        'lblScratch
        '
        Me.lblScratch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScratch.Location = New System.Drawing.Point(8, 68)
        Me.lblScratch.Name = "lblScratch"
        Me.lblScratch.Size = New System.Drawing.Size(110, 17)
        Me.lblScratch.TabIndex = 22
        Me.lblScratch.Text = "Scratch directory:"
        '
        'txtScratch
        '
        Me.txtScratch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScratch.Location = New System.Drawing.Point(120, 65)
        Me.txtScratch.Name = "txtScratch"
        Me.txtScratch.Size = New System.Drawing.Size(300, 20)
        Me.txtScratch.TabIndex = 3
        '
        'cmdBrowseScratch
        '
        Me.cmdBrowseScratch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseScratch.Location = New System.Drawing.Point(426, 64)
        Me.cmdBrowseScratch.Name = "cmdBrowseScratch"
        Me.cmdBrowseScratch.Size = New System.Drawing.Size(26, 22)
        Me.cmdBrowseScratch.TabIndex = 4
        Me.cmdBrowseScratch.Text = "..."
        '
        'lblNotification
        '
        Me.lblNotification.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNotification.Location = New System.Drawing.Point(8, 96)
        Me.lblNotification.Name = "lblNotification"
        Me.lblNotification.Size = New System.Drawing.Size(110, 30)
        Me.lblNotification.TabIndex = 23
        Me.lblNotification.Text = "Notification message:"
        '
        'txtNotification
        '
        Me.txtNotification.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotification.Location = New System.Drawing.Point(120, 93)
        Me.txtNotification.Name = "txtNotification"
        Me.txtNotification.Size = New System.Drawing.Size(332, 60)
        Me.txtNotification.TabIndex = 5
        Me.txtNotification.Multiline = True
        Me.txtNotification.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'fraReturnCode
        '
        Me.fraReturnCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraReturnCode.Location = New System.Drawing.Point(8, 162)
        Me.fraReturnCode.Name = "fraReturnCode"
        Me.fraReturnCode.Size = New System.Drawing.Size(444, 118)
        Me.fraReturnCode.TabIndex = 6
        Me.fraReturnCode.Text = "Exit codes"
        Me.fraReturnCode.Controls.Add(Me.chkReturnCode)
        Me.fraReturnCode.Controls.Add(Me.lblReturnCode)
        Me.fraReturnCode.Controls.Add(Me.txtReturnCode)
        Me.fraReturnCode.Controls.Add(Me.optVirusCodes)
        Me.fraReturnCode.Controls.Add(Me.optCleanCodes)
        '
        'chkReturnCode
        '
        Me.chkReturnCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReturnCode.Location = New System.Drawing.Point(12, 20)
        Me.chkReturnCode.Name = "chkReturnCode"
        Me.chkReturnCode.Size = New System.Drawing.Size(400, 17)
        Me.chkReturnCode.TabIndex = 7
        Me.chkReturnCode.Text = "Use the exit codes of the scanner"
        '
        'lblReturnCode
        '
        Me.lblReturnCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReturnCode.Location = New System.Drawing.Point(28, 46)
        Me.lblReturnCode.Name = "lblReturnCode"
        Me.lblReturnCode.Size = New System.Drawing.Size(70, 17)
        Me.lblReturnCode.TabIndex = 24
        Me.lblReturnCode.Text = "Exit codes:"
        '
        'txtReturnCode
        '
        Me.txtReturnCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReturnCode.Location = New System.Drawing.Point(100, 43)
        Me.txtReturnCode.Name = "txtReturnCode"
        Me.txtReturnCode.Size = New System.Drawing.Size(180, 20)
        Me.txtReturnCode.TabIndex = 8
        '
        'optVirusCodes
        '
        Me.optVirusCodes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optVirusCodes.Location = New System.Drawing.Point(28, 70)
        Me.optVirusCodes.Name = "optVirusCodes"
        Me.optVirusCodes.Size = New System.Drawing.Size(400, 17)
        Me.optVirusCodes.TabIndex = 9
        Me.optVirusCodes.Text = "These exit codes mean a virus was found"
        '
        'optCleanCodes
        '
        Me.optCleanCodes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCleanCodes.Location = New System.Drawing.Point(28, 92)
        Me.optCleanCodes.Name = "optCleanCodes"
        Me.optCleanCodes.Size = New System.Drawing.Size(400, 17)
        Me.optCleanCodes.TabIndex = 10
        Me.optCleanCodes.Text = "These exit codes mean the message is clean"
        '
        'cmdDefaults
        '
        Me.cmdDefaults.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDefaults.Location = New System.Drawing.Point(8, 292)
        Me.cmdDefaults.Name = "cmdDefaults"
        Me.cmdDefaults.Size = New System.Drawing.Size(81, 25)
        Me.cmdDefaults.TabIndex = 11
        Me.cmdDefaults.Text = "&Defaults"
        '
        'cmdOK
        '
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(284, 292)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 12
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(371, 292)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmAVHandling
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(460, 330)
        Me.Controls.Add(Me.lblAgent)
        Me.Controls.Add(Me.txtAgent)
        Me.Controls.Add(Me.cmdBrowseAgent)
        Me.Controls.Add(Me.lblParameters)
        Me.Controls.Add(Me.txtParameters)
        Me.Controls.Add(Me.lblScratch)
        Me.Controls.Add(Me.txtScratch)
        Me.Controls.Add(Me.cmdBrowseScratch)
        Me.Controls.Add(Me.lblNotification)
        Me.Controls.Add(Me.txtNotification)
        Me.Controls.Add(Me.fraReturnCode)
        Me.Controls.Add(Me.cmdDefaults)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAVHandling"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Antivirus Options"
        Me.fraReturnCode.ResumeLayout(False)
        Me.fraReturnCode.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
