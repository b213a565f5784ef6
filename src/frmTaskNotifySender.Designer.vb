<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaskNotifySender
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
    Public WithEvents optUseDefault As System.Windows.Forms.RadioButton
    Public WithEvents optUseTemplate As System.Windows.Forms.RadioButton
    Public WithEvents cmdEdit As System.Windows.Forms.Button
    Public WithEvents cboTemplate As System.Windows.Forms.ComboBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents txtData As System.Windows.Forms.TextBox
    Public WithEvents chkStatus As System.Windows.Forms.CheckBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblH1 As System.Windows.Forms.Label
    Public WithEvents lblDescription As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.optUseDefault = New System.Windows.Forms.RadioButton
        Me.optUseTemplate = New System.Windows.Forms.RadioButton
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cboTemplate = New System.Windows.Forms.ComboBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtData = New System.Windows.Forms.TextBox
        Me.chkStatus = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblH1 = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'optUseDefault
        '
        Me.optUseDefault.Checked = True
        Me.optUseDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.optUseDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optUseDefault.Location = New System.Drawing.Point(16, 80)
        Me.optUseDefault.Name = "optUseDefault"
        Me.optUseDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optUseDefault.Size = New System.Drawing.Size(225, 17)
        Me.optUseDefault.TabIndex = 9
        Me.optUseDefault.TabStop = True
        Me.optUseDefault.Text = "Use default notification message"
        '
        'optUseTemplate
        '
        Me.optUseTemplate.Cursor = System.Windows.Forms.Cursors.Default
        Me.optUseTemplate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optUseTemplate.Location = New System.Drawing.Point(16, 176)
        Me.optUseTemplate.Name = "optUseTemplate"
        Me.optUseTemplate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optUseTemplate.Size = New System.Drawing.Size(177, 17)
        Me.optUseTemplate.TabIndex = 8
        Me.optUseTemplate.TabStop = True
        Me.optUseTemplate.Text = "Use template for notification"
        '
        'cmdEdit
        '
        Me.cmdEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEdit.Location = New System.Drawing.Point(296, 208)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEdit.Size = New System.Drawing.Size(73, 25)
        Me.cmdEdit.TabIndex = 7
        Me.cmdEdit.Text = "Edit..."
        '
        'cboTemplate
        '
        Me.cboTemplate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTemplate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTemplate.Location = New System.Drawing.Point(136, 208)
        Me.cboTemplate.Name = "cboTemplate"
        Me.cboTemplate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTemplate.Size = New System.Drawing.Size(153, 21)
        Me.cboTemplate.TabIndex = 6
        '
        'cmdCancel
        '
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(288, 248)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(200, 248)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        '
        'txtData
        '
        Me.txtData.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtData.Location = New System.Drawing.Point(48, 104)
        Me.txtData.MaxLength = 1024
        Me.txtData.Multiline = True
        Me.txtData.Name = "txtData"
        Me.txtData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtData.Size = New System.Drawing.Size(297, 57)
        Me.txtData.TabIndex = 3
        '
        'chkStatus
        '
        Me.chkStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkStatus.Location = New System.Drawing.Point(8, 48)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkStatus.Size = New System.Drawing.Size(121, 17)
        Me.chkStatus.TabIndex = 0
        Me.chkStatus.Text = "Enabled"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(48, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(89, 17)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Select template:"
        '
        'lblH1
        '
        Me.lblH1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblH1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblH1.Location = New System.Drawing.Point(8, 8)
        Me.lblH1.Name = "lblH1"
        Me.lblH1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblH1.Size = New System.Drawing.Size(49, 17)
        Me.lblH1.TabIndex = 2
        Me.lblH1.Text = "Action:"
        '
        'lblDescription
        '
        Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(56, 8)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescription.Size = New System.Drawing.Size(273, 33)
        Me.lblDescription.TabIndex = 1
        Me.lblDescription.Text = "This action sends a notification message to the sender, with the reason for the n" & _
            "otification being the text below."
        '
        'frmTaskNotifySender
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(377, 281)
        Me.Controls.Add(Me.optUseDefault)
        Me.Controls.Add(Me.optUseTemplate)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cboTemplate)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.chkStatus)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblH1)
        Me.Controls.Add(Me.lblDescription)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTaskNotifySender"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Action - Notify Sender"
        Me.ResumeLayout(False)

    End Sub
End Class
