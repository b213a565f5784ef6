<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataSource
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
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents txtQuery As System.Windows.Forms.TextBox
    Public WithEvents txtPassword As System.Windows.Forms.TextBox
    Public WithEvents txtUsername As System.Windows.Forms.TextBox
    Public WithEvents txtDataSource As System.Windows.Forms.TextBox
    Public WithEvents lblQuery As System.Windows.Forms.Label
    Public WithEvents lblPassword As System.Windows.Forms.Label
    Public WithEvents lblUsername As System.Windows.Forms.Label
    Public WithEvents lblDataSource As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents frameDS As System.Windows.Forms.GroupBox
    Public WithEvents cmdTestListDS As System.Windows.Forms.Button
    Public WithEvents Label3 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDataSource))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.frameDS = New System.Windows.Forms.GroupBox
        Me.txtQuery = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.txtDataSource = New System.Windows.Forms.TextBox
        Me.lblQuery = New System.Windows.Forms.Label
        Me.lblPassword = New System.Windows.Forms.Label
        Me.lblUsername = New System.Windows.Forms.Label
        Me.lblDataSource = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdTestListDS = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.frameDS.SuspendLayout()
        Me.SuspendLayout()
        Me.ToolTip1.Active = True
        '
        'frmDataSource
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "Configure Datasource"
        Me.ClientSize = New System.Drawing.Size(418, 345)
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmDataSource"
        '
        'cmdSave
        '
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSave.Text = "OK"
        Me.cmdSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Size = New System.Drawing.Size(97, 25)
        Me.cmdSave.Location = New System.Drawing.Point(208, 312)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.CausesValidation = True
        Me.cmdSave.Enabled = True
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.TabStop = True
        Me.cmdSave.Name = "cmdSave"
        '
        'cmdCancel
        '
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CancelButton = Me.cmdCancel
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Size = New System.Drawing.Size(97, 25)
        Me.cmdCancel.Location = New System.Drawing.Point(312, 312)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.CausesValidation = True
        Me.cmdCancel.Enabled = True
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.TabStop = True
        Me.cmdCancel.Name = "cmdCancel"
        '
        'frameDS
        '
        Me.frameDS.Text = "Data Source Details:"
        Me.frameDS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frameDS.Size = New System.Drawing.Size(401, 249)
        Me.frameDS.Location = New System.Drawing.Point(8, 56)
        Me.frameDS.TabIndex = 7
        Me.frameDS.BackColor = System.Drawing.SystemColors.Control
        Me.frameDS.Enabled = True
        Me.frameDS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frameDS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frameDS.Visible = True
        Me.frameDS.Padding = New System.Windows.Forms.Padding(0)
        Me.frameDS.Name = "frameDS"
        '
        'txtQuery
        '
        Me.txtQuery.AutoSize = False
        Me.txtQuery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuery.Size = New System.Drawing.Size(369, 35)
        Me.txtQuery.Location = New System.Drawing.Point(8, 160)
        Me.txtQuery.TabIndex = 3
        Me.txtQuery.AcceptsReturn = True
        Me.txtQuery.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtQuery.BackColor = System.Drawing.SystemColors.Window
        Me.txtQuery.CausesValidation = True
        Me.txtQuery.Enabled = True
        Me.txtQuery.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtQuery.HideSelection = True
        Me.txtQuery.ReadOnly = False
        Me.txtQuery.MaxLength = 0
        Me.txtQuery.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtQuery.MultiLine = False
        Me.txtQuery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQuery.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtQuery.TabStop = True
        Me.txtQuery.Visible = True
        Me.txtQuery.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtQuery.Name = "txtQuery"
        '
        'txtPassword
        '
        Me.txtPassword.AutoSize = False
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Size = New System.Drawing.Size(153, 19)
        Me.txtPassword.Location = New System.Drawing.Point(8, 120)
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.TabIndex = 2
        Me.txtPassword.AcceptsReturn = True
        Me.txtPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtPassword.BackColor = System.Drawing.SystemColors.Window
        Me.txtPassword.CausesValidation = True
        Me.txtPassword.Enabled = True
        Me.txtPassword.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPassword.HideSelection = True
        Me.txtPassword.ReadOnly = False
        Me.txtPassword.MaxLength = 0
        Me.txtPassword.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPassword.MultiLine = False
        Me.txtPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassword.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPassword.TabStop = True
        Me.txtPassword.Visible = True
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPassword.Name = "txtPassword"
        '
        'txtUsername
        '
        Me.txtUsername.AutoSize = False
        Me.txtUsername.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsername.Size = New System.Drawing.Size(153, 19)
        Me.txtUsername.Location = New System.Drawing.Point(8, 80)
        Me.txtUsername.TabIndex = 1
        Me.txtUsername.AcceptsReturn = True
        Me.txtUsername.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtUsername.BackColor = System.Drawing.SystemColors.Window
        Me.txtUsername.CausesValidation = True
        Me.txtUsername.Enabled = True
        Me.txtUsername.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUsername.HideSelection = True
        Me.txtUsername.ReadOnly = False
        Me.txtUsername.MaxLength = 0
        Me.txtUsername.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUsername.MultiLine = False
        Me.txtUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUsername.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUsername.TabStop = True
        Me.txtUsername.Visible = True
        Me.txtUsername.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtUsername.Name = "txtUsername"
        '
        'txtDataSource
        '
        Me.txtDataSource.AutoSize = False
        Me.txtDataSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDataSource.Size = New System.Drawing.Size(369, 19)
        Me.txtDataSource.Location = New System.Drawing.Point(8, 40)
        Me.txtDataSource.TabIndex = 0
        Me.txtDataSource.AcceptsReturn = True
        Me.txtDataSource.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDataSource.BackColor = System.Drawing.SystemColors.Window
        Me.txtDataSource.CausesValidation = True
        Me.txtDataSource.Enabled = True
        Me.txtDataSource.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDataSource.HideSelection = True
        Me.txtDataSource.ReadOnly = False
        Me.txtDataSource.MaxLength = 0
        Me.txtDataSource.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDataSource.MultiLine = False
        Me.txtDataSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDataSource.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDataSource.TabStop = True
        Me.txtDataSource.Visible = True
        Me.txtDataSource.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDataSource.Name = "txtDataSource"
        '
        'lblQuery
        '
        Me.lblQuery.Text = "Query:"
        Me.lblQuery.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuery.Size = New System.Drawing.Size(89, 17)
        Me.lblQuery.Location = New System.Drawing.Point(8, 144)
        Me.lblQuery.TabIndex = 13
        Me.lblQuery.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblQuery.BackColor = System.Drawing.SystemColors.Control
        Me.lblQuery.Enabled = True
        Me.lblQuery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQuery.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQuery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQuery.UseMnemonic = True
        Me.lblQuery.Visible = True
        Me.lblQuery.AutoSize = False
        Me.lblQuery.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblQuery.Name = "lblQuery"
        '
        'lblPassword
        '
        Me.lblPassword.Text = "Password:"
        Me.lblPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.Size = New System.Drawing.Size(89, 17)
        Me.lblPassword.Location = New System.Drawing.Point(8, 104)
        Me.lblPassword.TabIndex = 12
        Me.lblPassword.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblPassword.BackColor = System.Drawing.SystemColors.Control
        Me.lblPassword.Enabled = True
        Me.lblPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPassword.UseMnemonic = True
        Me.lblPassword.Visible = True
        Me.lblPassword.AutoSize = False
        Me.lblPassword.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPassword.Name = "lblPassword"
        '
        'lblUsername
        '
        Me.lblUsername.Text = "Username:"
        Me.lblUsername.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsername.Size = New System.Drawing.Size(89, 17)
        Me.lblUsername.Location = New System.Drawing.Point(8, 64)
        Me.lblUsername.TabIndex = 11
        Me.lblUsername.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblUsername.BackColor = System.Drawing.SystemColors.Control
        Me.lblUsername.Enabled = True
        Me.lblUsername.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsername.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUsername.UseMnemonic = True
        Me.lblUsername.Visible = True
        Me.lblUsername.AutoSize = False
        Me.lblUsername.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblUsername.Name = "lblUsername"
        '
        'lblDataSource
        '
        Me.lblDataSource.Text = "Data Source:"
        Me.lblDataSource.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataSource.Size = New System.Drawing.Size(73, 17)
        Me.lblDataSource.Location = New System.Drawing.Point(8, 24)
        Me.lblDataSource.TabIndex = 10
        Me.lblDataSource.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblDataSource.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataSource.Enabled = True
        Me.lblDataSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataSource.UseMnemonic = True
        Me.lblDataSource.Visible = True
        Me.lblDataSource.AutoSize = False
        Me.lblDataSource.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDataSource.Name = "lblDataSource"
        '
        'Label1
        '
        Me.Label1.Text = "Note: You must ensure that the record set resulting from the query has the e-mail" & _
            " address as the first data column in the result set. Eg: select emailaddress from" & _
            " maillist."
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Size = New System.Drawing.Size(369, 41)
        Me.Label1.Location = New System.Drawing.Point(8, 200)
        Me.Label1.TabIndex = 9
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Enabled = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.UseMnemonic = True
        Me.Label1.Visible = True
        Me.Label1.AutoSize = False
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        Me.Label2.Text = "Example: DSN=MyListDS;UID=sa;PWD=password"
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Size = New System.Drawing.Size(265, 17)
        Me.Label2.Location = New System.Drawing.Point(112, 24)
        Me.Label2.TabIndex = 8
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Enabled = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.UseMnemonic = True
        Me.Label2.Visible = True
        Me.Label2.AutoSize = False
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Name = "Label2"
        '
        'cmdTestListDS
        '
        Me.cmdTestListDS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdTestListDS.Text = "&Test"
        Me.cmdTestListDS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTestListDS.Size = New System.Drawing.Size(97, 25)
        Me.cmdTestListDS.Location = New System.Drawing.Point(8, 312)
        Me.cmdTestListDS.TabIndex = 4
        Me.cmdTestListDS.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTestListDS.CausesValidation = True
        Me.cmdTestListDS.Enabled = True
        Me.cmdTestListDS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTestListDS.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTestListDS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTestListDS.TabStop = True
        Me.cmdTestListDS.Name = "cmdTestListDS"
        '
        'Label3
        '
        Me.Label3.Text = "A distribution list can be assigned a data source that is queried to return a tabl" & _
            "e of listmembers.  Please specify the ODBC data source details for accessing the" & _
            " table containing list members."
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Size = New System.Drawing.Size(401, 41)
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.TabIndex = 14
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Enabled = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.UseMnemonic = True
        Me.Label3.Visible = True
        Me.Label3.AutoSize = False
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Name = "Label3"
        '
        'frmDataSource
        '
        Me.Controls.Add(cmdSave)
        Me.Controls.Add(cmdCancel)
        Me.Controls.Add(frameDS)
        Me.Controls.Add(cmdTestListDS)
        Me.Controls.Add(Label3)
        Me.frameDS.Controls.Add(txtQuery)
        Me.frameDS.Controls.Add(txtPassword)
        Me.frameDS.Controls.Add(txtUsername)
        Me.frameDS.Controls.Add(txtDataSource)
        Me.frameDS.Controls.Add(lblQuery)
        Me.frameDS.Controls.Add(lblPassword)
        Me.frameDS.Controls.Add(lblUsername)
        Me.frameDS.Controls.Add(lblDataSource)
        Me.frameDS.Controls.Add(Label1)
        Me.frameDS.Controls.Add(Label2)
        Me.frameDS.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
