<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportTXTUsers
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
    Public WithEvents _optQuota_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optQuota_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optQuota_0 As System.Windows.Forms.RadioButton
    Public WithEvents txtQuota As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents _optPassword_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optPassword_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optPassword_0 As System.Windows.Forms.RadioButton
    Public WithEvents txtPassword As System.Windows.Forms.TextBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents txtFile As System.Windows.Forms.TextBox
    Public WithEvents cmdFile As System.Windows.Forms.Button
    Public WithEvents cmdImport As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me._optQuota_2 = New System.Windows.Forms.RadioButton
        Me._optQuota_1 = New System.Windows.Forms.RadioButton
        Me._optQuota_0 = New System.Windows.Forms.RadioButton
        Me.txtQuota = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me._optPassword_2 = New System.Windows.Forms.RadioButton
        Me._optPassword_1 = New System.Windows.Forms.RadioButton
        Me._optPassword_0 = New System.Windows.Forms.RadioButton
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.cmdFile = New System.Windows.Forms.Button
        Me.cmdImport = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me._optQuota_2)
        Me.Frame2.Controls.Add(Me._optQuota_1)
        Me.Frame2.Controls.Add(Me._optQuota_0)
        Me.Frame2.Controls.Add(Me.txtQuota)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 136)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(364, 105)
        Me.Frame2.TabIndex = 16
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Quota Settings"
        '
        '_optQuota_2
        '
        Me._optQuota_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optQuota_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optQuota_2.Location = New System.Drawing.Point(24, 72)
        Me._optQuota_2.Name = "_optQuota_2"
        Me._optQuota_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optQuota_2.Size = New System.Drawing.Size(89, 17)
        Me._optQuota_2.TabIndex = 4
        Me._optQuota_2.TabStop = True
        Me._optQuota_2.Text = "Set quota to:"
        '
        '_optQuota_1
        '
        Me._optQuota_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optQuota_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optQuota_1.Location = New System.Drawing.Point(24, 48)
        Me._optQuota_1.Name = "_optQuota_1"
        Me._optQuota_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optQuota_1.Size = New System.Drawing.Size(201, 17)
        Me._optQuota_1.TabIndex = 3
        Me._optQuota_1.TabStop = True
        Me._optQuota_1.Text = "Unlimited quota"
        '
        '_optQuota_0
        '
        Me._optQuota_0.Checked = True
        Me._optQuota_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optQuota_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optQuota_0.Location = New System.Drawing.Point(24, 24)
        Me._optQuota_0.Name = "_optQuota_0"
        Me._optQuota_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optQuota_0.Size = New System.Drawing.Size(153, 17)
        Me._optQuota_0.TabIndex = 2
        Me._optQuota_0.TabStop = True
        Me._optQuota_0.Text = "From file"
        '
        'txtQuota
        '
        Me.txtQuota.AcceptsReturn = True
        Me.txtQuota.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQuota.Enabled = False
        Me.txtQuota.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuota.Location = New System.Drawing.Point(120, 72)
        Me.txtQuota.MaxLength = 0
        Me.txtQuota.Name = "txtQuota"
        Me.txtQuota.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQuota.Size = New System.Drawing.Size(65, 20)
        Me.txtQuota.TabIndex = 5
        Me.txtQuota.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(192, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(81, 17)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "kilobytes"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me._optPassword_2)
        Me.Frame1.Controls.Add(Me._optPassword_1)
        Me.Frame1.Controls.Add(Me._optPassword_0)
        Me.Frame1.Controls.Add(Me.txtPassword)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 248)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(364, 105)
        Me.Frame1.TabIndex = 15
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Password Settings"
        '
        '_optPassword_2
        '
        Me._optPassword_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPassword_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optPassword_2.Location = New System.Drawing.Point(24, 72)
        Me._optPassword_2.Name = "_optPassword_2"
        Me._optPassword_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPassword_2.Size = New System.Drawing.Size(105, 17)
        Me._optPassword_2.TabIndex = 8
        Me._optPassword_2.TabStop = True
        Me._optPassword_2.Text = "Set password to:"
        '
        '_optPassword_1
        '
        Me._optPassword_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPassword_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optPassword_1.Location = New System.Drawing.Point(24, 48)
        Me._optPassword_1.Name = "_optPassword_1"
        Me._optPassword_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPassword_1.Size = New System.Drawing.Size(209, 17)
        Me._optPassword_1.TabIndex = 7
        Me._optPassword_1.TabStop = True
        Me._optPassword_1.Text = "Random password"
        '
        '_optPassword_0
        '
        Me._optPassword_0.Checked = True
        Me._optPassword_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPassword_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optPassword_0.Location = New System.Drawing.Point(24, 24)
        Me._optPassword_0.Name = "_optPassword_0"
        Me._optPassword_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPassword_0.Size = New System.Drawing.Size(177, 17)
        Me._optPassword_0.TabIndex = 6
        Me._optPassword_0.TabStop = True
        Me._optPassword_0.Text = "From file"
        '
        'txtPassword
        '
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.Enabled = False
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(136, 72)
        Me.txtPassword.MaxLength = 0
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.Size = New System.Drawing.Size(121, 20)
        Me.txtPassword.TabIndex = 9
        '
        'txtFile
        '
        Me.txtFile.AcceptsReturn = True
        Me.txtFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFile.Location = New System.Drawing.Point(96, 104)
        Me.txtFile.MaxLength = 0
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ReadOnly = True
        Me.txtFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFile.Size = New System.Drawing.Size(276, 20)
        Me.txtFile.TabIndex = 1
        '
        'cmdFile
        '
        Me.cmdFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFile.Location = New System.Drawing.Point(8, 104)
        Me.cmdFile.Name = "cmdFile"
        Me.cmdFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFile.Size = New System.Drawing.Size(81, 19)
        Me.cmdFile.TabIndex = 0
        Me.cmdFile.Text = "Select File..."
        '
        'cmdImport
        '
        Me.cmdImport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImport.Location = New System.Drawing.Point(8, 360)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdImport.Size = New System.Drawing.Size(81, 25)
        Me.cmdImport.TabIndex = 10
        Me.cmdImport.Text = "Import"
        '
        'cmdClose
        '
        Me.cmdClose.CausesValidation = False
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(291, 360)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(81, 25)
        Me.cmdClose.TabIndex = 11
        Me.cmdClose.Text = "Close"
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(364, 33)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Password and quota are optional. If not provided, then the defaults below are use" & _
            "d. Domains will be created if necessary."
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(364, 16)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "emailaddress,password,quota,friendly name"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(364, 33)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "To import users to the local postoffice you must use a comma delimited file which" & _
            " is formatted as:"
        '
        'frmImportTXTUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(384, 395)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.cmdFile)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportTXTUsers"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import users for postoffice"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
