<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgPOGeneralv2
    Inherits GenericPropertyPageControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboQuotaNotification As System.Windows.Forms.ComboBox
    Friend WithEvents cboQuotaChoice As System.Windows.Forms.ComboBox
    Friend WithEvents cboQuotaEnumerationMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboRedirection As System.Windows.Forms.ComboBox
    Friend WithEvents cboNDR As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents frGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents cboAutoResponderReplyMode As System.Windows.Forms.ComboBox
    Friend WithEvents chkAutoresponders As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cboQuotaNotification = New System.Windows.Forms.ComboBox
        Me.cboQuotaChoice = New System.Windows.Forms.ComboBox
        Me.cboQuotaEnumerationMode = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.frGeneral = New System.Windows.Forms.GroupBox
        Me.chkDeliveryEventAlways = New System.Windows.Forms.CheckBox
        Me.cboRedirection = New System.Windows.Forms.ComboBox
        Me.cboNDR = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.cboAutoResponderReplyMode = New System.Windows.Forms.ComboBox
        Me.chkAutoresponders = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.frGeneral.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.cboQuotaNotification)
        Me.Frame1.Controls.Add(Me.cboQuotaChoice)
        Me.Frame1.Controls.Add(Me.cboQuotaEnumerationMode)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(305, 169)
        Me.Frame1.TabIndex = 12
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Quota Settings"
        '
        'cboQuotaNotification
        '
        Me.cboQuotaNotification.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboQuotaNotification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuotaNotification.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboQuotaNotification.Location = New System.Drawing.Point(16, 88)
        Me.cboQuotaNotification.Name = "cboQuotaNotification"
        Me.cboQuotaNotification.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboQuotaNotification.Size = New System.Drawing.Size(273, 21)
        Me.cboQuotaNotification.TabIndex = 1
        '
        'cboQuotaChoice
        '
        Me.cboQuotaChoice.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboQuotaChoice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuotaChoice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboQuotaChoice.Location = New System.Drawing.Point(16, 40)
        Me.cboQuotaChoice.Name = "cboQuotaChoice"
        Me.cboQuotaChoice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboQuotaChoice.Size = New System.Drawing.Size(273, 21)
        Me.cboQuotaChoice.TabIndex = 0
        '
        'cboQuotaEnumerationMode
        '
        Me.cboQuotaEnumerationMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboQuotaEnumerationMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuotaEnumerationMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboQuotaEnumerationMode.Location = New System.Drawing.Point(16, 136)
        Me.cboQuotaEnumerationMode.Name = "cboQuotaEnumerationMode"
        Me.cboQuotaEnumerationMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboQuotaEnumerationMode.Size = New System.Drawing.Size(273, 21)
        Me.cboQuotaEnumerationMode.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(241, 17)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Notifications when quota is reached:"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(185, 17)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "When mailbox has reached quota:"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(209, 17)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Quota enumeration:"
        '
        'frGeneral
        '
        Me.frGeneral.Controls.Add(Me.chkDeliveryEventAlways)
        Me.frGeneral.Controls.Add(Me.cboRedirection)
        Me.frGeneral.Controls.Add(Me.cboNDR)
        Me.frGeneral.Controls.Add(Me.Label4)
        Me.frGeneral.Controls.Add(Me.Label3)
        Me.frGeneral.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frGeneral.Location = New System.Drawing.Point(8, 264)
        Me.frGeneral.Name = "frGeneral"
        Me.frGeneral.Padding = New System.Windows.Forms.Padding(0)
        Me.frGeneral.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frGeneral.Size = New System.Drawing.Size(305, 158)
        Me.frGeneral.TabIndex = 9
        Me.frGeneral.TabStop = False
        Me.frGeneral.Text = "General Settings"
        '
        'chkDeliveryEventAlways
        '
        Me.chkDeliveryEventAlways.AutoSize = True
        Me.chkDeliveryEventAlways.Location = New System.Drawing.Point(16, 126)
        Me.chkDeliveryEventAlways.Name = "chkDeliveryEventAlways"
        Me.chkDeliveryEventAlways.Size = New System.Drawing.Size(259, 17)
        Me.chkDeliveryEventAlways.TabIndex = 14
        Me.chkDeliveryEventAlways.Text = "Execute delivery event on bulk/system messages"
        Me.chkDeliveryEventAlways.UseVisualStyleBackColor = True
        '
        'cboRedirection
        '
        Me.cboRedirection.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboRedirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRedirection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboRedirection.Location = New System.Drawing.Point(16, 88)
        Me.cboRedirection.Name = "cboRedirection"
        Me.cboRedirection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboRedirection.Size = New System.Drawing.Size(273, 21)
        Me.cboRedirection.TabIndex = 6
        '
        'cboNDR
        '
        Me.cboNDR.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboNDR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNDR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboNDR.Location = New System.Drawing.Point(16, 40)
        Me.cboNDR.Name = "cboNDR"
        Me.cboNDR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboNDR.Size = New System.Drawing.Size(273, 21)
        Me.cboNDR.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(145, 17)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Redirection handling:"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(241, 17)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Non-Delivery Receipt (NDR) generation:"
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me.cboAutoResponderReplyMode)
        Me.Frame3.Controls.Add(Me.chkAutoresponders)
        Me.Frame3.Controls.Add(Me.Label6)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.Location = New System.Drawing.Point(8, 184)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(305, 73)
        Me.Frame3.TabIndex = 7
        Me.Frame3.TabStop = False
        '
        'cboAutoResponderReplyMode
        '
        Me.cboAutoResponderReplyMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAutoResponderReplyMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAutoResponderReplyMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAutoResponderReplyMode.Location = New System.Drawing.Point(16, 40)
        Me.cboAutoResponderReplyMode.Name = "cboAutoResponderReplyMode"
        Me.cboAutoResponderReplyMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAutoResponderReplyMode.Size = New System.Drawing.Size(273, 21)
        Me.cboAutoResponderReplyMode.TabIndex = 4
        '
        'chkAutoresponders
        '
        Me.chkAutoresponders.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoresponders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoresponders.Location = New System.Drawing.Point(8, 0)
        Me.chkAutoresponders.Name = "chkAutoresponders"
        Me.chkAutoresponders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoresponders.Size = New System.Drawing.Size(145, 17)
        Me.chkAutoresponders.TabIndex = 3
        Me.chkAutoresponders.Text = "Autoresponders Enabled"
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(17, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(209, 17)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Autorespond to sender:"
        '
        'ppgPOGeneralv2
        '
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.frGeneral)
        Me.Controls.Add(Me.Frame3)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgPOGeneralv2"
        Me.Size = New System.Drawing.Size(323, 435)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.frGeneral.ResumeLayout(False)
        Me.frGeneral.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkDeliveryEventAlways As System.Windows.Forms.CheckBox
End Class
