<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmServerMailboxCleanUp
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Overloads Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents txtInterval As System.Windows.Forms.TextBox
	Public WithEvents cmdProperties As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents chkEnableMailboxCleanUp As System.Windows.Forms.CheckBox
	Public WithEvents _lvActions_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvActions_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvActions_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvActions_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvActions_ColumnHeader_5 As System.Windows.Forms.ColumnHeader
	Public WithEvents lvActions As System.Windows.Forms.ListView
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtInterval = New System.Windows.Forms.TextBox
        Me.cmdProperties = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.chkEnableMailboxCleanUp = New System.Windows.Forms.CheckBox
        Me.lvActions = New System.Windows.Forms.ListView
        Me._lvActions_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._lvActions_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._lvActions_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me._lvActions_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader
        Me._lvActions_ColumnHeader_5 = New System.Windows.Forms.ColumnHeader
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtInterval
        '
        Me.txtInterval.AcceptsReturn = True
        Me.txtInterval.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInterval.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInterval.Location = New System.Drawing.Point(176, 72)
        Me.txtInterval.MaxLength = 0
        Me.txtInterval.Name = "txtInterval"
        Me.txtInterval.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInterval.Size = New System.Drawing.Size(49, 19)
        Me.txtInterval.TabIndex = 1
        Me.txtInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdProperties
        '
        Me.cmdProperties.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProperties.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProperties.Location = New System.Drawing.Point(8, 296)
        Me.cmdProperties.Name = "cmdProperties"
        Me.cmdProperties.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdProperties.Size = New System.Drawing.Size(91, 25)
        Me.cmdProperties.TabIndex = 3
        Me.cmdProperties.Text = "Properties.."
        Me.cmdProperties.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(488, 296)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(90, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(392, 296)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(90, 25)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'chkEnableMailboxCleanUp
        '
        Me.chkEnableMailboxCleanUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnableMailboxCleanUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnableMailboxCleanUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEnableMailboxCleanUp.Location = New System.Drawing.Point(8, 48)
        Me.chkEnableMailboxCleanUp.Name = "chkEnableMailboxCleanUp"
        Me.chkEnableMailboxCleanUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnableMailboxCleanUp.Size = New System.Drawing.Size(292, 18)
        Me.chkEnableMailboxCleanUp.TabIndex = 0
        Me.chkEnableMailboxCleanUp.Text = "Enable Mailbox Clean-Up Agent on this server"
        Me.chkEnableMailboxCleanUp.UseVisualStyleBackColor = False
        '
        'lvActions
        '
        Me.lvActions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lvActions_ColumnHeader_1, Me._lvActions_ColumnHeader_2, Me._lvActions_ColumnHeader_3, Me._lvActions_ColumnHeader_4, Me._lvActions_ColumnHeader_5})
        Me.lvActions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvActions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvActions.FullRowSelect = True
        Me.lvActions.HideSelection = False
        Me.lvActions.Location = New System.Drawing.Point(8, 119)
        Me.lvActions.Name = "lvActions"
        Me.lvActions.Size = New System.Drawing.Size(571, 168)
        Me.lvActions.TabIndex = 2
        Me.lvActions.UseCompatibleStateImageBehavior = False
        Me.lvActions.View = System.Windows.Forms.View.Details
        '
        '_lvActions_ColumnHeader_1
        '
        Me._lvActions_ColumnHeader_1.Text = "Folder"
        Me._lvActions_ColumnHeader_1.Width = 200
        '
        '_lvActions_ColumnHeader_2
        '
        Me._lvActions_ColumnHeader_2.Text = "Status"
        Me._lvActions_ColumnHeader_2.Width = 123
        '
        '_lvActions_ColumnHeader_3
        '
        Me._lvActions_ColumnHeader_3.Text = "Days Old"
        Me._lvActions_ColumnHeader_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lvActions_ColumnHeader_3.Width = 106
        '
        '_lvActions_ColumnHeader_4
        '
        Me._lvActions_ColumnHeader_4.Text = "Delete Unread"
        Me._lvActions_ColumnHeader_4.Width = 153
        '
        '_lvActions_ColumnHeader_5
        '
        Me._lvActions_ColumnHeader_5.Text = "Description"
        Me._lvActions_ColumnHeader_5.Width = 400
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(232, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(65, 17)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "minutes"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(40, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(145, 17)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Polling interval for purging:"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(121, 15)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "System Folders:"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(545, 39)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "The cleanup agent performs clean-up actions on the system and mailboxes. The clean" & _
            "-up options for a postoffice are configured in the postoffice property pages."
        '
        'frmServerMailboxCleanUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(586, 329)
        Me.Controls.Add(Me.txtInterval)
        Me.Controls.Add(Me.cmdProperties)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.chkEnableMailboxCleanUp)
        Me.Controls.Add(Me.lvActions)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmServerMailboxCleanUp"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Clean-Up Server Properties"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
