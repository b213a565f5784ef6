<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgFaceBook
    Inherits Console.GenericPropertyPageControl

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgFaceBook))
        Me.cboMethod = New System.Windows.Forms.ComboBox()
        Me.chkEnabled = New System.Windows.Forms.CheckBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.txtApplicationId = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtApplicationSecret = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lstBindings = New System.Windows.Forms.ListBox()
        Me.lblBindingLabel = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboMethod
        '
        Me.cboMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMethod.FormattingEnabled = True
        Me.cboMethod.Location = New System.Drawing.Point(9, 117)
        Me.cboMethod.Name = "cboMethod"
        Me.cboMethod.Size = New System.Drawing.Size(278, 21)
        Me.cboMethod.TabIndex = 1
        '
        'chkEnabled
        '
        Me.chkEnabled.AutoSize = True
        Me.chkEnabled.Location = New System.Drawing.Point(12, 36)
        Me.chkEnabled.Name = "chkEnabled"
        Me.chkEnabled.Size = New System.Drawing.Size(220, 17)
        Me.chkEnabled.TabIndex = 2
        Me.chkEnabled.Text = "Enable country authentication restrictions"
        Me.chkEnabled.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(9, 13)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(301, 84)
        Me.lblInfo.TabIndex = 3
        Me.lblInfo.Text = resources.GetString("lblInfo.Text")
        '
        'txtApplicationId
        '
        Me.txtApplicationId.AcceptsReturn = True
        Me.txtApplicationId.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtApplicationId.ErrorProvider = Nothing
        Me.txtApplicationId.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApplicationId.Location = New System.Drawing.Point(9, 167)
        Me.txtApplicationId.MaximumValue = Nothing
        Me.txtApplicationId.MaxLength = 0
        Me.txtApplicationId.MinimumValue = Nothing
        Me.txtApplicationId.Name = "txtApplicationId"
        Me.txtApplicationId.RestrictionFunction = Nothing
        Me.txtApplicationId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtApplicationId.Size = New System.Drawing.Size(278, 20)
        Me.txtApplicationId.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 151)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(129, 17)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Facebook Application Id:"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 97)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(108, 17)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Facebook Status:"
        '
        'txtApplicationSecret
        '
        Me.txtApplicationSecret.AcceptsReturn = True
        Me.txtApplicationSecret.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtApplicationSecret.ErrorProvider = Nothing
        Me.txtApplicationSecret.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtApplicationSecret.Location = New System.Drawing.Point(9, 221)
        Me.txtApplicationSecret.MaximumValue = Nothing
        Me.txtApplicationSecret.MaxLength = 0
        Me.txtApplicationSecret.MinimumValue = Nothing
        Me.txtApplicationSecret.Name = "txtApplicationSecret"
        Me.txtApplicationSecret.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtApplicationSecret.RestrictionFunction = Nothing
        Me.txtApplicationSecret.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtApplicationSecret.Size = New System.Drawing.Size(278, 20)
        Me.txtApplicationSecret.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 205)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(162, 17)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Facebook Application Secret:"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lstBindings, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblBindingLabel, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(9, 261)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(278, 100)
        Me.TableLayoutPanel1.TabIndex = 18
        '
        'lstBindings
        '
        Me.lstBindings.FormattingEnabled = True
        Me.lstBindings.Location = New System.Drawing.Point(3, 16)
        Me.lstBindings.Name = "lstBindings"
        Me.lstBindings.Size = New System.Drawing.Size(272, 69)
        Me.lstBindings.TabIndex = 0
        '
        'lblBindingLabel
        '
        Me.lblBindingLabel.AutoSize = True
        Me.lblBindingLabel.Location = New System.Drawing.Point(3, 0)
        Me.lblBindingLabel.Name = "lblBindingLabel"
        Me.lblBindingLabel.Size = New System.Drawing.Size(47, 13)
        Me.lblBindingLabel.TabIndex = 1
        Me.lblBindingLabel.Text = "Bindings"
        '
        'ppgFaceBook
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.txtApplicationSecret)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtApplicationId)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.chkEnabled)
        Me.Controls.Add(Me.cboMethod)
        Me.Name = "ppgFaceBook"
        Me.Size = New System.Drawing.Size(333, 385)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboMethod As System.Windows.Forms.ComboBox
    Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents txtApplicationId As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtApplicationSecret As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstBindings As System.Windows.Forms.ListBox
    Friend WithEvents lblBindingLabel As System.Windows.Forms.Label

End Class
