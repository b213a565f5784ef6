<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgLicensing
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
    Friend WithEvents ReportConsumedLicensesButton As System.Windows.Forms.Button
    Friend WithEvents AddLicenseKeyTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ProductList As System.Windows.Forms.ComboBox
    Friend WithEvents AddLicenseKeyButton As System.Windows.Forms.Button
    Friend WithEvents lblDefaultPostofficeAlert As System.Windows.Forms.Label
    Friend WithEvents LicensesUsedLabel As System.Windows.Forms.Label
    Friend WithEvents LicensesUsedValueLabel As System.Windows.Forms.Label
    Friend WithEvents AddLicenseKeyLabel As System.Windows.Forms.Label
    Friend WithEvents LicensesValueLabel As System.Windows.Forms.Label
    Friend WithEvents LicensesLabel As System.Windows.Forms.Label
    Friend WithEvents ProductLabel As System.Windows.Forms.Label
    Friend WithEvents LicensesFrame As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LicensesFrame = New System.Windows.Forms.GroupBox()
        Me.ReportConsumedLicensesButton = New System.Windows.Forms.Button()
        Me.AddLicenseKeyTextBox = New System.Windows.Forms.TextBox()
        Me.ProductList = New System.Windows.Forms.ComboBox()
        Me.AddLicenseKeyButton = New System.Windows.Forms.Button()
        Me.lblDefaultPostofficeAlert = New System.Windows.Forms.Label()
        Me.LicensesUsedLabel = New System.Windows.Forms.Label()
        Me.LicensesUsedValueLabel = New System.Windows.Forms.Label()
        Me.AddLicenseKeyLabel = New System.Windows.Forms.Label()
        Me.LicensesValueLabel = New System.Windows.Forms.Label()
        Me.LicensesLabel = New System.Windows.Forms.Label()
        Me.ProductLabel = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LicensesFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'LicensesFrame
        '
        Me.LicensesFrame.Controls.Add(Me.ReportConsumedLicensesButton)
        Me.LicensesFrame.Controls.Add(Me.AddLicenseKeyTextBox)
        Me.LicensesFrame.Controls.Add(Me.ProductList)
        Me.LicensesFrame.Controls.Add(Me.AddLicenseKeyButton)
        Me.LicensesFrame.Controls.Add(Me.lblDefaultPostofficeAlert)
        Me.LicensesFrame.Controls.Add(Me.LicensesUsedLabel)
        Me.LicensesFrame.Controls.Add(Me.LicensesUsedValueLabel)
        Me.LicensesFrame.Controls.Add(Me.AddLicenseKeyLabel)
        Me.LicensesFrame.Controls.Add(Me.LicensesValueLabel)
        Me.LicensesFrame.Controls.Add(Me.LicensesLabel)
        Me.LicensesFrame.Controls.Add(Me.ProductLabel)
        Me.LicensesFrame.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicensesFrame.Location = New System.Drawing.Point(8, 8)
        Me.LicensesFrame.Name = "LicensesFrame"
        Me.LicensesFrame.Padding = New System.Windows.Forms.Padding(0)
        Me.LicensesFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LicensesFrame.Size = New System.Drawing.Size(305, 279)
        Me.LicensesFrame.TabIndex = 3
        Me.LicensesFrame.TabStop = False
        Me.LicensesFrame.Text = "Licenses"
        '
        'ReportConsumedLicensesButton
        '
        Me.ReportConsumedLicensesButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ReportConsumedLicensesButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportConsumedLicensesButton.Location = New System.Drawing.Point(136, 248)
        Me.ReportConsumedLicensesButton.Name = "ReportConsumedLicensesButton"
        Me.ReportConsumedLicensesButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ReportConsumedLicensesButton.Size = New System.Drawing.Size(153, 25)
        Me.ReportConsumedLicensesButton.TabIndex = 11
        Me.ReportConsumedLicensesButton.Text = "Report Consumed Licenses"
        '
        'AddLicenseKeyTextBox
        '
        Me.AddLicenseKeyTextBox.AcceptsReturn = True
        Me.AddLicenseKeyTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.AddLicenseKeyTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddLicenseKeyTextBox.Location = New System.Drawing.Point(102, 54)
        Me.AddLicenseKeyTextBox.MaxLength = 0
        Me.AddLicenseKeyTextBox.Name = "AddLicenseKeyTextBox"
        Me.AddLicenseKeyTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AddLicenseKeyTextBox.Size = New System.Drawing.Size(145, 19)
        Me.AddLicenseKeyTextBox.TabIndex = 1
        Me.AddLicenseKeyTextBox.Visible = False
        '
        'ProductList
        '
        Me.ProductList.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProductList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProductList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProductList.Location = New System.Drawing.Point(80, 24)
        Me.ProductList.Name = "ProductList"
        Me.ProductList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProductList.Size = New System.Drawing.Size(209, 21)
        Me.ProductList.TabIndex = 0
        '
        'AddLicenseKeyButton
        '
        Me.AddLicenseKeyButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddLicenseKeyButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddLicenseKeyButton.Location = New System.Drawing.Point(254, 53)
        Me.AddLicenseKeyButton.Name = "AddLicenseKeyButton"
        Me.AddLicenseKeyButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AddLicenseKeyButton.Size = New System.Drawing.Size(33, 21)
        Me.AddLicenseKeyButton.TabIndex = 2
        Me.AddLicenseKeyButton.Text = "Add"
        Me.AddLicenseKeyButton.Visible = False
        '
        'lblDefaultPostofficeAlert
        '
        Me.lblDefaultPostofficeAlert.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDefaultPostofficeAlert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefaultPostofficeAlert.Location = New System.Drawing.Point(16, 104)
        Me.lblDefaultPostofficeAlert.Name = "lblDefaultPostofficeAlert"
        Me.lblDefaultPostofficeAlert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDefaultPostofficeAlert.Size = New System.Drawing.Size(273, 105)
        Me.lblDefaultPostofficeAlert.TabIndex = 12
        '
        'LicensesUsedLabel
        '
        Me.LicensesUsedLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LicensesUsedLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicensesUsedLabel.Location = New System.Drawing.Point(161, 80)
        Me.LicensesUsedLabel.Name = "LicensesUsedLabel"
        Me.LicensesUsedLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LicensesUsedLabel.Size = New System.Drawing.Size(86, 17)
        Me.LicensesUsedLabel.TabIndex = 9
        Me.LicensesUsedLabel.Text = "Used Licenses:"
        '
        'LicensesUsedValueLabel
        '
        Me.LicensesUsedValueLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LicensesUsedValueLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicensesUsedValueLabel.Location = New System.Drawing.Point(240, 80)
        Me.LicensesUsedValueLabel.Name = "LicensesUsedValueLabel"
        Me.LicensesUsedValueLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LicensesUsedValueLabel.Size = New System.Drawing.Size(49, 17)
        Me.LicensesUsedValueLabel.TabIndex = 8
        '
        'AddLicenseKeyLabel
        '
        Me.AddLicenseKeyLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.AddLicenseKeyLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddLicenseKeyLabel.Location = New System.Drawing.Point(16, 55)
        Me.AddLicenseKeyLabel.Name = "AddLicenseKeyLabel"
        Me.AddLicenseKeyLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AddLicenseKeyLabel.Size = New System.Drawing.Size(81, 17)
        Me.AddLicenseKeyLabel.TabIndex = 7
        Me.AddLicenseKeyLabel.Text = "Add license key:"
        Me.AddLicenseKeyLabel.Visible = False
        '
        'LicensesValueLabel
        '
        Me.LicensesValueLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LicensesValueLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicensesValueLabel.Location = New System.Drawing.Point(96, 80)
        Me.LicensesValueLabel.Name = "LicensesValueLabel"
        Me.LicensesValueLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LicensesValueLabel.Size = New System.Drawing.Size(57, 17)
        Me.LicensesValueLabel.TabIndex = 6
        '
        'LicensesLabel
        '
        Me.LicensesLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LicensesLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LicensesLabel.Location = New System.Drawing.Point(16, 80)
        Me.LicensesLabel.Name = "LicensesLabel"
        Me.LicensesLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LicensesLabel.Size = New System.Drawing.Size(81, 17)
        Me.LicensesLabel.TabIndex = 5
        Me.LicensesLabel.Text = "Total Licenses:"
        '
        'ProductLabel
        '
        Me.ProductLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.ProductLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProductLabel.Location = New System.Drawing.Point(16, 24)
        Me.ProductLabel.Name = "ProductLabel"
        Me.ProductLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ProductLabel.Size = New System.Drawing.Size(49, 17)
        Me.ProductLabel.TabIndex = 4
        Me.ProductLabel.Text = "Product:"
        '
        'ppgLicensing
        '
        Me.Controls.Add(Me.LicensesFrame)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgLicensing"
        Me.Size = New System.Drawing.Size(320, 297)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LicensesFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
