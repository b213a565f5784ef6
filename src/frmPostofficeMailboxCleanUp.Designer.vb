<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPostofficeMailboxCleanUp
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdProperties As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdProperties = New System.Windows.Forms.Button
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.ActivitiesList = New System.Windows.Forms.ListView
		Me.FolderColumn = New System.Windows.Forms.ColumnHeader
		Me.StatusColumn = New System.Windows.Forms.ColumnHeader
		Me.DaysOldColumn = New System.Windows.Forms.ColumnHeader
		Me.DeleteUnreadColumn = New System.Windows.Forms.ColumnHeader
		Me.DescriptionColumn = New System.Windows.Forms.ColumnHeader
		Me.SuspendLayout()
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.Location = New System.Drawing.Point(520, 264)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(90, 25)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "Close"
		Me.cmdProperties.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdProperties.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdProperties.Location = New System.Drawing.Point(8, 264)
		Me.cmdProperties.Name = "cmdProperties"
		Me.cmdProperties.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdProperties.Size = New System.Drawing.Size(88, 25)
		Me.cmdProperties.TabIndex = 1
		Me.cmdProperties.Text = "Properties.."
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(8, 40)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(153, 17)
		Me.Label2.TabIndex = 5
		Me.Label2.Text = "Available clean-up activities:"
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(7, 10)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(585, 23)
		Me.Label1.TabIndex = 4
		Me.Label1.Text = "The postoffice mailbox cleanup agent performs clean-up actions on all mailboxes i" & _
			"n this postoffice."
		Me.ActivitiesList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FolderColumn, Me.StatusColumn, Me.DaysOldColumn, Me.DeleteUnreadColumn, Me.DescriptionColumn})
		Me.ActivitiesList.FullRowSelect = True
		Me.ActivitiesList.Location = New System.Drawing.Point(11, 61)
		Me.ActivitiesList.MultiSelect = False
		Me.ActivitiesList.Name = "ActivitiesList"
		Me.ActivitiesList.Size = New System.Drawing.Size(598, 197)
		Me.ActivitiesList.TabIndex = 6
		Me.ActivitiesList.UseCompatibleStateImageBehavior = False
		Me.ActivitiesList.View = System.Windows.Forms.View.Details
		Me.FolderColumn.Text = "Folder"
		Me.FolderColumn.Width = 117
		Me.StatusColumn.Text = "Status"
		Me.StatusColumn.Width = 58
		Me.DaysOldColumn.Text = "Days Old"
		Me.DeleteUnreadColumn.Text = "Delete Unread"
		Me.DeleteUnreadColumn.Width = 84
		Me.DescriptionColumn.Text = "Description"
		Me.DescriptionColumn.Width = 266
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(621, 297)
		Me.Controls.Add(Me.ActivitiesList)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdProperties)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPostofficeMailboxCleanUp"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Postoffice Mailbox Clean-Up"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents ActivitiesList As System.Windows.Forms.ListView
	Friend WithEvents FolderColumn As System.Windows.Forms.ColumnHeader
	Friend WithEvents StatusColumn As System.Windows.Forms.ColumnHeader
	Friend WithEvents DaysOldColumn As System.Windows.Forms.ColumnHeader
	Friend WithEvents DeleteUnreadColumn As System.Windows.Forms.ColumnHeader
	Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
#End Region
End Class
