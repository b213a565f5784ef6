<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgWebMailOptions
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    'Component overrides dispose to clean up component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdConfigureSites As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents frSiteConfig As System.Windows.Forms.GroupBox
    Friend WithEvents lstOptions As System.Windows.Forms.CheckedListBox
    Friend WithEvents cboTimezone As System.Windows.Forms.ComboBox
    Friend WithEvents cboCharacterset As System.Windows.Forms.ComboBox
    Friend WithEvents txtInboxHeight As RestrictedInputTextBox
    Friend WithEvents txtMessagesPerPage As RestrictedInputTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents lblNumberOfMessages As System.Windows.Forms.Label
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frSiteConfig = New System.Windows.Forms.GroupBox
        Me.cmdConfigureSites = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.lstOptions = New System.Windows.Forms.CheckedListBox
        Me.cboTimezone = New System.Windows.Forms.ComboBox
        Me.cboCharacterset = New System.Windows.Forms.ComboBox
        Me.txtInboxHeight = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.txtMessagesPerPage = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblHeight = New System.Windows.Forms.Label
        Me.lblNumberOfMessages = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frSiteConfig.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.SuspendLayout()
        '
        'frSiteConfig
        '
        Me.frSiteConfig.BackColor = System.Drawing.SystemColors.Control
        Me.frSiteConfig.Controls.Add(Me.cmdConfigureSites)
        Me.frSiteConfig.Controls.Add(Me.Label1)
        Me.frSiteConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frSiteConfig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frSiteConfig.Location = New System.Drawing.Point(8, 328)
        Me.frSiteConfig.Name = "frSiteConfig"
        Me.frSiteConfig.Padding = New System.Windows.Forms.Padding(0)
        Me.frSiteConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frSiteConfig.Size = New System.Drawing.Size(329, 73)
        Me.frSiteConfig.TabIndex = 7
        Me.frSiteConfig.TabStop = False
        Me.frSiteConfig.Text = "Site Configuration"
        '
        'cmdConfigureSites
        '
        Me.cmdConfigureSites.BackColor = System.Drawing.SystemColors.Control
        Me.cmdConfigureSites.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConfigureSites.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfigureSites.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdConfigureSites.Location = New System.Drawing.Point(224, 32)
        Me.cmdConfigureSites.Name = "cmdConfigureSites"
        Me.cmdConfigureSites.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConfigureSites.Size = New System.Drawing.Size(97, 25)
        Me.cmdConfigureSites.TabIndex = 5
        Me.cmdConfigureSites.Text = "Configure..."
        Me.cmdConfigureSites.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(201, 41)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "You are able to add and remove web mail from your current web sites configured on" & _
            " this machine."
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.lstOptions)
        Me.Frame3.Controls.Add(Me.cboTimezone)
        Me.Frame3.Controls.Add(Me.cboCharacterset)
        Me.Frame3.Controls.Add(Me.txtInboxHeight)
        Me.Frame3.Controls.Add(Me.txtMessagesPerPage)
        Me.Frame3.Controls.Add(Me.Label5)
        Me.Frame3.Controls.Add(Me.Label4)
        Me.Frame3.Controls.Add(Me.lblHeight)
        Me.Frame3.Controls.Add(Me.lblNumberOfMessages)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(8, 8)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(329, 313)
        Me.Frame3.TabIndex = 6
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Web Mail Options"
        '
        'lstOptions
        '
        Me.lstOptions.BackColor = System.Drawing.SystemColors.Window
        Me.lstOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOptions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstOptions.IntegralHeight = False
        Me.lstOptions.Location = New System.Drawing.Point(16, 24)
        Me.lstOptions.Name = "lstOptions"
        Me.lstOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstOptions.Size = New System.Drawing.Size(297, 170)
        Me.lstOptions.TabIndex = 0
        '
        'cboTimezone
        '
        Me.cboTimezone.BackColor = System.Drawing.SystemColors.Window
        Me.cboTimezone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTimezone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimezone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTimezone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTimezone.Location = New System.Drawing.Point(120, 280)
        Me.cboTimezone.Name = "cboTimezone"
        Me.cboTimezone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTimezone.Size = New System.Drawing.Size(193, 21)
        Me.cboTimezone.TabIndex = 4
        '
        'cboCharacterset
        '
        Me.cboCharacterset.BackColor = System.Drawing.SystemColors.Window
        Me.cboCharacterset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCharacterset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCharacterset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCharacterset.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCharacterset.Location = New System.Drawing.Point(120, 248)
        Me.cboCharacterset.Name = "cboCharacterset"
        Me.cboCharacterset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCharacterset.Size = New System.Drawing.Size(193, 21)
        Me.cboCharacterset.TabIndex = 3
        '
        'txtInboxHeight
        '
        Me.txtInboxHeight.AcceptsReturn = True
        Me.txtInboxHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtInboxHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInboxHeight.ErrorProvider = Nothing
        Me.txtInboxHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInboxHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInboxHeight.Location = New System.Drawing.Point(176, 224)
        Me.txtInboxHeight.MaximumValue = Nothing
        Me.txtInboxHeight.MaxLength = 0
        Me.txtInboxHeight.MinimumValue = Nothing
        Me.txtInboxHeight.Name = "txtInboxHeight"
        Me.txtInboxHeight.RestrictionFunction = Nothing
        Me.txtInboxHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInboxHeight.Size = New System.Drawing.Size(57, 20)
        Me.txtInboxHeight.TabIndex = 2
        '
        'txtMessagesPerPage
        '
        Me.txtMessagesPerPage.AcceptsReturn = True
        Me.txtMessagesPerPage.BackColor = System.Drawing.SystemColors.Window
        Me.txtMessagesPerPage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMessagesPerPage.ErrorProvider = Nothing
        Me.txtMessagesPerPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessagesPerPage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMessagesPerPage.Location = New System.Drawing.Point(176, 200)
        Me.txtMessagesPerPage.MaximumValue = Nothing
        Me.txtMessagesPerPage.MaxLength = 0
        Me.txtMessagesPerPage.MinimumValue = Nothing
        Me.txtMessagesPerPage.Name = "txtMessagesPerPage"
        Me.txtMessagesPerPage.RestrictionFunction = Nothing
        Me.txtMessagesPerPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMessagesPerPage.Size = New System.Drawing.Size(57, 20)
        Me.txtMessagesPerPage.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(16, 280)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(98, 21)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Default timezone:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 251)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(113, 17)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Default characterset:"
        '
        'lblHeight
        '
        Me.lblHeight.BackColor = System.Drawing.SystemColors.Control
        Me.lblHeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeight.Location = New System.Drawing.Point(16, 224)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeight.Size = New System.Drawing.Size(145, 17)
        Me.lblHeight.TabIndex = 10
        Me.lblHeight.Text = "Height of inbox list:"
        '
        'lblNumberOfMessages
        '
        Me.lblNumberOfMessages.BackColor = System.Drawing.SystemColors.Control
        Me.lblNumberOfMessages.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumberOfMessages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumberOfMessages.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumberOfMessages.Location = New System.Drawing.Point(16, 200)
        Me.lblNumberOfMessages.Name = "lblNumberOfMessages"
        Me.lblNumberOfMessages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumberOfMessages.Size = New System.Drawing.Size(154, 17)
        Me.lblNumberOfMessages.TabIndex = 9
        Me.lblNumberOfMessages.Text = "Number of messages per page:"
        '
        'ppgWebMailOptions
        '
        Me.Controls.Add(Me.frSiteConfig)
        Me.Controls.Add(Me.Frame3)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgWebMailOptions"
        Me.Size = New System.Drawing.Size(345, 406)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frSiteConfig.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
