<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSiteConfig
	Inherits System.Windows.Forms.Form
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
	Public WithEvents cboLanguage As System.Windows.Forms.ComboBox
	Public WithEvents cboPostoffice As System.Windows.Forms.ComboBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cboSkin As System.Windows.Forms.ComboBox
    Public WithEvents cboBase As System.Windows.Forms.ComboBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cboLanguage = New System.Windows.Forms.ComboBox
		Me.cboPostoffice = New System.Windows.Forms.ComboBox
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cboSkin = New System.Windows.Forms.ComboBox
		Me.cboBase = New System.Windows.Forms.ComboBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lvwHostHeaders = New System.Windows.Forms.ListView
		Me.HostHeaderColumn = New System.Windows.Forms.ColumnHeader
		Me.PortHeader = New System.Windows.Forms.ColumnHeader
		Me.SuspendLayout()
		Me.cboLanguage.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboLanguage.Location = New System.Drawing.Point(104, 264)
		Me.cboLanguage.Name = "cboLanguage"
		Me.cboLanguage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboLanguage.Size = New System.Drawing.Size(145, 21)
		Me.cboLanguage.TabIndex = 10
		Me.cboPostoffice.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboPostoffice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboPostoffice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboPostoffice.Location = New System.Drawing.Point(104, 168)
		Me.cboPostoffice.Name = "cboPostoffice"
		Me.cboPostoffice.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboPostoffice.Size = New System.Drawing.Size(201, 21)
		Me.cboPostoffice.TabIndex = 0
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.Location = New System.Drawing.Point(136, 304)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(81, 25)
		Me.cmdOK.TabIndex = 3
		Me.cmdOK.Text = "OK"
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.Location = New System.Drawing.Point(224, 304)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
		Me.cmdCancel.TabIndex = 4
		Me.cmdCancel.Text = "Cancel"
		Me.cboSkin.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboSkin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSkin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboSkin.Location = New System.Drawing.Point(104, 232)
		Me.cboSkin.Name = "cboSkin"
		Me.cboSkin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboSkin.Size = New System.Drawing.Size(144, 21)
		Me.cboSkin.TabIndex = 2
		Me.cboBase.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboBase.Location = New System.Drawing.Point(104, 200)
		Me.cboBase.Name = "cboBase"
		Me.cboBase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboBase.Size = New System.Drawing.Size(145, 21)
		Me.cboBase.TabIndex = 1
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.Location = New System.Drawing.Point(8, 264)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(73, 17)
		Me.Label4.TabIndex = 9
		Me.Label4.Text = "Language:"
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(8, 168)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(101, 17)
		Me.Label2.TabIndex = 8
		Me.Label2.Text = "Default postoffice:"
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.Location = New System.Drawing.Point(8, 8)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(297, 49)
		Me.Label5.TabIndex = 7
		Me.Label5.Text = "The following host headers are configured for this web site. Users accessing the " & _
			"webmail with the URLs below will use the base and skin you have configured here."
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.Location = New System.Drawing.Point(8, 232)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(49, 15)
		Me.Label3.TabIndex = 6
		Me.Label3.Text = "Skin:"
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(8, 200)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(49, 17)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "Base:"
		Me.lvwHostHeaders.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.HostHeaderColumn, Me.PortHeader})
		Me.lvwHostHeaders.Location = New System.Drawing.Point(11, 52)
		Me.lvwHostHeaders.Name = "lvwHostHeaders"
		Me.lvwHostHeaders.Size = New System.Drawing.Size(291, 110)
		Me.lvwHostHeaders.TabIndex = 11
		Me.lvwHostHeaders.UseCompatibleStateImageBehavior = False
		Me.lvwHostHeaders.View = System.Windows.Forms.View.Details
		Me.HostHeaderColumn.Text = "Host Header"
		Me.HostHeaderColumn.Width = 216
		Me.PortHeader.Text = "Port"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(314, 338)
		Me.Controls.Add(Me.lvwHostHeaders)
		Me.Controls.Add(Me.cboLanguage)
		Me.Controls.Add(Me.cboPostoffice)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cboSkin)
		Me.Controls.Add(Me.cboBase)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSiteConfig"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Site Configuration"
		Me.ResumeLayout(False)
	End Sub
	Friend WithEvents lvwHostHeaders As System.Windows.Forms.ListView
    Friend WithEvents HostHeaderColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents PortHeader As System.Windows.Forms.ColumnHeader
#End Region 
End Class
