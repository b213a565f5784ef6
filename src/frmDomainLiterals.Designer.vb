<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDomainLiterals
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdRemoveIP As System.Windows.Forms.Button
    Public WithEvents cmdAddIP As System.Windows.Forms.Button
    Public WithEvents lstAddresses As System.Windows.Forms.ListBox
    Public WithEvents lblAddresses As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDomainLiterals))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdRemoveIP = New System.Windows.Forms.Button
        Me.cmdAddIP = New System.Windows.Forms.Button
        Me.lstAddresses = New System.Windows.Forms.ListBox
        Me.lblAddresses = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "Domain Literal Addresses"
        Me.ClientSize = New System.Drawing.Size(305, 305)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmDomainLiterals"
        Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdOK.Text = "OK"
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.Location = New System.Drawing.Point(128, 272)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.CausesValidation = True
        Me.cmdOK.Enabled = True
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.TabStop = True
        Me.cmdOK.Name = "cmdOK"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CancelButton = Me.cmdClose
        Me.cmdClose.Text = "Cancel"
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Size = New System.Drawing.Size(81, 25)
        Me.cmdClose.Location = New System.Drawing.Point(216, 272)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.CausesValidation = True
        Me.cmdClose.Enabled = True
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.TabStop = True
        Me.cmdClose.Name = "cmdClose"
        Me.cmdRemoveIP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdRemoveIP.Text = "Remove"
        Me.cmdRemoveIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveIP.Size = New System.Drawing.Size(81, 25)
        Me.cmdRemoveIP.Location = New System.Drawing.Point(216, 112)
        Me.cmdRemoveIP.TabIndex = 3
        Me.cmdRemoveIP.CausesValidation = True
        Me.cmdRemoveIP.Enabled = True
        Me.cmdRemoveIP.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRemoveIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRemoveIP.TabStop = True
        Me.cmdRemoveIP.Name = "cmdRemoveIP"
        Me.cmdAddIP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAddIP.Text = "Add..."
        Me.cmdAddIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddIP.Size = New System.Drawing.Size(81, 25)
        Me.cmdAddIP.Location = New System.Drawing.Point(216, 80)
        Me.cmdAddIP.TabIndex = 2
        Me.cmdAddIP.CausesValidation = True
        Me.cmdAddIP.Enabled = True
        Me.cmdAddIP.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddIP.TabStop = True
        Me.cmdAddIP.Name = "cmdAddIP"
        Me.lstAddresses.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAddresses.Size = New System.Drawing.Size(201, 189)
        Me.lstAddresses.Location = New System.Drawing.Point(8, 80)
        Me.lstAddresses.TabIndex = 1
        Me.lstAddresses.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lstAddresses.CausesValidation = True
        Me.lstAddresses.Enabled = True
        Me.lstAddresses.IntegralHeight = True
        Me.lstAddresses.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstAddresses.SelectionMode = System.Windows.Forms.SelectionMode.One
        Me.lstAddresses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstAddresses.Sorted = False
        Me.lstAddresses.TabStop = True
        Me.lstAddresses.Visible = True
        Me.lstAddresses.MultiColumn = False
        Me.lstAddresses.Name = "lstAddresses"
        Me.lblAddresses.Text = "IP Addresses:"
        Me.lblAddresses.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddresses.Size = New System.Drawing.Size(153, 17)
        Me.lblAddresses.Location = New System.Drawing.Point(8, 64)
        Me.lblAddresses.TabIndex = 6
        Me.lblAddresses.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblAddresses.Enabled = True
        Me.lblAddresses.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddresses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddresses.UseMnemonic = True
        Me.lblAddresses.Visible = True
        Me.lblAddresses.AutoSize = False
        Me.lblAddresses.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblAddresses.Name = "lblAddresses"
        Me.Label1.Text = "You may wish to allow the server to accept email for an IP address which is not" & _
            " configured on the server. Enter these IP addresses below."
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Size = New System.Drawing.Size(289, 57)
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.TabIndex = 0
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.Enabled = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.UseMnemonic = True
        Me.Label1.Visible = True
        Me.Label1.AutoSize = False
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Name = "Label1"
        Me.Controls.Add(cmdOK)
        Me.Controls.Add(cmdClose)
        Me.Controls.Add(cmdRemoveIP)
        Me.Controls.Add(cmdAddIP)
        Me.Controls.Add(lstAddresses)
        Me.Controls.Add(lblAddresses)
        Me.Controls.Add(Label1)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
