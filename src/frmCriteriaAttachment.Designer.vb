<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCriteriaAttachment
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

    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lstWords As System.Windows.Forms.ListBox
    Public WithEvents txtWords As System.Windows.Forms.TextBox
    Public WithEvents CmdEdit As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents CmdDelete As System.Windows.Forms.Button
    Public WithEvents CmdAdd As System.Windows.Forms.Button
    Public WithEvents chkStatus As System.Windows.Forms.CheckBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblH1 As System.Windows.Forms.Label
    Public WithEvents lblDescription As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCriteriaAttachment))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lstWords = New System.Windows.Forms.ListBox()
        Me.txtWords = New System.Windows.Forms.TextBox()
        Me.CmdEdit = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.CmdDelete = New System.Windows.Forms.Button()
        Me.CmdAdd = New System.Windows.Forms.Button()
        Me.chkStatus = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblH1 = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'frmCriteriaAttachment
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Text = "Attachment List"
        Me.ClientSize = New System.Drawing.Size(336, 270)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmCriteriaAttachment"
        '
        'lstWords
        '
        Me.lstWords.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstWords.Size = New System.Drawing.Size(241, 59)
        Me.lstWords.Location = New System.Drawing.Point(8, 72)
        Me.lstWords.TabIndex = 7
        Me.lstWords.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lstWords.CausesValidation = True
        Me.lstWords.Enabled = True
        Me.lstWords.IntegralHeight = True
        Me.lstWords.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstWords.SelectionMode = System.Windows.Forms.SelectionMode.One
        Me.lstWords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstWords.Sorted = False
        Me.lstWords.TabStop = True
        Me.lstWords.Visible = True
        Me.lstWords.MultiColumn = False
        Me.lstWords.Name = "lstWords"
        '
        'txtWords
        '
        Me.txtWords.AutoSize = False
        Me.txtWords.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWords.Size = New System.Drawing.Size(241, 57)
        Me.txtWords.Location = New System.Drawing.Point(8, 168)
        Me.txtWords.TabIndex = 6
        Me.txtWords.AcceptsReturn = True
        Me.txtWords.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtWords.CausesValidation = True
        Me.txtWords.Enabled = True
        Me.txtWords.HideSelection = True
        Me.txtWords.ReadOnly = False
        Me.txtWords.MaxLength = 0
        Me.txtWords.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWords.Multiline = False
        Me.txtWords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWords.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtWords.TabStop = True
        Me.txtWords.Visible = True
        Me.txtWords.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtWords.Name = "txtWords"
        '
        'CmdEdit
        '
        Me.CmdEdit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CmdEdit.Text = "Update"
        Me.CmdEdit.Enabled = False
        Me.CmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdEdit.Size = New System.Drawing.Size(73, 25)
        Me.CmdEdit.Location = New System.Drawing.Point(256, 200)
        Me.CmdEdit.TabIndex = 5
        Me.CmdEdit.CausesValidation = True
        Me.CmdEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdEdit.TabStop = True
        Me.CmdEdit.Name = "CmdEdit"
        '
        'cmdCancel
        '
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CancelButton = Me.cmdCancel
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.Location = New System.Drawing.Point(248, 240)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.CausesValidation = True
        Me.cmdCancel.Enabled = True
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.TabStop = True
        Me.cmdCancel.Name = "cmdCancel"
        '
        'cmdOK
        '
        Me.cmdOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdOK.Text = "OK"
        Me.AcceptButton = Me.cmdOK
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.Location = New System.Drawing.Point(160, 240)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.CausesValidation = True
        Me.cmdOK.Enabled = True
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.TabStop = True
        Me.cmdOK.Name = "cmdOK"
        '
        'CmdDelete
        '
        Me.CmdDelete.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CmdDelete.Text = "Delete"
        Me.CmdDelete.Enabled = False
        Me.CmdDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdDelete.Size = New System.Drawing.Size(73, 25)
        Me.CmdDelete.Location = New System.Drawing.Point(256, 72)
        Me.CmdDelete.TabIndex = 2
        Me.CmdDelete.CausesValidation = True
        Me.CmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdDelete.TabStop = True
        Me.CmdDelete.Name = "CmdDelete"
        '
        'CmdAdd
        '
        Me.CmdAdd.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CmdAdd.Text = "Add"
        Me.CmdAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdAdd.Size = New System.Drawing.Size(73, 25)
        Me.CmdAdd.Location = New System.Drawing.Point(256, 168)
        Me.CmdAdd.TabIndex = 1
        Me.CmdAdd.CausesValidation = True
        Me.CmdAdd.Enabled = True
        Me.CmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CmdAdd.TabStop = True
        Me.CmdAdd.Name = "CmdAdd"
        '
        'chkStatus
        '
        Me.chkStatus.Text = "Enabled"
        Me.chkStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStatus.Size = New System.Drawing.Size(121, 17)
        Me.chkStatus.Location = New System.Drawing.Point(8, 48)
        Me.chkStatus.TabIndex = 0
        Me.chkStatus.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkStatus.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.chkStatus.CausesValidation = True
        Me.chkStatus.Enabled = True
        Me.chkStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStatus.Appearance = System.Windows.Forms.Appearance.Normal
        Me.chkStatus.TabStop = True
        Me.chkStatus.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.chkStatus.Visible = True
        Me.chkStatus.Name = "chkStatus"
        '
        'Label1
        '
        Me.Label1.Text = "To add or edit the list of attachment filename mask patterns, please enter the de" & _
            "tails (comma delimited) in the textbox below:"
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Size = New System.Drawing.Size(321, 33)
        Me.Label1.Location = New System.Drawing.Point(8, 136)
        Me.Label1.TabIndex = 10
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.Enabled = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.UseMnemonic = True
        Me.Label1.Visible = True
        Me.Label1.AutoSize = False
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Name = "Label1"
        '
        'lblH1
        '
        Me.lblH1.Text = "Criteria:"
        Me.lblH1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblH1.Size = New System.Drawing.Size(49, 17)
        Me.lblH1.Location = New System.Drawing.Point(8, 8)
        Me.lblH1.TabIndex = 9
        Me.lblH1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblH1.Enabled = True
        Me.lblH1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblH1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblH1.UseMnemonic = True
        Me.lblH1.Visible = True
        Me.lblH1.AutoSize = False
        Me.lblH1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblH1.Name = "lblH1"
        '
        'lblDescription
        '
        Me.lblDescription.Text = "Description goes here"
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Size = New System.Drawing.Size(273, 33)
        Me.lblDescription.Location = New System.Drawing.Point(56, 8)
        Me.lblDescription.TabIndex = 8
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblDescription.Enabled = True
        Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescription.UseMnemonic = True
        Me.lblDescription.Visible = True
        Me.lblDescription.AutoSize = False
        Me.lblDescription.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblDescription.Name = "lblDescription"
        '
        'frmCriteriaAttachment
        '
        Me.Controls.Add(lstWords)
        Me.Controls.Add(txtWords)
        Me.Controls.Add(CmdEdit)
        Me.Controls.Add(cmdCancel)
        Me.Controls.Add(cmdOK)
        Me.Controls.Add(CmdDelete)
        Me.Controls.Add(CmdAdd)
        Me.Controls.Add(chkStatus)
        Me.Controls.Add(Label1)
        Me.Controls.Add(lblH1)
        Me.Controls.Add(lblDescription)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
