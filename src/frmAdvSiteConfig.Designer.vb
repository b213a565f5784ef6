<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdvSiteConfig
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
    Public WithEvents cmdProperties As System.Windows.Forms.Button
	Public WithEvents cmdSelectNone As System.Windows.Forms.Button
	Public WithEvents cmdSelectAll As System.Windows.Forms.Button
	Public WithEvents cmdRemove As System.Windows.Forms.Button
	Public WithEvents cmdInstall As System.Windows.Forms.Button
	Public WithEvents cmdChooseSkin As System.Windows.Forms.Button
	Public WithEvents cmdChooseBase As System.Windows.Forms.Button
	Public WithEvents cmdSkinAvail As System.Windows.Forms.Button
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdvSiteConfig))
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.Frame1 = New System.Windows.Forms.GroupBox
Me.lvwSites = New System.Windows.Forms.ListView
Me.SiteColumn = New System.Windows.Forms.ColumnHeader
Me.IDColumn = New System.Windows.Forms.ColumnHeader
Me.StateColumn = New System.Windows.Forms.ColumnHeader
Me.WebmailInstalledColumn = New System.Windows.Forms.ColumnHeader
Me.BaseColumn = New System.Windows.Forms.ColumnHeader
Me.SkinColumn = New System.Windows.Forms.ColumnHeader
Me.PostofficeColumn = New System.Windows.Forms.ColumnHeader
Me.LanguageColumn = New System.Windows.Forms.ColumnHeader
Me.HostHeaderColumn = New System.Windows.Forms.ColumnHeader
Me.cmdProperties = New System.Windows.Forms.Button
Me.cmdSelectNone = New System.Windows.Forms.Button
Me.cmdSelectAll = New System.Windows.Forms.Button
Me.cmdRemove = New System.Windows.Forms.Button
Me.cmdInstall = New System.Windows.Forms.Button
Me.cmdChooseSkin = New System.Windows.Forms.Button
Me.cmdChooseBase = New System.Windows.Forms.Button
Me.cmdSkinAvail = New System.Windows.Forms.Button
Me.cmdClose = New System.Windows.Forms.Button
Me.Label1 = New System.Windows.Forms.Label
Me.Frame1.SuspendLayout()
Me.SuspendLayout()
'
'Frame1
'
Me.Frame1.Controls.Add(Me.lvwSites)
Me.Frame1.Controls.Add(Me.cmdProperties)
Me.Frame1.Controls.Add(Me.cmdSelectNone)
Me.Frame1.Controls.Add(Me.cmdSelectAll)
Me.Frame1.Controls.Add(Me.cmdRemove)
Me.Frame1.Controls.Add(Me.cmdInstall)
Me.Frame1.Controls.Add(Me.cmdChooseSkin)
Me.Frame1.Controls.Add(Me.cmdChooseBase)
Me.Frame1.Controls.Add(Me.cmdSkinAvail)
Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Frame1.Location = New System.Drawing.Point(8, 47)
Me.Frame1.Name = "Frame1"
Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Frame1.Size = New System.Drawing.Size(785, 261)
Me.Frame1.TabIndex = 2
Me.Frame1.TabStop = False
Me.Frame1.Text = "IIS Web Sites (To edit a particular website, double click it):"
'
'lvwSites
'
Me.lvwSites.CheckBoxes = True
Me.lvwSites.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SiteColumn, Me.IDColumn, Me.StateColumn, Me.WebmailInstalledColumn, Me.BaseColumn, Me.SkinColumn, Me.PostofficeColumn, Me.LanguageColumn, Me.HostHeaderColumn})
Me.lvwSites.Location = New System.Drawing.Point(9, 16)
Me.lvwSites.Name = "lvwSites"
Me.lvwSites.Size = New System.Drawing.Size(641, 204)
Me.lvwSites.TabIndex = 12
Me.lvwSites.UseCompatibleStateImageBehavior = False
Me.lvwSites.View = System.Windows.Forms.View.Details
'
'SiteColumn
'
Me.SiteColumn.Text = "Site"
Me.SiteColumn.Width = 156
'
'IDColumn
'
Me.IDColumn.Text = "ID"
Me.IDColumn.Width = 39
'
'StateColumn
'
Me.StateColumn.Text = "State"
Me.StateColumn.Width = 48
'
'WebmailInstalledColumn
'
Me.WebmailInstalledColumn.Text = "Webmail"
'
'BaseColumn
'
Me.BaseColumn.Text = "Base"
Me.BaseColumn.Width = 73
'
'SkinColumn
'
Me.SkinColumn.Text = "Skin"
Me.SkinColumn.Width = 73
'
'PostofficeColumn
'
Me.PostofficeColumn.Text = "Postoffice"
Me.PostofficeColumn.Width = 116
'
'LanguageColumn
'
Me.LanguageColumn.Text = "Language"
Me.LanguageColumn.Width = 119
'
'HostHeaderColumn
'
Me.HostHeaderColumn.Text = "HostHeader"
Me.HostHeaderColumn.Width = 101
'
'cmdProperties
'
Me.cmdProperties.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdProperties.Enabled = False
Me.cmdProperties.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdProperties.Location = New System.Drawing.Point(656, 199)
Me.cmdProperties.Name = "cmdProperties"
Me.cmdProperties.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdProperties.Size = New System.Drawing.Size(113, 25)
Me.cmdProperties.TabIndex = 11
Me.cmdProperties.Text = "Properties..."
'
'cmdSelectNone
'
Me.cmdSelectNone.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSelectNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdSelectNone.Location = New System.Drawing.Point(87, 226)
Me.cmdSelectNone.Name = "cmdSelectNone"
Me.cmdSelectNone.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSelectNone.Size = New System.Drawing.Size(76, 25)
Me.cmdSelectNone.TabIndex = 10
Me.cmdSelectNone.Text = "Select None"
Me.cmdSelectNone.Visible = False
'
'cmdSelectAll
'
Me.cmdSelectAll.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdSelectAll.Location = New System.Drawing.Point(9, 226)
Me.cmdSelectAll.Name = "cmdSelectAll"
Me.cmdSelectAll.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSelectAll.Size = New System.Drawing.Size(73, 25)
Me.cmdSelectAll.TabIndex = 9
Me.cmdSelectAll.Text = "Select All"
Me.cmdSelectAll.Visible = False
'
'cmdRemove
'
Me.cmdRemove.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdRemove.Location = New System.Drawing.Point(656, 48)
Me.cmdRemove.Name = "cmdRemove"
Me.cmdRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdRemove.Size = New System.Drawing.Size(113, 25)
Me.cmdRemove.TabIndex = 7
Me.cmdRemove.Text = "Remove Webmail..."
'
'cmdInstall
'
Me.cmdInstall.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdInstall.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdInstall.Location = New System.Drawing.Point(656, 16)
Me.cmdInstall.Name = "cmdInstall"
Me.cmdInstall.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdInstall.Size = New System.Drawing.Size(113, 25)
Me.cmdInstall.TabIndex = 6
Me.cmdInstall.Text = "Install Webmail..."
'
'cmdChooseSkin
'
Me.cmdChooseSkin.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdChooseSkin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdChooseSkin.Location = New System.Drawing.Point(656, 126)
Me.cmdChooseSkin.Name = "cmdChooseSkin"
Me.cmdChooseSkin.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdChooseSkin.Size = New System.Drawing.Size(113, 25)
Me.cmdChooseSkin.TabIndex = 5
Me.cmdChooseSkin.Text = "Choose Skin..."
'
'cmdChooseBase
'
Me.cmdChooseBase.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdChooseBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdChooseBase.Location = New System.Drawing.Point(656, 96)
Me.cmdChooseBase.Name = "cmdChooseBase"
Me.cmdChooseBase.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdChooseBase.Size = New System.Drawing.Size(113, 25)
Me.cmdChooseBase.TabIndex = 4
Me.cmdChooseBase.Text = "Choose Base..."
'
'cmdSkinAvail
'
Me.cmdSkinAvail.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSkinAvail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdSkinAvail.Location = New System.Drawing.Point(656, 157)
Me.cmdSkinAvail.Name = "cmdSkinAvail"
Me.cmdSkinAvail.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSkinAvail.Size = New System.Drawing.Size(113, 25)
Me.cmdSkinAvail.TabIndex = 3
Me.cmdSkinAvail.Text = "Skin Availability..."
'
'cmdClose
'
Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdClose.Location = New System.Drawing.Point(672, 312)
Me.cmdClose.Name = "cmdClose"
Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdClose.Size = New System.Drawing.Size(121, 25)
Me.cmdClose.TabIndex = 0
Me.cmdClose.Text = "Close"
'
'Label1
'
Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label1.Location = New System.Drawing.Point(8, 8)
Me.Label1.Name = "Label1"
Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label1.Size = New System.Drawing.Size(769, 33)
Me.Label1.TabIndex = 1
Me.Label1.Text = resources.GetString("Label1.Text")
'
'frmAdvSiteConfig
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.ClientSize = New System.Drawing.Size(801, 346)
Me.Controls.Add(Me.Frame1)
Me.Controls.Add(Me.cmdClose)
Me.Controls.Add(Me.Label1)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Location = New System.Drawing.Point(3, 22)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmAdvSiteConfig"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Text = "Site Configuration"
Me.Frame1.ResumeLayout(False)
Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwSites As System.Windows.Forms.ListView
    Friend WithEvents SiteColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents IDColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents StateColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents WebmailInstalledColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents BaseColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents SkinColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents PostofficeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents LanguageColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents HostHeaderColumn As System.Windows.Forms.ColumnHeader
#End Region
End Class
