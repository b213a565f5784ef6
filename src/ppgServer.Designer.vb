<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgServer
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
    Friend WithEvents cmdUnencrypt As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UnencryptFrame As System.Windows.Forms.Panel
    Friend WithEvents cmdEncrypt As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents EncryptFrame As System.Windows.Forms.Panel
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkWindowsAuthentication As System.Windows.Forms.CheckBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.

    <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgServer))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.UnencryptFrame = New System.Windows.Forms.Panel()
        Me.cmdUnencrypt = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EncryptFrame = New System.Windows.Forms.Panel()
        Me.cmdEncrypt = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.chkWindowsAuthentication = New System.Windows.Forms.CheckBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.UnencryptFrame.SuspendLayout()
        Me.EncryptFrame.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.UnencryptFrame)
        Me.Frame1.Controls.Add(Me.EncryptFrame)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(305, 153)
        Me.Frame1.TabIndex = 4
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Password Details"
        '
        'UnencryptFrame
        '
        Me.UnencryptFrame.Controls.Add(Me.cmdUnencrypt)
        Me.UnencryptFrame.Controls.Add(Me.Label1)
        Me.UnencryptFrame.Cursor = System.Windows.Forms.Cursors.Default
        Me.UnencryptFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnencryptFrame.Location = New System.Drawing.Point(8, 24)
        Me.UnencryptFrame.Name = "UnencryptFrame"
        Me.UnencryptFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UnencryptFrame.Size = New System.Drawing.Size(281, 121)
        Me.UnencryptFrame.TabIndex = 8
        Me.UnencryptFrame.TabStop = True
        '
        'cmdUnencrypt
        '
        Me.cmdUnencrypt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUnencrypt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUnencrypt.Location = New System.Drawing.Point(64, 72)
        Me.cmdUnencrypt.Name = "cmdUnencrypt"
        Me.cmdUnencrypt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUnencrypt.Size = New System.Drawing.Size(137, 25)
        Me.cmdUnencrypt.TabIndex = 0
        Me.cmdUnencrypt.Text = "Unencrypt passwords..."
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(273, 65)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Your passwords are currently encrypted. If you wish to use unencrypted passwords, " & _
            "CylaTia will need to stop all mail services and convert your files."
        '
        'EncryptFrame
        '
        Me.EncryptFrame.Controls.Add(Me.cmdEncrypt)
        Me.EncryptFrame.Controls.Add(Me.Label2)
        Me.EncryptFrame.Cursor = System.Windows.Forms.Cursors.Default
        Me.EncryptFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EncryptFrame.Location = New System.Drawing.Point(16, 24)
        Me.EncryptFrame.Name = "EncryptFrame"
        Me.EncryptFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EncryptFrame.Size = New System.Drawing.Size(281, 113)
        Me.EncryptFrame.TabIndex = 5
        Me.EncryptFrame.TabStop = True
        '
        'cmdEncrypt
        '
        Me.cmdEncrypt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEncrypt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEncrypt.Location = New System.Drawing.Point(64, 72)
        Me.cmdEncrypt.Name = "cmdEncrypt"
        Me.cmdEncrypt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEncrypt.Size = New System.Drawing.Size(137, 25)
        Me.cmdEncrypt.TabIndex = 6
        Me.cmdEncrypt.Text = "Encrypt passwords..."
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(273, 73)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.chkWindowsAuthentication)
        Me.Frame2.Controls.Add(Me.lblMessage)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 168)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(305, 97)
        Me.Frame2.TabIndex = 2
        Me.Frame2.TabStop = False
        '
        'chkWindowsAuthentication
        '
        Me.chkWindowsAuthentication.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWindowsAuthentication.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWindowsAuthentication.Location = New System.Drawing.Point(8, 0)
        Me.chkWindowsAuthentication.Name = "chkWindowsAuthentication"
        Me.chkWindowsAuthentication.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWindowsAuthentication.Size = New System.Drawing.Size(185, 20)
        Me.chkWindowsAuthentication.TabIndex = 1
        Me.chkWindowsAuthentication.Text = "Enable Integrated Authentication"
        '
        'lblMessage
        '
        Me.lblMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(24, 24)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMessage.Size = New System.Drawing.Size(269, 69)
        Me.lblMessage.TabIndex = 3
        Me.lblMessage.Text = resources.GetString("lblMessage.Text")
        '
        'ppgServer
        '
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame2)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgServer"
        Me.Size = New System.Drawing.Size(324, 350)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.UnencryptFrame.ResumeLayout(False)
        Me.EncryptFrame.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
