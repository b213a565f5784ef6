<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSiteSelection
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
	Public WithEvents cmdInstall As System.Windows.Forms.Button
	Public WithEvents cmdRemove As System.Windows.Forms.Button
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSiteSelection))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.cmdInstall = New System.Windows.Forms.Button
		Me.cmdRemove = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.Label2 = New System.Windows.Forms.Label
		Me.lvwSites = New System.Windows.Forms.ListView
		Me.SiteColumn = New System.Windows.Forms.ColumnHeader
		Me.IDColumn = New System.Windows.Forms.ColumnHeader
		Me.StateColumn = New System.Windows.Forms.ColumnHeader
		Me.WebAdminInstalledColumn = New System.Windows.Forms.ColumnHeader
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		Me.Frame1.Controls.Add(Me.lvwSites)
		Me.Frame1.Controls.Add(Me.cmdInstall)
		Me.Frame1.Controls.Add(Me.cmdRemove)
		Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.Location = New System.Drawing.Point(9, 52)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(521, 264)
		Me.Frame1.TabIndex = 2
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Available IIS Web Sites:"
		Me.cmdInstall.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdInstall.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdInstall.Location = New System.Drawing.Point(387, 231)
		Me.cmdInstall.Name = "cmdInstall"
		Me.cmdInstall.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdInstall.Size = New System.Drawing.Size(119, 25)
		Me.cmdInstall.TabIndex = 5
		Me.cmdInstall.Text = "Install WebAdmin .."
		Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdRemove.Location = New System.Drawing.Point(261, 231)
		Me.cmdRemove.Name = "cmdRemove"
		Me.cmdRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRemove.Size = New System.Drawing.Size(119, 25)
		Me.cmdRemove.TabIndex = 4
		Me.cmdRemove.Text = "Remove WebAdmin .."
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClose.Location = New System.Drawing.Point(438, 322)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(89, 25)
		Me.cmdClose.TabIndex = 0
		Me.cmdClose.Text = "Close"
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(9, 8)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(520, 47)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = resources.GetString("Label2.Text")
		Me.lvwSites.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SiteColumn, Me.IDColumn, Me.StateColumn, Me.WebAdminInstalledColumn})
		Me.lvwSites.Location = New System.Drawing.Point(4, 17)
		Me.lvwSites.Name = "lvwSites"
		Me.lvwSites.Size = New System.Drawing.Size(502, 208)
		Me.lvwSites.TabIndex = 6
		Me.lvwSites.UseCompatibleStateImageBehavior = False
		Me.lvwSites.View = System.Windows.Forms.View.Details
		Me.SiteColumn.Text = "Site"
		Me.SiteColumn.Width = 296
		Me.IDColumn.Text = "ID"
		Me.IDColumn.Width = 31
		Me.StateColumn.Text = "State"
		Me.StateColumn.Width = 85
		Me.WebAdminInstalledColumn.Text = "Web Admin"
		Me.WebAdminInstalledColumn.Width = 80
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(537, 355)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.Label2)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSiteSelection"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Site selection"
		Me.Frame1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents lvwSites As System.Windows.Forms.ListView
	Friend WithEvents SiteColumn As System.Windows.Forms.ColumnHeader
	Friend WithEvents IDColumn As System.Windows.Forms.ColumnHeader
	Friend WithEvents StateColumn As System.Windows.Forms.ColumnHeader
	Friend WithEvents WebAdminInstalledColumn As System.Windows.Forms.ColumnHeader
#End Region
End Class
