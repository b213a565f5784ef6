<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ppgArchiving
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    'Component overrides dispose to clean up component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtFolder As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents cboAccount As System.Windows.Forms.ComboBox
    Friend WithEvents cboMailbox As System.Windows.Forms.ComboBox
    Friend WithEvents chkArchiveTime As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.txtFolder = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.cboAccount = New System.Windows.Forms.ComboBox
        Me.cboMailbox = New System.Windows.Forms.ComboBox
        Me.chkArchiveTime = New System.Windows.Forms.CheckBox
        Me.chkEnabled = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.txtFolder)
        Me.Frame1.Controls.Add(Me.cboAccount)
        Me.Frame1.Controls.Add(Me.cboMailbox)
        Me.Frame1.Controls.Add(Me.chkArchiveTime)
        Me.Frame1.Controls.Add(Me.chkEnabled)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 104)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(321, 217)
        Me.Frame1.TabIndex = 5
        Me.Frame1.TabStop = False
        '
        'txtFolder
        '
        Me.txtFolder.AcceptsReturn = True
        Me.txtFolder.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFolder.ErrorProvider = Nothing
        Me.txtFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolder.Location = New System.Drawing.Point(24, 144)
        Me.txtFolder.MaximumValue = Nothing
        Me.txtFolder.MaxLength = 0
        Me.txtFolder.MinimumValue = Nothing
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.RestrictionFunction = Nothing
        Me.txtFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFolder.Size = New System.Drawing.Size(225, 20)
        Me.txtFolder.TabIndex = 3
        '
        'cboAccount
        '
        Me.cboAccount.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAccount.Location = New System.Drawing.Point(24, 48)
        Me.cboAccount.Name = "cboAccount"
        Me.cboAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAccount.Size = New System.Drawing.Size(225, 21)
        Me.cboAccount.Sorted = True
        Me.cboAccount.TabIndex = 1
        '
        'cboMailbox
        '
        Me.cboMailbox.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMailbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMailbox.Location = New System.Drawing.Point(24, 96)
        Me.cboMailbox.Name = "cboMailbox"
        Me.cboMailbox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMailbox.Size = New System.Drawing.Size(225, 21)
        Me.cboMailbox.Sorted = True
        Me.cboMailbox.TabIndex = 2
        '
        'chkArchiveTime
        '
        Me.chkArchiveTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkArchiveTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkArchiveTime.Location = New System.Drawing.Point(24, 176)
        Me.chkArchiveTime.Name = "chkArchiveTime"
        Me.chkArchiveTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkArchiveTime.Size = New System.Drawing.Size(270, 17)
        Me.chkArchiveTime.TabIndex = 4
        Me.chkArchiveTime.Text = "Archive before anti-virus and filters are processed"
        '
        'chkEnabled
        '
        Me.chkEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnabled.Location = New System.Drawing.Point(8, 0)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnabled.Size = New System.Drawing.Size(153, 17)
        Me.chkEnabled.TabIndex = 0
        Me.chkEnabled.Text = "Enable message archiving"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(209, 17)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Folder name within mailbox to archive to:"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(124, 17)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Post Office to archive to:"
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(24, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(209, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Mailbox to archive to:"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(313, 49)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Subdirectories will be created within the folder for the envelope and message data" & _
            ", in further subdirectories named by date in the format YYYYMMDD."
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(321, 41)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Message archiving allows you to store all emails passing through the server in a " & _
            "mailbox folder separated into directories by date. "
        '
        'ppgArchiving
        '
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgArchiving"
        Me.Size = New System.Drawing.Size(340, 388)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
