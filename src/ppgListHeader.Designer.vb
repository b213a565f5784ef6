<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgListHeader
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents cmdText As System.Windows.Forms.Button
    Friend WithEvents cmdHTML As System.Windows.Forms.Button
    Friend WithEvents txtHTML As System.Windows.Forms.TextBox
    Friend WithEvents chkHeader As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ppgListHeader))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.txtText = New System.Windows.Forms.TextBox
        Me.cmdText = New System.Windows.Forms.Button
        Me.cmdHTML = New System.Windows.Forms.Button
        Me.txtHTML = New System.Windows.Forms.TextBox
        Me.chkHeader = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'ppgListHeader
        '
        Me.ClientSize = New System.Drawing.Size(309, 399)
        Me.Name = "ppgListHeader"
        '
        'txtText
        '
        Me.txtText.AutoSize = False
        Me.txtText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtText.Size = New System.Drawing.Size(185, 81)
        Me.txtText.Location = New System.Drawing.Point(32, 48)
        Me.txtText.ReadOnly = True
        Me.txtText.Multiline = True
        Me.txtText.TabIndex = 4
        Me.txtText.TabStop = False
        Me.txtText.AcceptsReturn = True
        Me.txtText.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtText.CausesValidation = True
        Me.txtText.Enabled = True
        Me.txtText.HideSelection = True
        Me.txtText.MaxLength = 0
        Me.txtText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtText.Visible = True
        Me.txtText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtText.Name = "txtText"
        '
        'cmdText
        '
        Me.cmdText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdText.Text = "Edit..."
        Me.cmdText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdText.Size = New System.Drawing.Size(73, 25)
        Me.cmdText.Location = New System.Drawing.Point(224, 48)
        Me.cmdText.TabIndex = 1
        Me.cmdText.CausesValidation = True
        Me.cmdText.Enabled = True
        Me.cmdText.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdText.TabStop = True
        Me.cmdText.Name = "cmdText"
        '
        'cmdHTML
        '
        Me.cmdHTML.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdHTML.Text = "Edit..."
        Me.cmdHTML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHTML.Size = New System.Drawing.Size(73, 25)
        Me.cmdHTML.Location = New System.Drawing.Point(224, 152)
        Me.cmdHTML.TabIndex = 2
        Me.cmdHTML.CausesValidation = True
        Me.cmdHTML.Enabled = True
        Me.cmdHTML.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHTML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHTML.TabStop = True
        Me.cmdHTML.Name = "cmdHTML"
        '
        'txtHTML
        '
        Me.txtHTML.AutoSize = False
        Me.txtHTML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHTML.Size = New System.Drawing.Size(185, 89)
        Me.txtHTML.Location = New System.Drawing.Point(32, 152)
        Me.txtHTML.ReadOnly = True
        Me.txtHTML.Multiline = True
        Me.txtHTML.TabIndex = 3
        Me.txtHTML.TabStop = False
        Me.txtHTML.AcceptsReturn = True
        Me.txtHTML.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtHTML.CausesValidation = True
        Me.txtHTML.Enabled = True
        Me.txtHTML.HideSelection = True
        Me.txtHTML.MaxLength = 0
        Me.txtHTML.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHTML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHTML.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtHTML.Visible = True
        Me.txtHTML.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtHTML.Name = "txtHTML"
        '
        'chkHeader
        '
        Me.chkHeader.Text = "Attach header"
        Me.chkHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHeader.Size = New System.Drawing.Size(105, 16)
        Me.chkHeader.Location = New System.Drawing.Point(8, 8)
        Me.chkHeader.TabIndex = 0
        Me.chkHeader.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkHeader.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.chkHeader.CausesValidation = True
        Me.chkHeader.Enabled = True
        Me.chkHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHeader.Appearance = System.Windows.Forms.Appearance.Normal
        Me.chkHeader.TabStop = True
        Me.chkHeader.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.chkHeader.Visible = True
        Me.chkHeader.Name = "chkHeader"
        '
        'Label9
        '
        Me.Label9.Text = "Preview for plain text messages:"
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Size = New System.Drawing.Size(161, 17)
        Me.Label9.Location = New System.Drawing.Point(32, 32)
        Me.Label9.TabIndex = 11
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label9.Enabled = True
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.UseMnemonic = True
        Me.Label9.Visible = True
        Me.Label9.AutoSize = False
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        Me.Label8.Text = "Preview for HTML messages:"
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Size = New System.Drawing.Size(185, 17)
        Me.Label8.Location = New System.Drawing.Point(32, 136)
        Me.Label8.TabIndex = 10
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label8.Enabled = True
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.UseMnemonic = True
        Me.Label8.Visible = True
        Me.Label8.AutoSize = False
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label8.Name = "Label8"
        '
        'Label1
        '
        Me.Label1.Text = "[ME_MEMBER_EMAIL] - The email address of the member"
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Size = New System.Drawing.Size(281, 17)
        Me.Label1.Location = New System.Drawing.Point(16, 368)
        Me.Label1.TabIndex = 9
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
        'Label2
        '
        Me.Label2.Text = "[ME_POSTOFFICE] - The postoffice name"
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Size = New System.Drawing.Size(281, 17)
        Me.Label2.Location = New System.Drawing.Point(16, 296)
        Me.Label2.TabIndex = 8
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label2.Enabled = True
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.UseMnemonic = True
        Me.Label2.Visible = True
        Me.Label2.AutoSize = False
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Name = "Label2"
        '
        'Label5
        '
        Me.Label5.Text = "[ME_LIST] - The list name"
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Size = New System.Drawing.Size(281, 17)
        Me.Label5.Location = New System.Drawing.Point(16, 320)
        Me.Label5.TabIndex = 7
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label5.Enabled = True
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.UseMnemonic = True
        Me.Label5.Visible = True
        Me.Label5.AutoSize = False
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        Me.Label6.Text = "[ME_LISTADDRESS] - The email address of the list"
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Size = New System.Drawing.Size(281, 17)
        Me.Label6.Location = New System.Drawing.Point(16, 344)
        Me.Label6.TabIndex = 6
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label6.Enabled = True
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.UseMnemonic = True
        Me.Label6.Visible = True
        Me.Label6.AutoSize = False
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label6.Name = "Label6"
        '
        'Label7
        '
        Me.Label7.Text = "The following substitutions are available for the footer. Entering these strings " & _
            "into the footer will cause them to be replaced with the appropriate string."
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Size = New System.Drawing.Size(289, 41)
        Me.Label7.Location = New System.Drawing.Point(8, 248)
        Me.Label7.TabIndex = 5
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label7.Enabled = True
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.UseMnemonic = True
        Me.Label7.Visible = True
        Me.Label7.AutoSize = False
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label7.Name = "Label7"
        '
        'ppgListHeader
        '
        Me.Controls.Add(txtText)
        Me.Controls.Add(cmdText)
        Me.Controls.Add(cmdHTML)
        Me.Controls.Add(txtHTML)
        Me.Controls.Add(chkHeader)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Label7)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
