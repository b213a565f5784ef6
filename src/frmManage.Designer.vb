<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManage
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
    End Sub
    
    Public ToolTip1 As System.Windows.Forms.ToolTip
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
	Public WithEvents cmdUp As System.Windows.Forms.Button
    Public WithEvents cmdDown As System.Windows.Forms.Button
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents optStandardCriteria As System.Windows.Forms.RadioButton
    Public WithEvents optAdvancedScripting As System.Windows.Forms.RadioButton
    Public WithEvents cmdAdvancedScripting As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents lblDisabled As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManage))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdUp = New System.Windows.Forms.Button()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.lvwActions = New NoDoubleClickAutoCheckListview()
        Me.ActionsColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.chkMatchAll = New System.Windows.Forms.CheckBox()
        Me.lvwCriteria = New System.Windows.Forms.ListView()
        Me.StatusColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DescriptionColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.optStandardCriteria = New System.Windows.Forms.RadioButton()
        Me.optAdvancedScripting = New System.Windows.Forms.RadioButton()
        Me.cmdAdvancedScripting = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lblDisabled = New System.Windows.Forms.Label()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdUp
        '
        Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUp.Image = CType(resources.GetObject("cmdUp.Image"), System.Drawing.Image)
        Me.cmdUp.Location = New System.Drawing.Point(463, 54)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUp.Size = New System.Drawing.Size(25, 25)
        Me.cmdUp.TabIndex = 7
        Me.cmdUp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdUp, "Move action up")
        '
        'cmdDown
        '
        Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDown.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDown.Image = CType(resources.GetObject("cmdDown.Image"), System.Drawing.Image)
        Me.cmdDown.Location = New System.Drawing.Point(463, 86)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDown.Size = New System.Drawing.Size(25, 25)
        Me.cmdDown.TabIndex = 6
        Me.cmdDown.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdDown, "Move action down")
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.lvwActions)
        Me.Frame2.Controls.Add(Me.cmdUp)
        Me.Frame2.Controls.Add(Me.cmdDown)
        Me.Frame2.Controls.Add(Me.cmdAdd)
        Me.Frame2.Controls.Add(Me.cmdDelete)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 280)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(498, 185)
        Me.Frame2.TabIndex = 3
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Actions"
        '
        'lvwActions
        '
        Me.lvwActions.CheckBoxes = True
        Me.lvwActions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ActionsColumn})
        Me.lvwActions.FullRowSelect = True
        Me.lvwActions.HideSelection = False
        Me.lvwActions.Location = New System.Drawing.Point(16, 56)
        Me.lvwActions.Name = "lvwActions"
        Me.lvwActions.Size = New System.Drawing.Size(441, 90)
        Me.lvwActions.TabIndex = 10
        Me.lvwActions.UseCompatibleStateImageBehavior = False
        Me.lvwActions.View = System.Windows.Forms.View.Details
        '
        'ActionsColumn
        '
        Me.ActionsColumn.Text = "Actions"
        Me.ActionsColumn.Width = 383
        '
        'cmdAdd
        '
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.Location = New System.Drawing.Point(16, 152)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(89, 25)
        Me.cmdAdd.TabIndex = 5
        Me.cmdAdd.Text = "Add Action..."
        '
        'cmdDelete
        '
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.Location = New System.Drawing.Point(112, 152)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(89, 25)
        Me.cmdDelete.TabIndex = 4
        Me.cmdDelete.Text = "Delete Action"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(401, 33)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Add the actions that will be performed when the above criteria are met. Double cl" & _
            "ick an item to edit its properties."
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.chkMatchAll)
        Me.Frame1.Controls.Add(Me.lvwCriteria)
        Me.Frame1.Controls.Add(Me.optStandardCriteria)
        Me.Frame1.Controls.Add(Me.optAdvancedScripting)
        Me.Frame1.Controls.Add(Me.cmdAdvancedScripting)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(498, 265)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Criteria"
        '
        'chkMatchAll
        '
        Me.chkMatchAll.AutoSize = True
        Me.chkMatchAll.Location = New System.Drawing.Point(278, 57)
        Me.chkMatchAll.Name = "chkMatchAll"
        Me.chkMatchAll.Size = New System.Drawing.Size(210, 17)
        Me.chkMatchAll.TabIndex = 16
        Me.chkMatchAll.Text = "Match all enabled criteria (AND criteria)"
        Me.chkMatchAll.UseVisualStyleBackColor = True
        '
        'lvwCriteria
        '
        Me.lvwCriteria.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.StatusColumn, Me.DescriptionColumn})
        Me.lvwCriteria.FullRowSelect = True
        Me.lvwCriteria.HideSelection = False
        Me.lvwCriteria.Location = New System.Drawing.Point(34, 80)
        Me.lvwCriteria.Name = "lvwCriteria"
        Me.lvwCriteria.Size = New System.Drawing.Size(454, 141)
        Me.lvwCriteria.TabIndex = 15
        Me.lvwCriteria.UseCompatibleStateImageBehavior = False
        Me.lvwCriteria.View = System.Windows.Forms.View.Details
        '
        'StatusColumn
        '
        Me.StatusColumn.Text = "Status"
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.Text = "Description"
        Me.DescriptionColumn.Width = 340
        '
        'optStandardCriteria
        '
        Me.optStandardCriteria.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStandardCriteria.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optStandardCriteria.Location = New System.Drawing.Point(16, 56)
        Me.optStandardCriteria.Name = "optStandardCriteria"
        Me.optStandardCriteria.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStandardCriteria.Size = New System.Drawing.Size(129, 17)
        Me.optStandardCriteria.TabIndex = 12
        Me.optStandardCriteria.TabStop = True
        Me.optStandardCriteria.Text = "Use standard criteria"
        '
        'optAdvancedScripting
        '
        Me.optAdvancedScripting.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAdvancedScripting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAdvancedScripting.Location = New System.Drawing.Point(16, 232)
        Me.optAdvancedScripting.Name = "optAdvancedScripting"
        Me.optAdvancedScripting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAdvancedScripting.Size = New System.Drawing.Size(137, 17)
        Me.optAdvancedScripting.TabIndex = 11
        Me.optAdvancedScripting.TabStop = True
        Me.optAdvancedScripting.Text = "Use a criteria script"
        '
        'cmdAdvancedScripting
        '
        Me.cmdAdvancedScripting.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdvancedScripting.Enabled = False
        Me.cmdAdvancedScripting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdvancedScripting.Location = New System.Drawing.Point(160, 227)
        Me.cmdAdvancedScripting.Name = "cmdAdvancedScripting"
        Me.cmdAdvancedScripting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdvancedScripting.Size = New System.Drawing.Size(89, 25)
        Me.cmdAdvancedScripting.TabIndex = 10
        Me.cmdAdvancedScripting.Text = "Edit script..."
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(433, 37)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Enable the criteria which will be checked for this filter. If any of the criteria" & _
            " is met, then the action(s) will be performed. Double click an item to edit its " & _
            "properties."
        '
        'cmdClose
        '
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(424, 471)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(81, 25)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close"
        '
        'lblDisabled
        '
        Me.lblDisabled.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDisabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDisabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisabled.Location = New System.Drawing.Point(8, 504)
        Me.lblDisabled.Name = "lblDisabled"
        Me.lblDisabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisabled.Size = New System.Drawing.Size(465, 41)
        Me.lblDisabled.TabIndex = 1
        Me.lblDisabled.Text = "Filters are currently disabled, so this filter will not occur until you have enab" & _
            "led filters on the server. This can be done under the Servers|[Servername]|Filter" & _
            "s item."
        '
        'frmManage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(517, 503)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblDisabled)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 29)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmManage"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Filter Management"
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ActionsColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwCriteria As System.Windows.Forms.ListView
    Friend WithEvents StatusColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents DescriptionColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwActions As NoDoubleClickAutoCheckListview
    Friend WithEvents chkMatchAll As System.Windows.Forms.CheckBox
#End Region
End Class
