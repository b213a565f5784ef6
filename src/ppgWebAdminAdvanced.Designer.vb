<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgWebAdminAdvanced
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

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
    Friend WithEvents cboBase As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdConfigureSites As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents frSiteConfig As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboBase = New System.Windows.Forms.ComboBox
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.frSiteConfig = New System.Windows.Forms.GroupBox
        Me.cmdConfigureSites = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        Me.frSiteConfig.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboBase
        '
        Me.cboBase.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBase.Location = New System.Drawing.Point(176, 24)
        Me.cboBase.Name = "cboBase"
        Me.cboBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBase.Size = New System.Drawing.Size(145, 21)
        Me.cboBase.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cboBase, "12013")
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.cboBase)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 200)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(329, 65)
        Me.Frame2.TabIndex = 5
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Default base"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(153, 33)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Base to use for sites which do not have one configured:"
        '
        'frSiteConfig
        '
        Me.frSiteConfig.Controls.Add(Me.cmdConfigureSites)
        Me.frSiteConfig.Controls.Add(Me.Label1)
        Me.frSiteConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frSiteConfig.Location = New System.Drawing.Point(8, 96)
        Me.frSiteConfig.Name = "frSiteConfig"
        Me.frSiteConfig.Padding = New System.Windows.Forms.Padding(0)
        Me.frSiteConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frSiteConfig.Size = New System.Drawing.Size(329, 97)
        Me.frSiteConfig.TabIndex = 2
        Me.frSiteConfig.TabStop = False
        Me.frSiteConfig.Text = "Site Configuration"
        '
        'cmdConfigureSites
        '
        Me.cmdConfigureSites.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConfigureSites.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfigureSites.Location = New System.Drawing.Point(104, 56)
        Me.cmdConfigureSites.Name = "cmdConfigureSites"
        Me.cmdConfigureSites.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConfigureSites.Size = New System.Drawing.Size(121, 25)
        Me.cmdConfigureSites.TabIndex = 3
        Me.cmdConfigureSites.Text = "Configure..."
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(313, 41)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "You are able to install and remove web administration from your current web sites" & _
            " configured on this machine."
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(329, 81)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Web Administration"
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(313, 49)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Web administration options are configured on a post office level. To edit the pos" & _
            "t office web administration properties you can do this through by opening the pos" & _
            "t office configuration properties."
        '
        'ppgWebAdminAdvanced
        '
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.frSiteConfig)
        Me.Controls.Add(Me.Frame1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgWebAdminAdvanced"
        Me.Size = New System.Drawing.Size(345, 383)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        Me.frSiteConfig.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
