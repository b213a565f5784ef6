<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegistration
    Inherits System.Windows.Forms.Form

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
    Public WithEvents SplashTimer As System.Windows.Forms.Timer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegistration))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SplashTimer = New System.Windows.Forms.Timer(Me.components)
        Me.cmdContinue = New System.Windows.Forms.Button
        Me.cmdRegister = New System.Windows.Forms.Button
        Me.Command1 = New System.Windows.Forms.Button
        Me.LicenseDescription = New System.Windows.Forms.WebBrowser
        Me.EditionImage = New System.Windows.Forms.PictureBox
        Me.VersionLabel = New System.Windows.Forms.Label
        CType(Me.EditionImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplashTimer
        '
        Me.SplashTimer.Interval = 3000
        '
        'cmdContinue
        '
        Me.cmdContinue.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdContinue.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdContinue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdContinue.Location = New System.Drawing.Point(305, 392)
        Me.cmdContinue.Name = "cmdContinue"
        Me.cmdContinue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdContinue.Size = New System.Drawing.Size(105, 25)
        Me.cmdContinue.TabIndex = 2
        Me.cmdContinue.Text = "Continue"
        Me.cmdContinue.UseVisualStyleBackColor = True
        '
        'cmdRegister
        '
        Me.cmdRegister.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRegister.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRegister.Location = New System.Drawing.Point(81, 392)
        Me.cmdRegister.Name = "cmdRegister"
        Me.cmdRegister.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRegister.Size = New System.Drawing.Size(105, 25)
        Me.cmdRegister.TabIndex = 0
        Me.cmdRegister.Text = "Purchase..."
        Me.cmdRegister.UseVisualStyleBackColor = True
        '
        'Command1
        '
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.Location = New System.Drawing.Point(193, 392)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(105, 25)
        Me.Command1.TabIndex = 1
        Me.Command1.Text = "Apply License..."
        Me.Command1.UseVisualStyleBackColor = True
        '
        'LicenseDescription
        '
        Try
            Me.LicenseDescription.AllowNavigation = False
            Try
                Me.LicenseDescription.AllowWebBrowserDrop = False
            Catch ex As Exception
            End Try
            Me.LicenseDescription.IsWebBrowserContextMenuEnabled = False
            Me.LicenseDescription.Location = New System.Drawing.Point(23, 191)
            Me.LicenseDescription.MinimumSize = New System.Drawing.Size(20, 20)
            Me.LicenseDescription.Name = "LicenseDescription"
            Try
                Me.LicenseDescription.ScrollBarsEnabled = False
            Catch ex As Exception
            End Try
            Me.LicenseDescription.Size = New System.Drawing.Size(383, 195)
            Me.LicenseDescription.TabIndex = 4
            Me.LicenseDescription.WebBrowserShortcutsEnabled = False
        Catch ex As Exception
        End Try
        '
        'EditionImage
        '
        Me.EditionImage.BackColor = System.Drawing.Color.Transparent
        Me.EditionImage.Location = New System.Drawing.Point(156, 19)
        Me.EditionImage.Name = "EditionImage"
        Me.EditionImage.Size = New System.Drawing.Size(250, 25)
        Me.EditionImage.TabIndex = 5
        Me.EditionImage.TabStop = False
        '
        'VersionLabel
        '
        Me.VersionLabel.BackColor = System.Drawing.Color.Transparent
        Me.VersionLabel.ForeColor = System.Drawing.Color.White
        Me.VersionLabel.Location = New System.Drawing.Point(336, 41)
        Me.VersionLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.VersionLabel.Name = "VersionLabel"
        Me.VersionLabel.Size = New System.Drawing.Size(74, 13)
        Me.VersionLabel.TabIndex = 6
        Me.VersionLabel.Text = "version 5"
        Me.VersionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmRegistration
        '
        Me.AcceptButton = Me.cmdContinue
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(196, Byte), Integer))
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.cmdContinue
        Me.ClientSize = New System.Drawing.Size(426, 190)
        Me.ControlBox = False
        Me.Controls.Add(Me.EditionImage)
        Me.Controls.Add(Me.VersionLabel)
        Me.Controls.Add(Me.LicenseDescription)
        Me.Controls.Add(Me.cmdContinue)
        Me.Controls.Add(Me.cmdRegister)
        Me.Controls.Add(Me.Command1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRegistration"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registration"
        Me.TopMost = True
        CType(Me.EditionImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmdContinue As System.Windows.Forms.Button
    Public WithEvents cmdRegister As System.Windows.Forms.Button
    Public WithEvents Command1 As System.Windows.Forms.Button
    Friend WithEvents LicenseDescription As System.Windows.Forms.WebBrowser
    Friend WithEvents EditionImage As System.Windows.Forms.PictureBox
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
End Class
