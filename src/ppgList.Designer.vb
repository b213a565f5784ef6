<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgList
    Inherits GenericPropertyPageControl

#Region "Windows Form Designer generated code "
    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkTracking As System.Windows.Forms.CheckBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents cboFromAddress As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents picPanel As System.Windows.Forms.Panel
    Friend WithEvents txtModerator As RestrictedInputTextBox
    Friend WithEvents chkListHelp As System.Windows.Forms.CheckBox
    Friend WithEvents cboDomain As System.Windows.Forms.ComboBox
    Friend WithEvents chkDisabled As System.Windows.Forms.CheckBox
    Friend WithEvents txtName As RestrictedInputTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.chkTracking = New System.Windows.Forms.CheckBox
        Me.picPanel = New System.Windows.Forms.Panel
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.cboType = New System.Windows.Forms.ComboBox
        Me.cboFromAddress = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtModerator = New RestrictedInputTextBox
        Me.chkListHelp = New System.Windows.Forms.CheckBox
        Me.cboDomain = New System.Windows.Forms.ComboBox
        Me.chkDisabled = New System.Windows.Forms.CheckBox
        Me.txtName = New RestrictedInputTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkTracking
        '
        Me.chkTracking.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTracking.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTracking.Location = New System.Drawing.Point(8, 176)
        Me.chkTracking.Name = "chkTracking"
        Me.chkTracking.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTracking.Size = New System.Drawing.Size(257, 17)
        Me.chkTracking.TabIndex = 5
        Me.chkTracking.Text = "Track send results for this list"
        '
        'picPanel
        '
        Me.picPanel.Controls.Add(Me.txtDescription)
        Me.picPanel.Controls.Add(Me.cboType)
        Me.picPanel.Controls.Add(Me.cboFromAddress)
        Me.picPanel.Controls.Add(Me.Label2)
        Me.picPanel.Controls.Add(Me.Label4)
        Me.picPanel.Controls.Add(Me.txtAddress)
        Me.picPanel.Controls.Add(Me.Label5)
        Me.picPanel.Controls.Add(Me.Label6)
        Me.picPanel.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPanel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picPanel.Location = New System.Drawing.Point(8, 204)
        Me.picPanel.Name = "picPanel"
        Me.picPanel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPanel.Size = New System.Drawing.Size(299, 229)
        Me.picPanel.TabIndex = 13
        Me.picPanel.TabStop = True
        '
        'txtDescription
        '
        Me.txtDescription.AcceptsReturn = True
        Me.txtDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescription.Location = New System.Drawing.Point(0, 67)
        Me.txtDescription.MaxLength = 256
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescription.Size = New System.Drawing.Size(296, 61)
        Me.txtDescription.TabIndex = 8
        '
        'cboType
        '
        Me.cboType.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboType.Location = New System.Drawing.Point(62, 27)
        Me.cboType.Name = "cboType"
        Me.cboType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboType.Size = New System.Drawing.Size(234, 21)
        Me.cboType.TabIndex = 7
        '
        'cboFromAddress
        '
        Me.cboFromAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFromAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFromAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFromAddress.Location = New System.Drawing.Point(62, 0)
        Me.cboFromAddress.Name = "cboFromAddress"
        Me.cboFromAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFromAddress.Size = New System.Drawing.Size(234, 21)
        Me.cboFromAddress.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(257, 17)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Description:"
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(57, 17)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "List Type:"
        '
        'txtAddress
        '
        Me.txtAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.txtAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress.Location = New System.Drawing.Point(0, 163)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddress.Size = New System.Drawing.Size(296, 19)
        Me.txtAddress.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(0, 131)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(296, 31)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "When people wish to send a mail to this list they use the following address:"
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(81, 17)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Send from:"
        '
        'txtModerator
        '
        Me.txtModerator.AcceptsReturn = True
        Me.txtModerator.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtModerator.ErrorProvider = Nothing
        Me.txtModerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtModerator.Location = New System.Drawing.Point(8, 120)
        Me.txtModerator.MaximumValue = Nothing
        Me.txtModerator.MaxLength = 0
        Me.txtModerator.MinimumValue = Nothing
        Me.txtModerator.Name = "txtModerator"
        Me.txtModerator.RestrictionFunction = Nothing
        Me.txtModerator.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtModerator.Size = New System.Drawing.Size(296, 20)
        Me.txtModerator.TabIndex = 2
        '
        'chkListHelp
        '
        Me.chkListHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkListHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkListHelp.Location = New System.Drawing.Point(152, 152)
        Me.chkListHelp.Name = "chkListHelp"
        Me.chkListHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkListHelp.Size = New System.Drawing.Size(113, 17)
        Me.chkListHelp.TabIndex = 4
        Me.chkListHelp.Text = "Enable list help"
        '
        'cboDomain
        '
        Me.cboDomain.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDomain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDomain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDomain.Location = New System.Drawing.Point(8, 72)
        Me.cboDomain.Name = "cboDomain"
        Me.cboDomain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDomain.Size = New System.Drawing.Size(296, 21)
        Me.cboDomain.Sorted = True
        Me.cboDomain.TabIndex = 1
        '
        'chkDisabled
        '
        Me.chkDisabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDisabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDisabled.Location = New System.Drawing.Point(8, 152)
        Me.chkDisabled.Name = "chkDisabled"
        Me.chkDisabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDisabled.Size = New System.Drawing.Size(121, 17)
        Me.chkDisabled.TabIndex = 3
        Me.chkDisabled.Text = "List is disabled"
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = True
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName.ErrorProvider = Nothing
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(8, 24)
        Me.txtName.MaximumValue = Nothing
        Me.txtName.MaxLength = 0
        Me.txtName.MinimumValue = Nothing
        Me.txtName.Name = "txtName"
        Me.txtName.RestrictionFunction = Nothing
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(296, 20)
        Me.txtName.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(145, 17)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Select domain for this list:"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(249, 17)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "List owner email (also moderator):"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(89, 17)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "List name:"
        '
        'ppgList
        '
        Me.Controls.Add(Me.chkTracking)
        Me.Controls.Add(Me.picPanel)
        Me.Controls.Add(Me.txtModerator)
        Me.Controls.Add(Me.chkListHelp)
        Me.Controls.Add(Me.cboDomain)
        Me.Controls.Add(Me.chkDisabled)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgList"
        Me.Size = New System.Drawing.Size(321, 460)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picPanel.ResumeLayout(False)
        Me.picPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
