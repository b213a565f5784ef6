<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgEnterpriseOptionsv3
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
    Friend WithEvents cboTimezone As System.Windows.Forms.ComboBox
    Friend WithEvents cboCharacterset As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents frDefault As System.Windows.Forms.GroupBox
    Friend WithEvents chkActivityViewer As System.Windows.Forms.CheckBox
    Friend WithEvents chkPublishResources As System.Windows.Forms.CheckBox
    Friend WithEvents chkWhitelist As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseDisplayName As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoresponder As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowRedirection As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowPOPConnector As System.Windows.Forms.CheckBox
    Friend WithEvents chkUsePasswords As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilters As System.Windows.Forms.CheckBox
    Friend WithEvents txtFilterLimit As RestrictedInputTextBox
    Friend WithEvents chkShares As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpamProtection As System.Windows.Forms.CheckBox
    Friend WithEvents lblFilter As System.Windows.Forms.Label
    Friend WithEvents frUser As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frDefault = New System.Windows.Forms.GroupBox()
        Me.cboTimezone = New System.Windows.Forms.ComboBox()
        Me.cboCharacterset = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.frUser = New System.Windows.Forms.GroupBox()
        Me.chkBlacklist = New System.Windows.Forms.CheckBox()
        Me.chkActivityViewer = New System.Windows.Forms.CheckBox()
        Me.chkPublishResources = New System.Windows.Forms.CheckBox()
        Me.chkWhitelist = New System.Windows.Forms.CheckBox()
        Me.chkUseDisplayName = New System.Windows.Forms.CheckBox()
        Me.chkAutoresponder = New System.Windows.Forms.CheckBox()
        Me.chkAllowRedirection = New System.Windows.Forms.CheckBox()
        Me.chkAllowPOPConnector = New System.Windows.Forms.CheckBox()
        Me.chkUsePasswords = New System.Windows.Forms.CheckBox()
        Me.chkFilters = New System.Windows.Forms.CheckBox()
        Me.txtFilterLimit = New CylaTia.Administration.Console.RestrictedInputTextBox()
        Me.chkShares = New System.Windows.Forms.CheckBox()
        Me.chkSpamProtection = New System.Windows.Forms.CheckBox()
        Me.lblFilter = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frDefault.SuspendLayout()
        Me.frUser.SuspendLayout()
        Me.SuspendLayout()
        '
        'frDefault
        '
        Me.frDefault.Controls.Add(Me.cboTimezone)
        Me.frDefault.Controls.Add(Me.cboCharacterset)
        Me.frDefault.Controls.Add(Me.Label5)
        Me.frDefault.Controls.Add(Me.Label4)
        Me.frDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frDefault.Location = New System.Drawing.Point(8, 350)
        Me.frDefault.Name = "frDefault"
        Me.frDefault.Padding = New System.Windows.Forms.Padding(0)
        Me.frDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frDefault.Size = New System.Drawing.Size(329, 83)
        Me.frDefault.TabIndex = 16
        Me.frDefault.TabStop = False
        Me.frDefault.Text = "Default settings for users"
        '
        'cboTimezone
        '
        Me.cboTimezone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTimezone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimezone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTimezone.Location = New System.Drawing.Point(125, 51)
        Me.cboTimezone.Name = "cboTimezone"
        Me.cboTimezone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTimezone.Size = New System.Drawing.Size(193, 21)
        Me.cboTimezone.TabIndex = 13
        '
        'cboCharacterset
        '
        Me.cboCharacterset.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCharacterset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCharacterset.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCharacterset.Location = New System.Drawing.Point(125, 19)
        Me.cboCharacterset.Name = "cboCharacterset"
        Me.cboCharacterset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCharacterset.Size = New System.Drawing.Size(193, 21)
        Me.cboCharacterset.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(89, 17)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Default timezone:"
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(105, 17)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Default character set:"
        '
        'frUser
        '
        Me.frUser.Controls.Add(Me.chkBlacklist)
        Me.frUser.Controls.Add(Me.chkActivityViewer)
        Me.frUser.Controls.Add(Me.chkPublishResources)
        Me.frUser.Controls.Add(Me.chkWhitelist)
        Me.frUser.Controls.Add(Me.chkUseDisplayName)
        Me.frUser.Controls.Add(Me.chkAutoresponder)
        Me.frUser.Controls.Add(Me.chkAllowRedirection)
        Me.frUser.Controls.Add(Me.chkAllowPOPConnector)
        Me.frUser.Controls.Add(Me.chkUsePasswords)
        Me.frUser.Controls.Add(Me.chkFilters)
        Me.frUser.Controls.Add(Me.txtFilterLimit)
        Me.frUser.Controls.Add(Me.chkShares)
        Me.frUser.Controls.Add(Me.chkSpamProtection)
        Me.frUser.Controls.Add(Me.lblFilter)
        Me.frUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frUser.Location = New System.Drawing.Point(8, 8)
        Me.frUser.Name = "frUser"
        Me.frUser.Padding = New System.Windows.Forms.Padding(0)
        Me.frUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frUser.Size = New System.Drawing.Size(329, 336)
        Me.frUser.TabIndex = 14
        Me.frUser.TabStop = False
        Me.frUser.Text = "Available User Options"
        '
        'chkBlacklist
        '
        Me.chkBlacklist.AutoSize = True
        Me.chkBlacklist.Location = New System.Drawing.Point(16, 286)
        Me.chkBlacklist.Name = "chkBlacklist"
        Me.chkBlacklist.Size = New System.Drawing.Size(158, 17)
        Me.chkBlacklist.TabIndex = 16
        Me.chkBlacklist.Text = "Users can edit their blacklist"
        '
        'chkActivityViewer
        '
        Me.chkActivityViewer.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkActivityViewer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActivityViewer.Location = New System.Drawing.Point(16, 311)
        Me.chkActivityViewer.Name = "chkActivityViewer"
        Me.chkActivityViewer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkActivityViewer.Size = New System.Drawing.Size(273, 17)
        Me.chkActivityViewer.TabIndex = 11
        Me.chkActivityViewer.Text = "Users can access activity view"
        '
        'chkPublishResources
        '
        Me.chkPublishResources.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPublishResources.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPublishResources.Location = New System.Drawing.Point(16, 239)
        Me.chkPublishResources.Name = "chkPublishResources"
        Me.chkPublishResources.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPublishResources.Size = New System.Drawing.Size(273, 17)
        Me.chkPublishResources.TabIndex = 10
        Me.chkPublishResources.Text = "Users can publish resources"
        '
        'chkWhitelist
        '
        Me.chkWhitelist.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWhitelist.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWhitelist.Location = New System.Drawing.Point(16, 262)
        Me.chkWhitelist.Name = "chkWhitelist"
        Me.chkWhitelist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWhitelist.Size = New System.Drawing.Size(193, 17)
        Me.chkWhitelist.TabIndex = 6
        Me.chkWhitelist.Text = "Users can edit their whitelist"
        '
        'chkUseDisplayName
        '
        Me.chkUseDisplayName.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseDisplayName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseDisplayName.Location = New System.Drawing.Point(16, 96)
        Me.chkUseDisplayName.Name = "chkUseDisplayName"
        Me.chkUseDisplayName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUseDisplayName.Size = New System.Drawing.Size(193, 17)
        Me.chkUseDisplayName.TabIndex = 3
        Me.chkUseDisplayName.Text = "Users can set their display name"
        '
        'chkAutoresponder
        '
        Me.chkAutoresponder.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoresponder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoresponder.Location = New System.Drawing.Point(16, 72)
        Me.chkAutoresponder.Name = "chkAutoresponder"
        Me.chkAutoresponder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoresponder.Size = New System.Drawing.Size(273, 17)
        Me.chkAutoresponder.TabIndex = 2
        Me.chkAutoresponder.Text = "Users can configure autoresponders"
        '
        'chkAllowRedirection
        '
        Me.chkAllowRedirection.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAllowRedirection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllowRedirection.Location = New System.Drawing.Point(16, 48)
        Me.chkAllowRedirection.Name = "chkAllowRedirection"
        Me.chkAllowRedirection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAllowRedirection.Size = New System.Drawing.Size(193, 17)
        Me.chkAllowRedirection.TabIndex = 1
        Me.chkAllowRedirection.Text = "Users can add a redirection"
        '
        'chkAllowPOPConnector
        '
        Me.chkAllowPOPConnector.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAllowPOPConnector.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllowPOPConnector.Location = New System.Drawing.Point(16, 24)
        Me.chkAllowPOPConnector.Name = "chkAllowPOPConnector"
        Me.chkAllowPOPConnector.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAllowPOPConnector.Size = New System.Drawing.Size(273, 17)
        Me.chkAllowPOPConnector.TabIndex = 0
        Me.chkAllowPOPConnector.Text = "Users can configure POP Retrieval items"
        '
        'chkUsePasswords
        '
        Me.chkUsePasswords.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUsePasswords.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUsePasswords.Location = New System.Drawing.Point(16, 120)
        Me.chkUsePasswords.Name = "chkUsePasswords"
        Me.chkUsePasswords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUsePasswords.Size = New System.Drawing.Size(169, 17)
        Me.chkUsePasswords.TabIndex = 4
        Me.chkUsePasswords.Text = "Users can change passwords"
        '
        'chkFilters
        '
        Me.chkFilters.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFilters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilters.Location = New System.Drawing.Point(16, 167)
        Me.chkFilters.Name = "chkFilters"
        Me.chkFilters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFilters.Size = New System.Drawing.Size(193, 17)
        Me.chkFilters.TabIndex = 7
        Me.chkFilters.Text = "Users can create filters"
        '
        'txtFilterLimit
        '
        Me.txtFilterLimit.AcceptsReturn = True
        Me.txtFilterLimit.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilterLimit.ErrorProvider = Nothing
        Me.txtFilterLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterLimit.Location = New System.Drawing.Point(237, 188)
        Me.txtFilterLimit.MaximumValue = Nothing
        Me.txtFilterLimit.MaxLength = 0
        Me.txtFilterLimit.MinimumValue = Nothing
        Me.txtFilterLimit.Name = "txtFilterLimit"
        Me.txtFilterLimit.RestrictionFunction = Nothing
        Me.txtFilterLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilterLimit.Size = New System.Drawing.Size(41, 20)
        Me.txtFilterLimit.TabIndex = 8
        Me.txtFilterLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkShares
        '
        Me.chkShares.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShares.Location = New System.Drawing.Point(16, 215)
        Me.chkShares.Name = "chkShares"
        Me.chkShares.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShares.Size = New System.Drawing.Size(273, 17)
        Me.chkShares.TabIndex = 9
        Me.chkShares.Text = "Users can create and use shares"
        '
        'chkSpamProtection
        '
        Me.chkSpamProtection.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSpamProtection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSpamProtection.Location = New System.Drawing.Point(16, 144)
        Me.chkSpamProtection.Name = "chkSpamProtection"
        Me.chkSpamProtection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSpamProtection.Size = New System.Drawing.Size(297, 17)
        Me.chkSpamProtection.TabIndex = 5
        Me.chkSpamProtection.Text = "Users can change their spam protection level"
        '
        'lblFilter
        '
        Me.lblFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilter.Location = New System.Drawing.Point(53, 189)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilter.Size = New System.Drawing.Size(185, 17)
        Me.lblFilter.TabIndex = 15
        Me.lblFilter.Text = "Number of filters that can be created:"
        '
        'ppgEnterpriseOptionsv3
        '
        Me.Controls.Add(Me.frDefault)
        Me.Controls.Add(Me.frUser)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgEnterpriseOptionsv3"
        Me.Size = New System.Drawing.Size(345, 442)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frDefault.ResumeLayout(False)
        Me.frUser.ResumeLayout(False)
        Me.frUser.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkBlacklist As System.Windows.Forms.CheckBox
#End Region
End Class
