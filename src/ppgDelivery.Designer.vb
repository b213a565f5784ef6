<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgDelivery
#Region "Windows Form Designer generated code "
    Inherits GenericPropertyPageControl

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
    Friend WithEvents chkNoNDR As System.Windows.Forms.CheckBox
    Friend WithEvents Frame3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFailedMessageLifetime As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstRetry As RestrictedInputTextBox
    Friend WithEvents txtSecondRetry As RestrictedInputTextBox
    Friend WithEvents txtThirdRetry As RestrictedInputTextBox
    Friend WithEvents txtOtherRetries As RestrictedInputTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkOneRetry As System.Windows.Forms.CheckBox
    Friend WithEvents txtDelayTime As System.Windows.Forms.TextBox
    Friend WithEvents optSendDelay As System.Windows.Forms.RadioButton
    Friend WithEvents optNoDelay As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtLimitConnections As RestrictedInputTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkLimitConnections As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chkNDRInInbound As System.Windows.Forms.CheckBox
    Friend WithEvents OnlyGenerateNDRsForAuthenticatedSendersCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents chkNDRCopy As System.Windows.Forms.CheckBox
    Friend WithEvents txtNDRCopyTo As RestrictedInputTextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.txtNDRCopyTo = New RestrictedInputTextBox()
        Me.chkNDRCopy = New System.Windows.Forms.CheckBox()
        Me.OnlyGenerateNDRsForAuthenticatedSendersCheckBox = New System.Windows.Forms.CheckBox()
        Me.chkNDRInInbound = New System.Windows.Forms.CheckBox()
        Me.chkNoNDR = New System.Windows.Forms.CheckBox()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.txtFailedMessageLifetime = New System.Windows.Forms.TextBox()
        Me.txtFirstRetry = New RestrictedInputTextBox()
        Me.txtSecondRetry = New RestrictedInputTextBox()
        Me.txtThirdRetry = New RestrictedInputTextBox()
        Me.txtOtherRetries = New RestrictedInputTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.chkOneRetry = New System.Windows.Forms.CheckBox()
        Me.txtDelayTime = New System.Windows.Forms.TextBox()
        Me.optSendDelay = New System.Windows.Forms.RadioButton()
        Me.optNoDelay = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtLimitConnections = New RestrictedInputTextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkLimitConnections = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame3
        '
        Me.Frame3.Controls.Add(Me.txtNDRCopyTo)
        Me.Frame3.Controls.Add(Me.chkNDRCopy)
        Me.Frame3.Controls.Add(Me.OnlyGenerateNDRsForAuthenticatedSendersCheckBox)
        Me.Frame3.Controls.Add(Me.chkNDRInInbound)
        Me.Frame3.Controls.Add(Me.chkNoNDR)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.Location = New System.Drawing.Point(8, 264)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(337, 119)
        Me.Frame3.TabIndex = 23
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Failure Notifications"
        '
        'txtNDRCopyTo
        '
        Me.txtNDRCopyTo.ErrorProvider = Nothing
        Me.txtNDRCopyTo.Location = New System.Drawing.Point(167, 89)
        Me.txtNDRCopyTo.MaximumValue = Nothing
        Me.txtNDRCopyTo.MinimumValue = Nothing
        Me.txtNDRCopyTo.Name = "txtNDRCopyTo"
        Me.txtNDRCopyTo.RestrictionFunction = Nothing
        Me.txtNDRCopyTo.Size = New System.Drawing.Size(159, 20)
        Me.txtNDRCopyTo.TabIndex = 13
        '
        'chkNDRCopy
        '
        Me.chkNDRCopy.Location = New System.Drawing.Point(14, 87)
        Me.chkNDRCopy.Name = "chkNDRCopy"
        Me.chkNDRCopy.Size = New System.Drawing.Size(158, 25)
        Me.chkNDRCopy.TabIndex = 12
        Me.chkNDRCopy.Text = "Send a copy of all NDRs to:"
        Me.chkNDRCopy.UseVisualStyleBackColor = True
        '
        'OnlyGenerateNDRsForAuthenticatedSendersCheckBox
        '
        Me.OnlyGenerateNDRsForAuthenticatedSendersCheckBox.Location = New System.Drawing.Point(14, 41)
        Me.OnlyGenerateNDRsForAuthenticatedSendersCheckBox.Name = "OnlyGenerateNDRsForAuthenticatedSendersCheckBox"
        Me.OnlyGenerateNDRsForAuthenticatedSendersCheckBox.Size = New System.Drawing.Size(312, 25)
        Me.OnlyGenerateNDRsForAuthenticatedSendersCheckBox.TabIndex = 10
        Me.OnlyGenerateNDRsForAuthenticatedSendersCheckBox.Text = "Only generate NDRs for senders who authenticate"
        Me.OnlyGenerateNDRsForAuthenticatedSendersCheckBox.UseVisualStyleBackColor = True
        '
        'chkNDRInInbound
        '
        Me.chkNDRInInbound.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNDRInInbound.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNDRInInbound.Location = New System.Drawing.Point(14, 64)
        Me.chkNDRInInbound.Name = "chkNDRInInbound"
        Me.chkNDRInInbound.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNDRInInbound.Size = New System.Drawing.Size(320, 25)
        Me.chkNDRInInbound.TabIndex = 11
        Me.chkNDRInInbound.Text = "Directly insert Non-Delivery Receipts into Inbound Queue"
        '
        'chkNoNDR
        '
        Me.chkNoNDR.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoNDR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoNDR.Location = New System.Drawing.Point(14, 19)
        Me.chkNoNDR.Name = "chkNoNDR"
        Me.chkNoNDR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNoNDR.Size = New System.Drawing.Size(225, 25)
        Me.chkNoNDR.TabIndex = 9
        Me.chkNoNDR.Text = "Do not generate Non-Delivery Receipts"
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.txtFailedMessageLifetime)
        Me.Frame2.Controls.Add(Me.txtFirstRetry)
        Me.Frame2.Controls.Add(Me.txtSecondRetry)
        Me.Frame2.Controls.Add(Me.txtThirdRetry)
        Me.Frame2.Controls.Add(Me.txtOtherRetries)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.Controls.Add(Me.Label3)
        Me.Frame2.Controls.Add(Me.Label4)
        Me.Frame2.Controls.Add(Me.Label10)
        Me.Frame2.Controls.Add(Me.Label5)
        Me.Frame2.Controls.Add(Me.Label7)
        Me.Frame2.Controls.Add(Me.Label8)
        Me.Frame2.Controls.Add(Me.Label9)
        Me.Frame2.Controls.Add(Me.Label13)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 8)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(337, 145)
        Me.Frame2.TabIndex = 12
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Retries"
        '
        'txtFailedMessageLifetime
        '
        Me.txtFailedMessageLifetime.AcceptsReturn = True
        Me.txtFailedMessageLifetime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFailedMessageLifetime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFailedMessageLifetime.Location = New System.Drawing.Point(176, 112)
        Me.txtFailedMessageLifetime.MaxLength = 0
        Me.txtFailedMessageLifetime.Name = "txtFailedMessageLifetime"
        Me.txtFailedMessageLifetime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFailedMessageLifetime.Size = New System.Drawing.Size(49, 20)
        Me.txtFailedMessageLifetime.TabIndex = 4
        Me.txtFailedMessageLifetime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFirstRetry
        '
        Me.txtFirstRetry.AcceptsReturn = True
        Me.txtFirstRetry.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFirstRetry.ErrorProvider = Nothing
        Me.txtFirstRetry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFirstRetry.Location = New System.Drawing.Point(176, 16)
        Me.txtFirstRetry.MaximumValue = Nothing
        Me.txtFirstRetry.MaxLength = 0
        Me.txtFirstRetry.MinimumValue = Nothing
        Me.txtFirstRetry.Name = "txtFirstRetry"
        Me.txtFirstRetry.RestrictionFunction = Nothing
        Me.txtFirstRetry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFirstRetry.Size = New System.Drawing.Size(49, 20)
        Me.txtFirstRetry.TabIndex = 0
        Me.txtFirstRetry.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSecondRetry
        '
        Me.txtSecondRetry.AcceptsReturn = True
        Me.txtSecondRetry.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSecondRetry.ErrorProvider = Nothing
        Me.txtSecondRetry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSecondRetry.Location = New System.Drawing.Point(176, 40)
        Me.txtSecondRetry.MaximumValue = Nothing
        Me.txtSecondRetry.MaxLength = 0
        Me.txtSecondRetry.MinimumValue = Nothing
        Me.txtSecondRetry.Name = "txtSecondRetry"
        Me.txtSecondRetry.RestrictionFunction = Nothing
        Me.txtSecondRetry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSecondRetry.Size = New System.Drawing.Size(49, 20)
        Me.txtSecondRetry.TabIndex = 1
        Me.txtSecondRetry.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtThirdRetry
        '
        Me.txtThirdRetry.AcceptsReturn = True
        Me.txtThirdRetry.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtThirdRetry.ErrorProvider = Nothing
        Me.txtThirdRetry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThirdRetry.Location = New System.Drawing.Point(176, 64)
        Me.txtThirdRetry.MaximumValue = Nothing
        Me.txtThirdRetry.MaxLength = 0
        Me.txtThirdRetry.MinimumValue = Nothing
        Me.txtThirdRetry.Name = "txtThirdRetry"
        Me.txtThirdRetry.RestrictionFunction = Nothing
        Me.txtThirdRetry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtThirdRetry.Size = New System.Drawing.Size(49, 20)
        Me.txtThirdRetry.TabIndex = 2
        Me.txtThirdRetry.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOtherRetries
        '
        Me.txtOtherRetries.AcceptsReturn = True
        Me.txtOtherRetries.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOtherRetries.ErrorProvider = Nothing
        Me.txtOtherRetries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtherRetries.Location = New System.Drawing.Point(176, 88)
        Me.txtOtherRetries.MaximumValue = Nothing
        Me.txtOtherRetries.MaxLength = 0
        Me.txtOtherRetries.MinimumValue = Nothing
        Me.txtOtherRetries.Name = "txtOtherRetries"
        Me.txtOtherRetries.RestrictionFunction = Nothing
        Me.txtOtherRetries.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOtherRetries.Size = New System.Drawing.Size(49, 20)
        Me.txtOtherRetries.TabIndex = 3
        Me.txtOtherRetries.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(113, 17)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "First retry:"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(113, 17)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Second retry:"
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(137, 17)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Third retry:"
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(113, 17)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Subsequent retries:"
        '
        'Label10
        '
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(231, 115)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(49, 17)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "hours"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 115)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(129, 17)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Failed message lifetime:"
        '
        'Label7
        '
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(231, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(49, 17)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "minutes"
        '
        'Label8
        '
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(231, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(49, 17)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "minutes"
        '
        'Label9
        '
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(231, 67)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(49, 17)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "minutes"
        '
        'Label13
        '
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(231, 91)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(49, 17)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "minutes"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.chkOneRetry)
        Me.Frame1.Controls.Add(Me.txtDelayTime)
        Me.Frame1.Controls.Add(Me.optSendDelay)
        Me.Frame1.Controls.Add(Me.optNoDelay)
        Me.Frame1.Controls.Add(Me.Label6)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 160)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(337, 97)
        Me.Frame1.TabIndex = 10
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Delay Notifications"
        '
        'chkOneRetry
        '
        Me.chkOneRetry.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOneRetry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOneRetry.Location = New System.Drawing.Point(56, 72)
        Me.chkOneRetry.Name = "chkOneRetry"
        Me.chkOneRetry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkOneRetry.Size = New System.Drawing.Size(209, 17)
        Me.chkOneRetry.TabIndex = 8
        Me.chkOneRetry.Text = "Only send one delay notification"
        '
        'txtDelayTime
        '
        Me.txtDelayTime.AcceptsReturn = True
        Me.txtDelayTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDelayTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDelayTime.Location = New System.Drawing.Point(176, 48)
        Me.txtDelayTime.MaxLength = 0
        Me.txtDelayTime.Name = "txtDelayTime"
        Me.txtDelayTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDelayTime.Size = New System.Drawing.Size(49, 20)
        Me.txtDelayTime.TabIndex = 7
        Me.txtDelayTime.Text = "0"
        Me.txtDelayTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'optSendDelay
        '
        Me.optSendDelay.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSendDelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSendDelay.Location = New System.Drawing.Point(16, 49)
        Me.optSendDelay.Name = "optSendDelay"
        Me.optSendDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSendDelay.Size = New System.Drawing.Size(161, 17)
        Me.optSendDelay.TabIndex = 6
        Me.optSendDelay.TabStop = True
        Me.optSendDelay.Text = "Send delay notifications after"
        '
        'optNoDelay
        '
        Me.optNoDelay.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNoDelay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNoDelay.Location = New System.Drawing.Point(16, 24)
        Me.optNoDelay.Name = "optNoDelay"
        Me.optNoDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNoDelay.Size = New System.Drawing.Size(233, 17)
        Me.optNoDelay.TabIndex = 5
        Me.optNoDelay.TabStop = True
        Me.optNoDelay.Text = "Never send delivery delay notifications"
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(231, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(59, 20)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "minutes"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtLimitConnections)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.chkLimitConnections)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 389)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(337, 51)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.Location = New System.Drawing.Point(118, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(203, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "outbound connections to the same server"
        '
        'txtLimitConnections
        '
        Me.txtLimitConnections.ErrorProvider = Nothing
        Me.txtLimitConnections.Location = New System.Drawing.Point(76, 22)
        Me.txtLimitConnections.MaximumValue = Nothing
        Me.txtLimitConnections.MinimumValue = Nothing
        Me.txtLimitConnections.Name = "txtLimitConnections"
        Me.txtLimitConnections.RestrictionFunction = Nothing
        Me.txtLimitConnections.Size = New System.Drawing.Size(39, 20)
        Me.txtLimitConnections.TabIndex = 13
        Me.txtLimitConnections.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.Location = New System.Drawing.Point(11, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Maximum of"
        '
        'chkLimitConnections
        '
        Me.chkLimitConnections.AutoSize = True
        Me.chkLimitConnections.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkLimitConnections.Location = New System.Drawing.Point(11, 0)
        Me.chkLimitConnections.Name = "chkLimitConnections"
        Me.chkLimitConnections.Size = New System.Drawing.Size(162, 17)
        Me.chkLimitConnections.TabIndex = 12
        Me.chkLimitConnections.Text = "Limit concurrent connections"
        '
        'ppgDelivery
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgDelivery"
        Me.Size = New System.Drawing.Size(353, 449)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
