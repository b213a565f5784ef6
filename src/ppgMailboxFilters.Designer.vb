<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgMailboxFilters
    Inherits GenericPropertyPageControl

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

    'Required by the Control Designer 
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDisable As System.Windows.Forms.Button
    Friend WithEvents cmdEnable As System.Windows.Forms.Button
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ' NOTE: The following procedure is required by the Control Designer 
    ' It can be modified using the Control Designer. 
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgMailboxFilters))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkEnabled = New System.Windows.Forms.CheckBox
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdDisable = New System.Windows.Forms.Button
        Me.cmdEnable = New System.Windows.Forms.Button
        Me.cmdUp = New System.Windows.Forms.Button
        Me.cmdDown = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lvwFilters = New System.Windows.Forms.ListView
        Me.FilterNameColumn = New System.Windows.Forms.ColumnHeader
        Me.StatusColumn = New System.Windows.Forms.ColumnHeader
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkEnabled
        '
        Me.chkEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnabled.Location = New System.Drawing.Point(8, 8)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnabled.Size = New System.Drawing.Size(225, 17)
        Me.chkEnabled.TabIndex = 0
        Me.chkEnabled.Text = "Enable filters for this mailbox"
        '
        'cmdEdit
        '
        Me.cmdEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEdit.Location = New System.Drawing.Point(104, 296)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEdit.Size = New System.Drawing.Size(89, 25)
        Me.cmdEdit.TabIndex = 5
        Me.cmdEdit.Text = "Edit..."
        '
        'cmdDelete
        '
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Location = New System.Drawing.Point(200, 296)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(89, 25)
        Me.cmdDelete.TabIndex = 6
        Me.cmdDelete.Text = "Delete..."
        '
        'cmdAdd
        '
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.Location = New System.Drawing.Point(8, 296)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(89, 25)
        Me.cmdAdd.TabIndex = 4
        Me.cmdAdd.Text = "Add..."
        '
        'cmdDisable
        '
        Me.cmdDisable.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDisable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDisable.Location = New System.Drawing.Point(104, 328)
        Me.cmdDisable.Name = "cmdDisable"
        Me.cmdDisable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDisable.Size = New System.Drawing.Size(89, 25)
        Me.cmdDisable.TabIndex = 8
        Me.cmdDisable.Text = "Disable"
        '
        'cmdEnable
        '
        Me.cmdEnable.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEnable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEnable.Location = New System.Drawing.Point(8, 328)
        Me.cmdEnable.Name = "cmdEnable"
        Me.cmdEnable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEnable.Size = New System.Drawing.Size(89, 25)
        Me.cmdEnable.TabIndex = 7
        Me.cmdEnable.Text = "Enable"
        '
        'cmdUp
        '
        Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUp.Image = CType(resources.GetObject("cmdUp.Image"), System.Drawing.Image)
        Me.cmdUp.Location = New System.Drawing.Point(296, 48)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUp.Size = New System.Drawing.Size(25, 25)
        Me.cmdUp.TabIndex = 2
        Me.cmdUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'cmdDown
        '
        Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDown.Image = CType(resources.GetObject("cmdDown.Image"), System.Drawing.Image)
        Me.cmdDown.Location = New System.Drawing.Point(296, 80)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDown.Size = New System.Drawing.Size(25, 25)
        Me.cmdDown.TabIndex = 3
        Me.cmdDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(289, 17)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Filters configured for mailbox. Double click filter to edit."
        '
        'lvwFilters
        '
        Me.lvwFilters.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FilterNameColumn, Me.StatusColumn})
        Me.lvwFilters.FullRowSelect = True
        Me.lvwFilters.Location = New System.Drawing.Point(8, 53)
        Me.lvwFilters.Name = "lvwFilters"
        Me.lvwFilters.Size = New System.Drawing.Size(281, 237)
        Me.lvwFilters.TabIndex = 10
        Me.lvwFilters.UseCompatibleStateImageBehavior = False
        Me.lvwFilters.View = System.Windows.Forms.View.Details
        '
        'FilterNameColumn
        '
        Me.FilterNameColumn.Text = "Filter Name"
        Me.FilterNameColumn.Width = 160
        '
        'StatusColumn
        '
        Me.StatusColumn.Text = "Status"
        Me.StatusColumn.Width = 100
        '
        'ppgMailboxFilters
        '
        Me.Controls.Add(Me.lvwFilters)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdDisable)
        Me.Controls.Add(Me.cmdEnable)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgMailboxFilters"
        Me.Size = New System.Drawing.Size(329, 365)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FilterNameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents StatusColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwFilters As System.Windows.Forms.ListView
End Class
