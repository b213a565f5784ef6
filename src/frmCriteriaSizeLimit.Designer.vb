<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCriteriaSizeLimit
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
    Public WithEvents chkStatus As System.Windows.Forms.CheckBox
    Public WithEvents txtSize As System.Windows.Forms.TextBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lblDescription As System.Windows.Forms.Label
    Public WithEvents lblH1 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkStatus = New System.Windows.Forms.CheckBox
        Me.txtSize = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblH1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'chkStatus
        '
        Me.chkStatus.Text = "Enabled"
        Me.chkStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStatus.Size = New System.Drawing.Size(177, 17)
        Me.chkStatus.Location = New System.Drawing.Point(11, 55)
        Me.chkStatus.TabIndex = 0
        Me.chkStatus.Name = "chkStatus"
        '
        'txtSize
        '
        Me.txtSize.AutoSize = False
        Me.txtSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSize.Size = New System.Drawing.Size(65, 19)
        Me.txtSize.Location = New System.Drawing.Point(40, 80)
        Me.txtSize.TabIndex = 1
        Me.txtSize.MaxLength = 10
        Me.txtSize.Name = "txtSize"
        '
        'Label1
        '
        Me.Label1.Text = "KB"
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Size = New System.Drawing.Size(25, 17)
        Me.Label1.Location = New System.Drawing.Point(112, 82)
        Me.Label1.TabIndex = 4
        Me.Label1.Name = "Label1"
        '
        'cmdOK
        '
        Me.cmdOK.Text = "OK"
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.Location = New System.Drawing.Point(128, 112)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Name = "cmdOK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.Location = New System.Drawing.Point(216, 112)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Name = "cmdCancel"
        '
        'lblDescription
        '
        Me.lblDescription.Text = "When the message is over a specified size."
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Size = New System.Drawing.Size(225, 41)
        Me.lblDescription.Location = New System.Drawing.Point(64, 8)
        Me.lblDescription.TabIndex = 6
        Me.lblDescription.Name = "lblDescription"
        '
        'lblH1
        '
        Me.lblH1.Text = "Criteria:"
        Me.lblH1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblH1.Size = New System.Drawing.Size(49, 17)
        Me.lblH1.Location = New System.Drawing.Point(8, 8)
        Me.lblH1.TabIndex = 5
        Me.lblH1.Name = "lblH1"
        '
        'frmCriteriaSizeLimit
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "Message size"
        Me.ClientSize = New System.Drawing.Size(305, 145)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "frmCriteriaSizeLimit"
        Me.Controls.Add(chkStatus)
        Me.Controls.Add(txtSize)
        Me.Controls.Add(Label1)
        Me.Controls.Add(cmdOK)
        Me.Controls.Add(cmdCancel)
        Me.Controls.Add(lblDescription)
        Me.Controls.Add(lblH1)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
