<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgGeneral
    Inherits GenericPropertyPageControl

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ppgGeneral))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.cboJunkSetting = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.chkEnableVirusChecking = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'ppgGeneral
        '
        Me.Text = "GetOptions"
        Me.ClientSize = New System.Drawing.Size(357, 352)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgGeneral"
        '
        'Frame2
        '
        Me.Frame2.Text = "Junk E-mail Processing"
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Size = New System.Drawing.Size(337, 105)
        Me.Frame2.Location = New System.Drawing.Point(8, 152)
        Me.Frame2.TabIndex = 4
        Me.Frame2.Enabled = True
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Visible = True
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.Name = "Frame2"
        '
        'cboJunkSetting
        '
        Me.cboJunkSetting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboJunkSetting.Size = New System.Drawing.Size(313, 21)
        Me.cboJunkSetting.Location = New System.Drawing.Point(8, 64)
        Me.cboJunkSetting.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJunkSetting.TabIndex = 1
        Me.cboJunkSetting.CausesValidation = True
        Me.cboJunkSetting.Enabled = True
        Me.cboJunkSetting.IntegralHeight = True
        Me.cboJunkSetting.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboJunkSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboJunkSetting.Sorted = False
        Me.cboJunkSetting.TabStop = True
        Me.cboJunkSetting.Visible = True
        Me.cboJunkSetting.Name = "cboJunkSetting"
        '
        'Label1
        '
        Me.Label1.Text = "When an email has been marked as junk, this setting determines what happens to it" & _
            " when it arrives to a users mailbox."
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Size = New System.Drawing.Size(321, 33)
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.TabIndex = 5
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
        'Frame1
        '
        Me.Frame1.Text = "Filter Processing"
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Size = New System.Drawing.Size(337, 137)
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.TabIndex = 2
        Me.Frame1.Enabled = True
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Visible = True
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.Name = "Frame1"
        '
        'chkEnableVirusChecking
        '
        Me.chkEnableVirusChecking.Text = "Enable the processing of system filters for this server"
        Me.chkEnableVirusChecking.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnableVirusChecking.Size = New System.Drawing.Size(273, 17)
        Me.chkEnableVirusChecking.Location = New System.Drawing.Point(8, 96)
        Me.chkEnableVirusChecking.TabIndex = 0
        Me.chkEnableVirusChecking.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkEnableVirusChecking.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.chkEnableVirusChecking.CausesValidation = True
        Me.chkEnableVirusChecking.Enabled = True
        Me.chkEnableVirusChecking.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnableVirusChecking.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnableVirusChecking.Appearance = System.Windows.Forms.Appearance.Normal
        Me.chkEnableVirusChecking.TabStop = True
        Me.chkEnableVirusChecking.CheckState = System.Windows.Forms.CheckState.Unchecked
        Me.chkEnableVirusChecking.Visible = True
        Me.chkEnableVirusChecking.Name = "chkEnableVirusChecking"
        '
        'Label2
        '
        Me.Label2.Text = "The CylaTia Filter handles the processing of filters, and needs to be enabled " & _
            "in order to run any filters that have been configured. If you uncheck this settin" & _
            "g any defined system filters will not be processed."
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Size = New System.Drawing.Size(321, 57)
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.TabIndex = 3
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
        'ppgGeneral
        '
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Frame2.Controls.Add(Me.cboJunkSetting)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.chkEnableVirusChecking)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboJunkSetting As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnableVirusChecking As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
End Class
