<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgAuthentication
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Friend WithEvents cmdAuthenticationMethod As System.Windows.Forms.Button
    Friend WithEvents chkAllowRelay As System.Windows.Forms.CheckBox
    Friend WithEvents chkRelayForAuthenticated As System.Windows.Forms.CheckBox
    Friend WithEvents chkRelayforIP As System.Windows.Forms.CheckBox
    Friend WithEvents chkRelayforLocal As System.Windows.Forms.CheckBox
    Friend WithEvents cmdIPs As System.Windows.Forms.Button
    Public ToolTip1 As System.Windows.Forms.ToolTip

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgAuthentication))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtTime = New CylaTia.Administration.Console.RestrictedInputTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkPOPBeforeSMTP = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdAuthenticationMethod = New System.Windows.Forms.Button
        Me.chkAllowRelay = New System.Windows.Forms.CheckBox
        Me.chkRelayForAuthenticated = New System.Windows.Forms.CheckBox
        Me.chkRelayforIP = New System.Windows.Forms.CheckBox
        Me.chkRelayforLocal = New System.Windows.Forms.CheckBox
        Me.cmdIPs = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.Label5)
        Me.Frame1.Controls.Add(Me.txtTime)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Controls.Add(Me.chkPOPBeforeSMTP)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.cmdAuthenticationMethod)
        Me.Frame1.Controls.Add(Me.chkAllowRelay)
        Me.Frame1.Controls.Add(Me.chkRelayForAuthenticated)
        Me.Frame1.Controls.Add(Me.chkRelayforIP)
        Me.Frame1.Controls.Add(Me.chkRelayforLocal)
        Me.Frame1.Controls.Add(Me.cmdIPs)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(11, 83)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(331, 313)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(241, 279)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "minutes"
        '
        'txtTime
        '
        Me.txtTime.ErrorProvider = Nothing
        Me.txtTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTime.Location = New System.Drawing.Point(196, 276)
        Me.txtTime.MaximumValue = Nothing
        Me.txtTime.MinimumValue = Nothing
        Me.txtTime.Name = "txtTime"
        Me.txtTime.RestrictionFunction = Nothing
        Me.txtTime.Size = New System.Drawing.Size(38, 20)
        Me.txtTime.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(63, 279)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Remember IP address for"
        '
        'chkPOPBeforeSMTP
        '
        Me.chkPOPBeforeSMTP.AutoSize = True
        Me.chkPOPBeforeSMTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPOPBeforeSMTP.Location = New System.Drawing.Point(41, 254)
        Me.chkPOPBeforeSMTP.Name = "chkPOPBeforeSMTP"
        Me.chkPOPBeforeSMTP.Size = New System.Drawing.Size(184, 17)
        Me.chkPOPBeforeSMTP.TabIndex = 9
        Me.chkPOPBeforeSMTP.Text = "POP before SMTP authentication"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(60, 194)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(246, 56)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Users who specify their 'From' address to be an email address on the server can r" & _
            "elay. No other authentication is done, so this will open your server to spammers" & _
            "."
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(73, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(245, 43)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Client applications must enable SMTP authentication and send a valid username/pas" & _
            "sword combination"
        '
        'cmdAuthenticationMethod
        '
        Me.cmdAuthenticationMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAuthenticationMethod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAuthenticationMethod.Location = New System.Drawing.Point(97, 89)
        Me.cmdAuthenticationMethod.Name = "cmdAuthenticationMethod"
        Me.cmdAuthenticationMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAuthenticationMethod.Size = New System.Drawing.Size(137, 25)
        Me.cmdAuthenticationMethod.TabIndex = 6
        Me.cmdAuthenticationMethod.Text = "Authentication Method..."
        '
        'chkAllowRelay
        '
        Me.chkAllowRelay.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAllowRelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAllowRelay.Location = New System.Drawing.Point(16, 0)
        Me.chkAllowRelay.Name = "chkAllowRelay"
        Me.chkAllowRelay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAllowRelay.Size = New System.Drawing.Size(105, 17)
        Me.chkAllowRelay.TabIndex = 5
        Me.chkAllowRelay.Text = "Allow Mail Relay"
        '
        'chkRelayForAuthenticated
        '
        Me.chkRelayForAuthenticated.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRelayForAuthenticated.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRelayForAuthenticated.Location = New System.Drawing.Point(41, 23)
        Me.chkRelayForAuthenticated.Name = "chkRelayForAuthenticated"
        Me.chkRelayForAuthenticated.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRelayForAuthenticated.Size = New System.Drawing.Size(209, 17)
        Me.chkRelayForAuthenticated.TabIndex = 4
        Me.chkRelayForAuthenticated.Text = "Allow relay for authenticated senders "
        '
        'chkRelayforIP
        '
        Me.chkRelayforIP.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRelayforIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRelayforIP.Location = New System.Drawing.Point(41, 120)
        Me.chkRelayforIP.Name = "chkRelayforIP"
        Me.chkRelayforIP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRelayforIP.Size = New System.Drawing.Size(193, 17)
        Me.chkRelayforIP.TabIndex = 3
        Me.chkRelayforIP.Text = "Allow relay for privileged IP ranges"
        '
        'chkRelayforLocal
        '
        Me.chkRelayforLocal.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRelayforLocal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRelayforLocal.Location = New System.Drawing.Point(41, 174)
        Me.chkRelayforLocal.Name = "chkRelayforLocal"
        Me.chkRelayforLocal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRelayforLocal.Size = New System.Drawing.Size(224, 17)
        Me.chkRelayforLocal.TabIndex = 2
        Me.chkRelayforLocal.Text = "Allow relay for local sender addresses"
        '
        'cmdIPs
        '
        Me.cmdIPs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIPs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIPs.Location = New System.Drawing.Point(97, 143)
        Me.cmdIPs.Name = "cmdIPs"
        Me.cmdIPs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIPs.Size = New System.Drawing.Size(137, 25)
        Me.cmdIPs.TabIndex = 1
        Me.cmdIPs.Text = "Privileged IPs..."
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(334, 76)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'ppgAuthentication
        '
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgAuthentication"
        Me.Size = New System.Drawing.Size(353, 423)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTime As CylaTia.Administration.Console.RestrictedInputTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkPOPBeforeSMTP As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
