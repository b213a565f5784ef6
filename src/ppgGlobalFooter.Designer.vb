<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgGlobalFooter
    Inherits GenericPropertyPageControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Control Designer
    ' It can be modified using the Control Designer.
    ' Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents fmScope As System.Windows.Forms.GroupBox
    Friend WithEvents chkFooter As System.Windows.Forms.CheckBox
    Friend WithEvents txtHTML As System.Windows.Forms.TextBox
    Friend WithEvents cmdHTML As System.Windows.Forms.Button
    Friend WithEvents cmdText As System.Windows.Forms.Button
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents lblAnnotations As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents fmFooter As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fmScope = New System.Windows.Forms.GroupBox
        Me.optPostofficeFooterThenGlobalFooter = New System.Windows.Forms.RadioButton
        Me.optPostofficeFooterOnly = New System.Windows.Forms.RadioButton
        Me.optGlobalFooterOnly = New System.Windows.Forms.RadioButton
        Me.optGlobalAndPostofficeFootersDisabled = New System.Windows.Forms.RadioButton
        Me.fmFooter = New System.Windows.Forms.GroupBox
        Me.chkFooter = New System.Windows.Forms.CheckBox
        Me.txtHTML = New System.Windows.Forms.TextBox
        Me.cmdHTML = New System.Windows.Forms.Button
        Me.cmdText = New System.Windows.Forms.Button
        Me.txtText = New System.Windows.Forms.TextBox
        Me.lblAnnotations = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmScope.SuspendLayout()
        Me.fmFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'fmScope
        '
        Me.fmScope.BackColor = System.Drawing.SystemColors.Control
        Me.fmScope.Controls.Add(Me.optPostofficeFooterThenGlobalFooter)
        Me.fmScope.Controls.Add(Me.optPostofficeFooterOnly)
        Me.fmScope.Controls.Add(Me.optGlobalFooterOnly)
        Me.fmScope.Controls.Add(Me.optGlobalAndPostofficeFootersDisabled)
        Me.fmScope.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmScope.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmScope.Location = New System.Drawing.Point(7, 292)
        Me.fmScope.Name = "fmScope"
        Me.fmScope.Padding = New System.Windows.Forms.Padding(0)
        Me.fmScope.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmScope.Size = New System.Drawing.Size(286, 114)
        Me.fmScope.TabIndex = 12
        Me.fmScope.TabStop = False
        Me.fmScope.Text = "Scope"
        '
        'optPostofficeFooterThenGlobalFooter
        '
        Me.optPostofficeFooterThenGlobalFooter.AutoSize = True
        Me.optPostofficeFooterThenGlobalFooter.Location = New System.Drawing.Point(13, 88)
        Me.optPostofficeFooterThenGlobalFooter.Name = "optPostofficeFooterThenGlobalFooter"
        Me.optPostofficeFooterThenGlobalFooter.Size = New System.Drawing.Size(238, 17)
        Me.optPostofficeFooterThenGlobalFooter.TabIndex = 3
        Me.optPostofficeFooterThenGlobalFooter.TabStop = True
        Me.optPostofficeFooterThenGlobalFooter.Text = "Use Postoffice Footer and then Global Footer"
        Me.optPostofficeFooterThenGlobalFooter.UseVisualStyleBackColor = True
        '
        'optPostofficeFooterOnly
        '
        Me.optPostofficeFooterOnly.AutoSize = True
        Me.optPostofficeFooterOnly.Location = New System.Drawing.Point(13, 65)
        Me.optPostofficeFooterOnly.Name = "optPostofficeFooterOnly"
        Me.optPostofficeFooterOnly.Size = New System.Drawing.Size(149, 17)
        Me.optPostofficeFooterOnly.TabIndex = 2
        Me.optPostofficeFooterOnly.TabStop = True
        Me.optPostofficeFooterOnly.Text = "Use Postoffice Footer only"
        Me.optPostofficeFooterOnly.UseVisualStyleBackColor = True
        '
        'optGlobalFooterOnly
        '
        Me.optGlobalFooterOnly.AutoSize = True
        Me.optGlobalFooterOnly.Location = New System.Drawing.Point(13, 41)
        Me.optGlobalFooterOnly.Name = "optGlobalFooterOnly"
        Me.optGlobalFooterOnly.Size = New System.Drawing.Size(132, 17)
        Me.optGlobalFooterOnly.TabIndex = 1
        Me.optGlobalFooterOnly.TabStop = True
        Me.optGlobalFooterOnly.Text = "Use Global Footer only"
        Me.optGlobalFooterOnly.UseVisualStyleBackColor = True
        '
        'optGlobalAndPostofficeFootersDisabled
        '
        Me.optGlobalAndPostofficeFootersDisabled.AutoSize = True
        Me.optGlobalAndPostofficeFootersDisabled.Location = New System.Drawing.Point(13, 17)
        Me.optGlobalAndPostofficeFootersDisabled.Name = "optGlobalAndPostofficeFootersDisabled"
        Me.optGlobalAndPostofficeFootersDisabled.Size = New System.Drawing.Size(221, 17)
        Me.optGlobalAndPostofficeFootersDisabled.TabIndex = 0
        Me.optGlobalAndPostofficeFootersDisabled.TabStop = True
        Me.optGlobalAndPostofficeFootersDisabled.Text = "Global and Postoffice footers are disabled"
        Me.optGlobalAndPostofficeFootersDisabled.UseVisualStyleBackColor = True
        '
        'fmFooter
        '
        Me.fmFooter.BackColor = System.Drawing.SystemColors.Control
        Me.fmFooter.Controls.Add(Me.chkFooter)
        Me.fmFooter.Controls.Add(Me.txtHTML)
        Me.fmFooter.Controls.Add(Me.cmdHTML)
        Me.fmFooter.Controls.Add(Me.cmdText)
        Me.fmFooter.Controls.Add(Me.txtText)
        Me.fmFooter.Controls.Add(Me.lblAnnotations)
        Me.fmFooter.Controls.Add(Me.Label4)
        Me.fmFooter.Controls.Add(Me.Label3)
        Me.fmFooter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fmFooter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fmFooter.Location = New System.Drawing.Point(8, 43)
        Me.fmFooter.Name = "fmFooter"
        Me.fmFooter.Padding = New System.Windows.Forms.Padding(0)
        Me.fmFooter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fmFooter.Size = New System.Drawing.Size(287, 243)
        Me.fmFooter.TabIndex = 0
        Me.fmFooter.TabStop = False
        '
        'chkFooter
        '
        Me.chkFooter.BackColor = System.Drawing.SystemColors.Control
        Me.chkFooter.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFooter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFooter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFooter.Location = New System.Drawing.Point(8, 0)
        Me.chkFooter.Name = "chkFooter"
        Me.chkFooter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFooter.Size = New System.Drawing.Size(162, 16)
        Me.chkFooter.TabIndex = 1
        Me.chkFooter.Text = "Use Footer for this Postoffice"
        Me.chkFooter.UseVisualStyleBackColor = False
        '
        'txtHTML
        '
        Me.txtHTML.AcceptsReturn = True
        Me.txtHTML.BackColor = System.Drawing.SystemColors.Control
        Me.txtHTML.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHTML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHTML.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHTML.Location = New System.Drawing.Point(9, 147)
        Me.txtHTML.MaxLength = 0
        Me.txtHTML.Multiline = True
        Me.txtHTML.Name = "txtHTML"
        Me.txtHTML.ReadOnly = True
        Me.txtHTML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHTML.Size = New System.Drawing.Size(185, 89)
        Me.txtHTML.TabIndex = 4
        Me.txtHTML.TabStop = False
        '
        'cmdHTML
        '
        Me.cmdHTML.BackColor = System.Drawing.SystemColors.Control
        Me.cmdHTML.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHTML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHTML.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHTML.Location = New System.Drawing.Point(201, 147)
        Me.cmdHTML.Name = "cmdHTML"
        Me.cmdHTML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHTML.Size = New System.Drawing.Size(73, 25)
        Me.cmdHTML.TabIndex = 5
        Me.cmdHTML.Text = "Edit..."
        Me.cmdHTML.UseVisualStyleBackColor = False
        '
        'cmdText
        '
        Me.cmdText.BackColor = System.Drawing.SystemColors.Control
        Me.cmdText.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdText.Location = New System.Drawing.Point(201, 43)
        Me.cmdText.Name = "cmdText"
        Me.cmdText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdText.Size = New System.Drawing.Size(73, 25)
        Me.cmdText.TabIndex = 3
        Me.cmdText.Text = "Edit..."
        Me.cmdText.UseVisualStyleBackColor = False
        '
        'txtText
        '
        Me.txtText.AcceptsReturn = True
        Me.txtText.BackColor = System.Drawing.SystemColors.Control
        Me.txtText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtText.Location = New System.Drawing.Point(9, 43)
        Me.txtText.MaxLength = 0
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.ReadOnly = True
        Me.txtText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtText.Size = New System.Drawing.Size(185, 81)
        Me.txtText.TabIndex = 2
        Me.txtText.TabStop = False
        '
        'lblAnnotations
        '
        Me.lblAnnotations.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnnotations.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnnotations.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnnotations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnnotations.Location = New System.Drawing.Point(8, 0)
        Me.lblAnnotations.Name = "lblAnnotations"
        Me.lblAnnotations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnnotations.Size = New System.Drawing.Size(110, 16)
        Me.lblAnnotations.TabIndex = 13
        Me.lblAnnotations.Text = "Global / System Footer"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(9, 131)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(161, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Preview for HTML messages:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(9, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(161, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Preview for plain text messages:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(287, 34)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "A footer (such as a legal disclaimer) can be attached to all messages addressed t" & _
            "o external addresses. "
        '
        'ppgGlobalFooter
        '
        Me.Controls.Add(Me.fmScope)
        Me.Controls.Add(Me.fmFooter)
        Me.Controls.Add(Me.Label6)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgGlobalFooter"
        Me.Size = New System.Drawing.Size(301, 409)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fmScope.ResumeLayout(False)
        Me.fmScope.PerformLayout()
        Me.fmFooter.ResumeLayout(False)
        Me.fmFooter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents optPostofficeFooterThenGlobalFooter As System.Windows.Forms.RadioButton
    Friend WithEvents optPostofficeFooterOnly As System.Windows.Forms.RadioButton
    Friend WithEvents optGlobalFooterOnly As System.Windows.Forms.RadioButton
    Friend WithEvents optGlobalAndPostofficeFootersDisabled As System.Windows.Forms.RadioButton
End Class
