<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TwoFactorSettings
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstChallenge = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lstAddressType = New System.Windows.Forms.ComboBox
        Me.lblAddressType = New System.Windows.Forms.Label
        Me.lblAddress = New System.Windows.Forms.Label
        Me.btnClearExceptions = New System.Windows.Forms.Button
        Me.frTwoFactorSettings = New System.Windows.Forms.GroupBox
        Me.txtAddress = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.frTwoFactorSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstChallenge
        '
        Me.lstChallenge.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstChallenge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstChallenge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstChallenge.Location = New System.Drawing.Point(85, 20)
        Me.lstChallenge.Name = "lstChallenge"
        Me.lstChallenge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstChallenge.Size = New System.Drawing.Size(218, 21)
        Me.lstChallenge.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(7, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(78, 21)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Challenge:"
        '
        'lstAddressType
        '
        Me.lstAddressType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstAddressType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstAddressType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAddressType.Location = New System.Drawing.Point(85, 47)
        Me.lstAddressType.Name = "lstAddressType"
        Me.lstAddressType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstAddressType.Size = New System.Drawing.Size(218, 21)
        Me.lstAddressType.TabIndex = 8
        '
        'lblAddressType
        '
        Me.lblAddressType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddressType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddressType.Location = New System.Drawing.Point(7, 49)
        Me.lblAddressType.Name = "lblAddressType"
        Me.lblAddressType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddressType.Size = New System.Drawing.Size(78, 21)
        Me.lblAddressType.TabIndex = 9
        Me.lblAddressType.Text = "Address Type:"
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.SystemColors.Control
        Me.lblAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAddress.Location = New System.Drawing.Point(8, 77)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddress.Size = New System.Drawing.Size(77, 20)
        Me.lblAddress.TabIndex = 11
        Me.lblAddress.Text = "Address:"
        '
        'btnClearExceptions
        '
        Me.btnClearExceptions.Location = New System.Drawing.Point(201, 99)
        Me.btnClearExceptions.Name = "btnClearExceptions"
        Me.btnClearExceptions.Size = New System.Drawing.Size(102, 22)
        Me.btnClearExceptions.TabIndex = 12
        Me.btnClearExceptions.Text = "Reset"
        Me.btnClearExceptions.UseVisualStyleBackColor = True
        '
        'frTwoFactorSettings
        '
        Me.frTwoFactorSettings.Controls.Add(Me.Label2)
        Me.frTwoFactorSettings.Controls.Add(Me.btnClearExceptions)
        Me.frTwoFactorSettings.Controls.Add(Me.lstChallenge)
        Me.frTwoFactorSettings.Controls.Add(Me.txtAddress)
        Me.frTwoFactorSettings.Controls.Add(Me.lblAddressType)
        Me.frTwoFactorSettings.Controls.Add(Me.lblAddress)
        Me.frTwoFactorSettings.Controls.Add(Me.lstAddressType)
        Me.frTwoFactorSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frTwoFactorSettings.Location = New System.Drawing.Point(1, 3)
        Me.frTwoFactorSettings.Name = "frTwoFactorSettings"
        Me.frTwoFactorSettings.Padding = New System.Windows.Forms.Padding(0)
        Me.frTwoFactorSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frTwoFactorSettings.Size = New System.Drawing.Size(313, 128)
        Me.frTwoFactorSettings.TabIndex = 14
        Me.frTwoFactorSettings.TabStop = False
        Me.frTwoFactorSettings.Text = "Two Factor Settings"
        '
        'txtAddress
        '
        Me.txtAddress.AcceptsReturn = True
        Me.txtAddress.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddress.ErrorProvider = Nothing
        Me.txtAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAddress.Location = New System.Drawing.Point(85, 74)
        Me.txtAddress.MaximumValue = Nothing
        Me.txtAddress.MaxLength = 0
        Me.txtAddress.MinimumValue = Nothing
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.RestrictionFunction = Nothing
        Me.txtAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddress.Size = New System.Drawing.Size(218, 20)
        Me.txtAddress.TabIndex = 10
        '
        'TwoFactorSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.frTwoFactorSettings)
        Me.Name = "TwoFactorSettings"
        Me.Size = New System.Drawing.Size(317, 140)
        Me.frTwoFactorSettings.ResumeLayout(False)
        Me.frTwoFactorSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstChallenge As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstAddressType As System.Windows.Forms.ComboBox
    Friend WithEvents lblAddressType As System.Windows.Forms.Label
    Friend WithEvents txtAddress As RestrictedInputTextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents btnClearExceptions As System.Windows.Forms.Button
    Friend WithEvents frTwoFactorSettings As System.Windows.Forms.GroupBox

End Class
