<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgBayesian

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents txtDictionaryPath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDictionaryPath As System.Windows.Forms.Label
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkProcessHTML As System.Windows.Forms.CheckBox
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents _optCalculationMethod_1 As System.Windows.Forms.RadioButton
    Friend WithEvents _optCalculationMethod_0 As System.Windows.Forms.RadioButton
    Friend WithEvents _optCalculationMethod_2 As System.Windows.Forms.RadioButton
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.cmdSelect = New System.Windows.Forms.Button
        Me.txtDictionaryPath = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblDictionaryPath = New System.Windows.Forms.Label
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.chkProcessHTML = New System.Windows.Forms.CheckBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me._optCalculationMethod_1 = New System.Windows.Forms.RadioButton
        Me._optCalculationMethod_0 = New System.Windows.Forms.RadioButton
        Me._optCalculationMethod_2 = New System.Windows.Forms.RadioButton
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me.cmdSelect)
        Me.Frame3.Controls.Add(Me.txtDictionaryPath)
        Me.Frame3.Controls.Add(Me.Label1)
        Me.Frame3.Controls.Add(Me.lblDictionaryPath)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.Location = New System.Drawing.Point(8, 16)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(329, 97)
        Me.Frame3.TabIndex = 8
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Dictionary"
        '
        'cmdSelect
        '
        Me.cmdSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelect.Location = New System.Drawing.Point(232, 56)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelect.Size = New System.Drawing.Size(81, 20)
        Me.cmdSelect.TabIndex = 1
        Me.cmdSelect.Text = "Select..."
        '
        'txtDictionaryPath
        '
        Me.txtDictionaryPath.AcceptsReturn = True
        Me.txtDictionaryPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDictionaryPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDictionaryPath.Location = New System.Drawing.Point(64, 56)
        Me.txtDictionaryPath.MaxLength = 0
        Me.txtDictionaryPath.Name = "txtDictionaryPath"
        Me.txtDictionaryPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDictionaryPath.Size = New System.Drawing.Size(157, 20)
        Me.txtDictionaryPath.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(305, 33)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "The dictionary is the file you have created by training the Bayesian filter with g" & _
            "ood and spam emails."
        '
        'lblDictionaryPath
        '
        Me.lblDictionaryPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDictionaryPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDictionaryPath.Location = New System.Drawing.Point(8, 56)
        Me.lblDictionaryPath.Name = "lblDictionaryPath"
        Me.lblDictionaryPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDictionaryPath.Size = New System.Drawing.Size(60, 19)
        Me.lblDictionaryPath.TabIndex = 9
        Me.lblDictionaryPath.Text = "Dictionary:"
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.chkProcessHTML)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 120)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(329, 57)
        Me.Frame2.TabIndex = 7
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Options"
        '
        'chkProcessHTML
        '
        Me.chkProcessHTML.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkProcessHTML.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkProcessHTML.Location = New System.Drawing.Point(16, 24)
        Me.chkProcessHTML.Name = "chkProcessHTML"
        Me.chkProcessHTML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkProcessHTML.Size = New System.Drawing.Size(208, 17)
        Me.chkProcessHTML.TabIndex = 2
        Me.chkProcessHTML.Text = "Process HTML content in messages"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me._optCalculationMethod_1)
        Me.Frame1.Controls.Add(Me._optCalculationMethod_0)
        Me.Frame1.Controls.Add(Me._optCalculationMethod_2)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 184)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(329, 121)
        Me.Frame1.TabIndex = 6
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Spam Calculation Method"
        '
        '_optCalculationMethod_1
        '
        Me._optCalculationMethod_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optCalculationMethod_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optCalculationMethod_1.Location = New System.Drawing.Point(16, 80)
        Me._optCalculationMethod_1.Name = "_optCalculationMethod_1"
        Me._optCalculationMethod_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optCalculationMethod_1.Size = New System.Drawing.Size(305, 30)
        Me._optCalculationMethod_1.TabIndex = 5
        Me._optCalculationMethod_1.TabStop = True
        Me._optCalculationMethod_1.Text = "Measure tokens within the highest and lowest percentiles (small dictionary)"
        '
        '_optCalculationMethod_0
        '
        Me._optCalculationMethod_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optCalculationMethod_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optCalculationMethod_0.Location = New System.Drawing.Point(16, 56)
        Me._optCalculationMethod_0.Name = "_optCalculationMethod_0"
        Me._optCalculationMethod_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optCalculationMethod_0.Size = New System.Drawing.Size(304, 20)
        Me._optCalculationMethod_0.TabIndex = 4
        Me._optCalculationMethod_0.TabStop = True
        Me._optCalculationMethod_0.Text = "Measure all tokens in message (requires large dictionary)"
        '
        '_optCalculationMethod_2
        '
        Me._optCalculationMethod_2.Checked = True
        Me._optCalculationMethod_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optCalculationMethod_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optCalculationMethod_2.Location = New System.Drawing.Point(16, 27)
        Me._optCalculationMethod_2.Name = "_optCalculationMethod_2"
        Me._optCalculationMethod_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optCalculationMethod_2.Size = New System.Drawing.Size(311, 30)
        Me._optCalculationMethod_2.TabIndex = 3
        Me._optCalculationMethod_2.TabStop = True
        Me._optCalculationMethod_2.Text = "Measure highest and lowest percentiles of the most frequent tokens (recommended)"
        '
        'ppgBayesian
        '
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgBayesian"
        Me.Size = New System.Drawing.Size(347, 321)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
