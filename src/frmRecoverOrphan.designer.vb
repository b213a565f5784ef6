<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecoverOrphan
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
    Public WithEvents cmdOverwrite As System.Windows.Forms.Button
    Public WithEvents cmdRecover As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecoverOrphan))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOverwrite = New System.Windows.Forms.Button
        Me.cmdRecover = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.MessagesList = New System.Windows.Forms.ListView
        Me.FileNameColumn = New System.Windows.Forms.ColumnHeader
        Me.SizeColumn = New System.Windows.Forms.ColumnHeader
        Me.DateColumn = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(232, 288)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdOverwrite
        '
        Me.cmdOverwrite.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOverwrite.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOverwrite.Location = New System.Drawing.Point(120, 288)
        Me.cmdOverwrite.Name = "cmdOverwrite"
        Me.cmdOverwrite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOverwrite.Size = New System.Drawing.Size(89, 25)
        Me.cmdOverwrite.TabIndex = 2
        Me.cmdOverwrite.Text = "Overwrite"
        '
        'cmdRecover
        '
        Me.cmdRecover.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRecover.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRecover.Location = New System.Drawing.Point(8, 288)
        Me.cmdRecover.Name = "cmdRecover"
        Me.cmdRecover.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRecover.Size = New System.Drawing.Size(89, 25)
        Me.cmdRecover.TabIndex = 1
        Me.cmdRecover.Text = "Recover"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(297, 33)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Do you wish to recover the following messages? They will be left in the mailbox y" & _
            "ou are creating. Double-click to view."
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(313, 73)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'MessagesList
        '
        Me.MessagesList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FileNameColumn, Me.SizeColumn, Me.DateColumn})
        Me.MessagesList.Location = New System.Drawing.Point(13, 117)
        Me.MessagesList.Name = "MessagesList"
        Me.MessagesList.Size = New System.Drawing.Size(304, 165)
        Me.MessagesList.TabIndex = 6
        Me.MessagesList.UseCompatibleStateImageBehavior = False
        Me.MessagesList.View = System.Windows.Forms.View.Details
        '
        'FileNameColumn
        '
        Me.FileNameColumn.Text = "Fliename"
        Me.FileNameColumn.Width = 140
        '
        'SizeColumn
        '
        Me.SizeColumn.Text = "Size"
        '
        'DateColumn
        '
        Me.DateColumn.Text = "Date"
        Me.DateColumn.Width = 100
        '
        'frmRecoverOrphan
        '
        Me.AcceptButton = Me.cmdRecover
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(329, 321)
        Me.Controls.Add(Me.MessagesList)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOverwrite)
        Me.Controls.Add(Me.cmdRecover)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRecoverOrphan"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Recover messages"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MessagesList As System.Windows.Forms.ListView
    Friend WithEvents FileNameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents SizeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents DateColumn As System.Windows.Forms.ColumnHeader
#End Region
End Class
