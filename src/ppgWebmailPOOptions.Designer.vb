<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgWebmailPOOptions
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
    Friend WithEvents cboFilestore As System.Windows.Forms.ComboBox
    Friend WithEvents cboSharing As System.Windows.Forms.ComboBox
    Friend WithEvents cboSpam As System.Windows.Forms.ComboBox
    Friend WithEvents lblFileStore As System.Windows.Forms.Label
    Friend WithEvents lblFilestoreOpt As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblSharing As System.Windows.Forms.Label
    Friend WithEvents lblSet As System.Windows.Forms.Label
    Friend WithEvents lblSpamMenu As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboFilestore = New System.Windows.Forms.ComboBox()
        Me.cboSharing = New System.Windows.Forms.ComboBox()
        Me.cboSpam = New System.Windows.Forms.ComboBox()
        Me.lblFileStore = New System.Windows.Forms.Label()
        Me.lblFilestoreOpt = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblSharing = New System.Windows.Forms.Label()
        Me.lblSet = New System.Windows.Forms.Label()
        Me.lblSpamMenu = New System.Windows.Forms.Label()
        Me.lblSpellcheck = New System.Windows.Forms.Label()
        Me.cboSpellcheck = New System.Windows.Forms.ComboBox()
        Me.lblSpellcheckOpt = New System.Windows.Forms.Label()
        Me.RootLayout = New System.Windows.Forms.FlowLayoutPanel()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RootLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboFilestore
        '
        Me.cboFilestore.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFilestore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilestore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFilestore.Location = New System.Drawing.Point(3, 172)
        Me.cboFilestore.Name = "cboFilestore"
        Me.cboFilestore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFilestore.Size = New System.Drawing.Size(289, 21)
        Me.cboFilestore.TabIndex = 3
        '
        'cboSharing
        '
        Me.cboSharing.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSharing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSharing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSharing.Location = New System.Drawing.Point(3, 30)
        Me.cboSharing.Name = "cboSharing"
        Me.cboSharing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSharing.Size = New System.Drawing.Size(289, 21)
        Me.cboSharing.TabIndex = 0
        '
        'cboSpam
        '
        Me.cboSpam.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSpam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSpam.Location = New System.Drawing.Point(3, 101)
        Me.cboSpam.Name = "cboSpam"
        Me.cboSpam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSpam.Size = New System.Drawing.Size(289, 21)
        Me.cboSpam.TabIndex = 2
        '
        'lblFileStore
        '
        Me.lblFileStore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileStore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFileStore.Location = New System.Drawing.Point(3, 152)
        Me.lblFileStore.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblFileStore.Name = "lblFileStore"
        Me.lblFileStore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileStore.Size = New System.Drawing.Size(169, 17)
        Me.lblFileStore.TabIndex = 12
        Me.lblFileStore.Text = "File store:"
        '
        'lblFilestoreOpt
        '
        Me.lblFilestoreOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilestoreOpt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilestoreOpt.Location = New System.Drawing.Point(3, 196)
        Me.lblFilestoreOpt.Name = "lblFilestoreOpt"
        Me.lblFilestoreOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilestoreOpt.Size = New System.Drawing.Size(281, 17)
        Me.lblFilestoreOpt.TabIndex = 11
        Me.lblFilestoreOpt.Text = "This option is currently set globally so cannot be modified."
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 289)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(297, 33)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Global options for web mail configuration is performed under the web mail setting" & _
            "s property pages."
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 10)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(257, 17)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Folder, task and calendar sharing:"
        '
        'lblSharing
        '
        Me.lblSharing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSharing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSharing.Location = New System.Drawing.Point(3, 54)
        Me.lblSharing.Name = "lblSharing"
        Me.lblSharing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSharing.Size = New System.Drawing.Size(281, 17)
        Me.lblSharing.TabIndex = 6
        Me.lblSharing.Text = "This option is currently set globally so cannot be modified."
        '
        'lblSet
        '
        Me.lblSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSet.Location = New System.Drawing.Point(3, 125)
        Me.lblSet.Name = "lblSet"
        Me.lblSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSet.Size = New System.Drawing.Size(281, 17)
        Me.lblSet.TabIndex = 5
        Me.lblSet.Text = "This option is currently set globally so cannot be modified."
        '
        'lblSpamMenu
        '
        Me.lblSpamMenu.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpamMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpamMenu.Location = New System.Drawing.Point(3, 81)
        Me.lblSpamMenu.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblSpamMenu.Name = "lblSpamMenu"
        Me.lblSpamMenu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpamMenu.Size = New System.Drawing.Size(169, 17)
        Me.lblSpamMenu.TabIndex = 4
        Me.lblSpamMenu.Text = "Mark as spam menu option:"
        '
        'lblSpellcheck
        '
        Me.lblSpellcheck.AutoSize = True
        Me.lblSpellcheck.Location = New System.Drawing.Point(3, 223)
        Me.lblSpellcheck.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblSpellcheck.Name = "lblSpellcheck"
        Me.lblSpellcheck.Size = New System.Drawing.Size(225, 14)
        Me.lblSpellcheck.TabIndex = 13
        Me.lblSpellcheck.Text = "Require spellcheck on emails before sending:"
        '
        'cboSpellcheck
        '
        Me.cboSpellcheck.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpellcheck.FormattingEnabled = True
        Me.cboSpellcheck.Location = New System.Drawing.Point(3, 240)
        Me.cboSpellcheck.Name = "cboSpellcheck"
        Me.cboSpellcheck.Size = New System.Drawing.Size(289, 22)
        Me.cboSpellcheck.TabIndex = 14
        '
        'lblSpellcheckOpt
        '
        Me.lblSpellcheckOpt.AutoSize = True
        Me.lblSpellcheckOpt.Location = New System.Drawing.Point(3, 265)
        Me.lblSpellcheckOpt.Name = "lblSpellcheckOpt"
        Me.lblSpellcheckOpt.Size = New System.Drawing.Size(291, 14)
        Me.lblSpellcheckOpt.TabIndex = 15
        Me.lblSpellcheckOpt.Text = "This options is currently set globally so cannot be modified."
        '
        'RootLayout
        '
        Me.RootLayout.Controls.Add(Me.Label3)
        Me.RootLayout.Controls.Add(Me.cboSharing)
        Me.RootLayout.Controls.Add(Me.lblSharing)
        Me.RootLayout.Controls.Add(Me.lblSpamMenu)
        Me.RootLayout.Controls.Add(Me.cboSpam)
        Me.RootLayout.Controls.Add(Me.lblSet)
        Me.RootLayout.Controls.Add(Me.lblFileStore)
        Me.RootLayout.Controls.Add(Me.cboFilestore)
        Me.RootLayout.Controls.Add(Me.lblFilestoreOpt)
        Me.RootLayout.Controls.Add(Me.lblSpellcheck)
        Me.RootLayout.Controls.Add(Me.cboSpellcheck)
        Me.RootLayout.Controls.Add(Me.lblSpellcheckOpt)
        Me.RootLayout.Controls.Add(Me.Label1)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.RootLayout.Location = New System.Drawing.Point(0, 0)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.Size = New System.Drawing.Size(315, 396)
        Me.RootLayout.TabIndex = 16
        '
        'ppgWebmailPOOptions
        '
        Me.Controls.Add(Me.RootLayout)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgWebmailPOOptions"
        Me.Size = New System.Drawing.Size(315, 396)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblSpellcheck As System.Windows.Forms.Label
    Friend WithEvents cboSpellcheck As System.Windows.Forms.ComboBox
    Friend WithEvents lblSpellcheckOpt As System.Windows.Forms.Label
    Friend WithEvents RootLayout As System.Windows.Forms.FlowLayoutPanel
#End Region 
End Class
