<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmPortSettings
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
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents chkSSLAlternate As System.Windows.Forms.CheckBox
    Public WithEvents txtAlternatePort As System.Windows.Forms.TextBox
    Public WithEvents chkAlternateListen As System.Windows.Forms.CheckBox
    Public WithEvents chkAuthAlternate As System.Windows.Forms.CheckBox
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents chkSSL As System.Windows.Forms.CheckBox
    Public WithEvents txtSMTPPort As System.Windows.Forms.TextBox
    Public WithEvents chkAuth As System.Windows.Forms.CheckBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.AlternatePortAuthenticationMode = New System.Windows.Forms.ComboBox()
        Me.chkSSLAlternate = New System.Windows.Forms.CheckBox()
        Me.txtAlternatePort = New System.Windows.Forms.TextBox()
        Me.chkAlternateListen = New System.Windows.Forms.CheckBox()
        Me.chkAuthAlternate = New System.Windows.Forms.CheckBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.AuthenticationMode = New System.Windows.Forms.ComboBox()
        Me.chkSSL = New System.Windows.Forms.CheckBox()
        Me.txtSMTPPort = New System.Windows.Forms.TextBox()
        Me.chkAuth = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.AdditionalPortsContainer = New System.Windows.Forms.GroupBox()
        Me.AdditionalPortsLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.AdditionalPortsList = New System.Windows.Forms.DataGridView()
        Me.PortColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RequiresSSLColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.RequiresAuthenticationColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.AuthenticationModeColumn = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.AdditionalPortsButtonsLayout = New System.Windows.Forms.FlowLayoutPanel()
        Me.RemoveAdditionalPortButton = New System.Windows.Forms.Button()
        Me.AddAdditionalPortButton = New System.Windows.Forms.Button()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.AdditionalPortsContainer.SuspendLayout()
        Me.AdditionalPortsLayout.SuspendLayout()
        CType(Me.AdditionalPortsList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AdditionalPortsButtonsLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(175, 489)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(263, 489)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "Cancel"
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.AlternatePortAuthenticationMode)
        Me.Frame2.Controls.Add(Me.chkSSLAlternate)
        Me.Frame2.Controls.Add(Me.txtAlternatePort)
        Me.Frame2.Controls.Add(Me.chkAlternateListen)
        Me.Frame2.Controls.Add(Me.chkAuthAlternate)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 148)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(336, 148)
        Me.Frame2.TabIndex = 10
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Submission Port"
        '
        'AlternatePortAuthenticationMode
        '
        Me.AlternatePortAuthenticationMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AlternatePortAuthenticationMode.FormattingEnabled = True
        Me.AlternatePortAuthenticationMode.Items.AddRange(New Object() {"Always allow authentication", "Never allow authentication", "Only allow secure authentication (using SSL or TLS)"})
        Me.AlternatePortAuthenticationMode.Location = New System.Drawing.Point(32, 117)
        Me.AlternatePortAuthenticationMode.Name = "AlternatePortAuthenticationMode"
        Me.AlternatePortAuthenticationMode.Size = New System.Drawing.Size(290, 21)
        Me.AlternatePortAuthenticationMode.TabIndex = 7
        '
        'chkSSLAlternate
        '
        Me.chkSSLAlternate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSSLAlternate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSSLAlternate.Location = New System.Drawing.Point(32, 50)
        Me.chkSSLAlternate.Name = "chkSSLAlternate"
        Me.chkSSLAlternate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSSLAlternate.Size = New System.Drawing.Size(137, 17)
        Me.chkSSLAlternate.TabIndex = 5
        Me.chkSSLAlternate.Text = "Requires SSL"
        '
        'txtAlternatePort
        '
        Me.txtAlternatePort.AcceptsReturn = True
        Me.txtAlternatePort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAlternatePort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAlternatePort.Location = New System.Drawing.Point(160, 24)
        Me.txtAlternatePort.MaxLength = 0
        Me.txtAlternatePort.Name = "txtAlternatePort"
        Me.txtAlternatePort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAlternatePort.Size = New System.Drawing.Size(49, 20)
        Me.txtAlternatePort.TabIndex = 4
        Me.txtAlternatePort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkAlternateListen
        '
        Me.chkAlternateListen.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlternateListen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlternateListen.Location = New System.Drawing.Point(8, 24)
        Me.chkAlternateListen.Name = "chkAlternateListen"
        Me.chkAlternateListen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAlternateListen.Size = New System.Drawing.Size(145, 17)
        Me.chkAlternateListen.TabIndex = 3
        Me.chkAlternateListen.Text = "Listen on alternate port:"
        '
        'chkAuthAlternate
        '
        Me.chkAuthAlternate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAuthAlternate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAuthAlternate.Location = New System.Drawing.Point(32, 73)
        Me.chkAuthAlternate.Name = "chkAuthAlternate"
        Me.chkAuthAlternate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAuthAlternate.Size = New System.Drawing.Size(290, 38)
        Me.chkAuthAlternate.TabIndex = 6
        Me.chkAuthAlternate.Text = "Requires connections to authenticate before sending email"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.AuthenticationMode)
        Me.Frame1.Controls.Add(Me.chkSSL)
        Me.Frame1.Controls.Add(Me.txtSMTPPort)
        Me.Frame1.Controls.Add(Me.chkAuth)
        Me.Frame1.Controls.Add(Me.Label16)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(336, 134)
        Me.Frame1.TabIndex = 9
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "SMTP Port"
        '
        'AuthenticationMode
        '
        Me.AuthenticationMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AuthenticationMode.FormattingEnabled = True
        Me.AuthenticationMode.Items.AddRange(New Object() {"Always allow authentication", "Never allow authentication", "Only allow secure authentication (using SSL or TLS)"})
        Me.AuthenticationMode.Location = New System.Drawing.Point(32, 104)
        Me.AuthenticationMode.Name = "AuthenticationMode"
        Me.AuthenticationMode.Size = New System.Drawing.Size(290, 21)
        Me.AuthenticationMode.TabIndex = 12
        '
        'chkSSL
        '
        Me.chkSSL.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSSL.Location = New System.Drawing.Point(32, 44)
        Me.chkSSL.Name = "chkSSL"
        Me.chkSSL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSSL.Size = New System.Drawing.Size(121, 17)
        Me.chkSSL.TabIndex = 1
        Me.chkSSL.Text = "Requires SSL"
        '
        'txtSMTPPort
        '
        Me.txtSMTPPort.AcceptsReturn = True
        Me.txtSMTPPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSMTPPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMTPPort.Location = New System.Drawing.Point(160, 24)
        Me.txtSMTPPort.MaxLength = 0
        Me.txtSMTPPort.Name = "txtSMTPPort"
        Me.txtSMTPPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSMTPPort.Size = New System.Drawing.Size(49, 20)
        Me.txtSMTPPort.TabIndex = 0
        Me.txtSMTPPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkAuth
        '
        Me.chkAuth.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAuth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAuth.Location = New System.Drawing.Point(32, 67)
        Me.chkAuth.Name = "chkAuth"
        Me.chkAuth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAuth.Size = New System.Drawing.Size(301, 31)
        Me.chkAuth.TabIndex = 2
        Me.chkAuth.Text = "Requires connections to authenticate before sending email"
        '
        'Label16
        '
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(8, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(161, 17)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "SMTP service listens on port:"
        '
        'AdditionalPortsContainer
        '
        Me.AdditionalPortsContainer.Controls.Add(Me.AdditionalPortsLayout)
        Me.AdditionalPortsContainer.Location = New System.Drawing.Point(13, 303)
        Me.AdditionalPortsContainer.Name = "AdditionalPortsContainer"
        Me.AdditionalPortsContainer.Size = New System.Drawing.Size(328, 180)
        Me.AdditionalPortsContainer.TabIndex = 11
        Me.AdditionalPortsContainer.TabStop = False
        Me.AdditionalPortsContainer.Text = "Additional Ports"
        '
        'AdditionalPortsLayout
        '
        Me.AdditionalPortsLayout.ColumnCount = 1
        Me.AdditionalPortsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.AdditionalPortsLayout.Controls.Add(Me.AdditionalPortsList, 0, 0)
        Me.AdditionalPortsLayout.Controls.Add(Me.AdditionalPortsButtonsLayout, 0, 1)
        Me.AdditionalPortsLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdditionalPortsLayout.Location = New System.Drawing.Point(3, 16)
        Me.AdditionalPortsLayout.Name = "AdditionalPortsLayout"
        Me.AdditionalPortsLayout.RowCount = 2
        Me.AdditionalPortsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.AdditionalPortsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.AdditionalPortsLayout.Size = New System.Drawing.Size(322, 161)
        Me.AdditionalPortsLayout.TabIndex = 2
        '
        'AdditionalPortsList
        '
        Me.AdditionalPortsList.AllowUserToAddRows = False
        Me.AdditionalPortsList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.AdditionalPortsList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PortColumn, Me.RequiresSSLColumn, Me.RequiresAuthenticationColumn, Me.AuthenticationModeColumn})
        Me.AdditionalPortsList.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.AdditionalPortsList.Location = New System.Drawing.Point(3, 3)
        Me.AdditionalPortsList.Name = "AdditionalPortsList"
        Me.AdditionalPortsList.RowHeadersVisible = False
        Me.AdditionalPortsList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.AdditionalPortsList.Size = New System.Drawing.Size(316, 117)
        Me.AdditionalPortsList.TabIndex = 0
        '
        'PortColumn
        '
        Me.PortColumn.DataPropertyName = "Port"
        Me.PortColumn.HeaderText = "Port"
        Me.PortColumn.Name = "PortColumn"
        Me.PortColumn.Width = 60
        '
        'RequiresSSLColumn
        '
        Me.RequiresSSLColumn.DataPropertyName = "RequiresSSL"
        Me.RequiresSSLColumn.HeaderText = "SSL"
        Me.RequiresSSLColumn.Name = "RequiresSSLColumn"
        Me.RequiresSSLColumn.Width = 40
        '
        'RequiresAuthenticationColumn
        '
        Me.RequiresAuthenticationColumn.DataPropertyName = "RequiresAuthentication"
        Me.RequiresAuthenticationColumn.HeaderText = "Auth"
        Me.RequiresAuthenticationColumn.Name = "RequiresAuthenticationColumn"
        Me.RequiresAuthenticationColumn.Width = 40
        '
        'AuthenticationModeColumn
        '
        Me.AuthenticationModeColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.AuthenticationModeColumn.DataPropertyName = "AuthenticationMode"
        Me.AuthenticationModeColumn.HeaderText = "Auth Mode"
        Me.AuthenticationModeColumn.Name = "AuthenticationModeColumn"
        '
        'AdditionalPortsButtonsLayout
        '
        Me.AdditionalPortsButtonsLayout.AutoSize = True
        Me.AdditionalPortsButtonsLayout.Controls.Add(Me.RemoveAdditionalPortButton)
        Me.AdditionalPortsButtonsLayout.Controls.Add(Me.AddAdditionalPortButton)
        Me.AdditionalPortsButtonsLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AdditionalPortsButtonsLayout.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.AdditionalPortsButtonsLayout.Location = New System.Drawing.Point(3, 129)
        Me.AdditionalPortsButtonsLayout.Name = "AdditionalPortsButtonsLayout"
        Me.AdditionalPortsButtonsLayout.Size = New System.Drawing.Size(316, 29)
        Me.AdditionalPortsButtonsLayout.TabIndex = 1
        '
        'RemoveAdditionalPortButton
        '
        Me.RemoveAdditionalPortButton.Location = New System.Drawing.Point(238, 3)
        Me.RemoveAdditionalPortButton.Name = "RemoveAdditionalPortButton"
        Me.RemoveAdditionalPortButton.Size = New System.Drawing.Size(75, 23)
        Me.RemoveAdditionalPortButton.TabIndex = 0
        Me.RemoveAdditionalPortButton.Text = "Remove"
        Me.RemoveAdditionalPortButton.UseVisualStyleBackColor = True
        '
        'AddAdditionalPortButton
        '
        Me.AddAdditionalPortButton.Location = New System.Drawing.Point(157, 3)
        Me.AddAdditionalPortButton.Name = "AddAdditionalPortButton"
        Me.AddAdditionalPortButton.Size = New System.Drawing.Size(75, 23)
        Me.AddAdditionalPortButton.TabIndex = 1
        Me.AddAdditionalPortButton.Text = "Add"
        Me.AddAdditionalPortButton.UseVisualStyleBackColor = True
        '
        'frmPortSettings
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(356, 526)
        Me.Controls.Add(Me.AdditionalPortsContainer)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPortSettings"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Port Settings"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.AdditionalPortsContainer.ResumeLayout(False)
        Me.AdditionalPortsLayout.ResumeLayout(False)
        Me.AdditionalPortsLayout.PerformLayout()
        CType(Me.AdditionalPortsList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AdditionalPortsButtonsLayout.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AuthenticationMode As System.Windows.Forms.ComboBox
    Friend WithEvents AlternatePortAuthenticationMode As System.Windows.Forms.ComboBox
    Friend WithEvents AdditionalPortsContainer As System.Windows.Forms.GroupBox
    Friend WithEvents AdditionalPortsList As System.Windows.Forms.DataGridView
    Friend WithEvents PortColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RequiresSSLColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents RequiresAuthenticationColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents AuthenticationModeColumn As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents AdditionalPortsButtonsLayout As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents RemoveAdditionalPortButton As System.Windows.Forms.Button
    Friend WithEvents AdditionalPortsLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents AddAdditionalPortButton As System.Windows.Forms.Button

End Class
