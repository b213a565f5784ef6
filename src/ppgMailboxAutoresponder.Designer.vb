<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgMailboxAutoresponder
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoRespond As System.Windows.Forms.CheckBox
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents lblContents As System.Windows.Forms.Label
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents AutoresponderFrame As System.Windows.Forms.GroupBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents txtProgram As RestrictedInputTextBox
    Friend WithEvents chkPickup As System.Windows.Forms.CheckBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents frDeliveryEvent As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.AutoresponderFrame = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dEndDate = New System.Windows.Forms.DateTimePicker
        Me.dEndTime = New System.Windows.Forms.DateTimePicker
        Me.chkTime = New System.Windows.Forms.CheckBox
        Me.dStartDate = New System.Windows.Forms.DateTimePicker
        Me.dStartTime = New System.Windows.Forms.DateTimePicker
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.chkAutoRespond = New System.Windows.Forms.CheckBox
        Me.txtMessage = New System.Windows.Forms.TextBox
        Me.lblContents = New System.Windows.Forms.Label
        Me.lblSubject = New System.Windows.Forms.Label
        Me.frDeliveryEvent = New System.Windows.Forms.GroupBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.txtProgram = New RestrictedInputTextBox
        Me.chkPickup = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.AutoresponderDisallowedFrame = New System.Windows.Forms.GroupBox
        Me.AutoresponderDisallowdLabel = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AutoresponderFrame.SuspendLayout()
        Me.frDeliveryEvent.SuspendLayout()
        Me.AutoresponderDisallowedFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'AutoresponderFrame
        '
        Me.AutoresponderFrame.Controls.Add(Me.Label3)
        Me.AutoresponderFrame.Controls.Add(Me.Label2)
        Me.AutoresponderFrame.Controls.Add(Me.dEndDate)
        Me.AutoresponderFrame.Controls.Add(Me.dEndTime)
        Me.AutoresponderFrame.Controls.Add(Me.chkTime)
        Me.AutoresponderFrame.Controls.Add(Me.dStartDate)
        Me.AutoresponderFrame.Controls.Add(Me.dStartTime)
        Me.AutoresponderFrame.Controls.Add(Me.txtSubject)
        Me.AutoresponderFrame.Controls.Add(Me.chkAutoRespond)
        Me.AutoresponderFrame.Controls.Add(Me.txtMessage)
        Me.AutoresponderFrame.Controls.Add(Me.lblContents)
        Me.AutoresponderFrame.Controls.Add(Me.lblSubject)
        Me.AutoresponderFrame.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoresponderFrame.Location = New System.Drawing.Point(8, 16)
        Me.AutoresponderFrame.Name = "AutoresponderFrame"
        Me.AutoresponderFrame.Padding = New System.Windows.Forms.Padding(0)
        Me.AutoresponderFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AutoresponderFrame.Size = New System.Drawing.Size(305, 307)
        Me.AutoresponderFrame.TabIndex = 8
        Me.AutoresponderFrame.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(47, 277)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "End:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(47, 256)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Start:"
        '
        'dEndDate
        '
        Me.dEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dEndDate.Location = New System.Drawing.Point(85, 277)
        Me.dEndDate.Name = "dEndDate"
        Me.dEndDate.Size = New System.Drawing.Size(101, 20)
        Me.dEndDate.TabIndex = 17
        '
        'dEndTime
        '
        Me.dEndTime.CustomFormat = "HH:mm"
        Me.dEndTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dEndTime.Location = New System.Drawing.Point(192, 277)
        Me.dEndTime.Name = "dEndTime"
        Me.dEndTime.ShowUpDown = True
        Me.dEndTime.Size = New System.Drawing.Size(65, 20)
        Me.dEndTime.TabIndex = 16
        '
        'chkTime
        '
        Me.chkTime.AutoSize = True
        Me.chkTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkTime.Location = New System.Drawing.Point(16, 230)
        Me.chkTime.Name = "chkTime"
        Me.chkTime.Size = New System.Drawing.Size(227, 17)
        Me.chkTime.TabIndex = 15
        Me.chkTime.Text = "Only send responses between these times:"
        Me.chkTime.UseVisualStyleBackColor = True
        '
        'dStartDate
        '
        Me.dStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dStartDate.Location = New System.Drawing.Point(85, 251)
        Me.dStartDate.Name = "dStartDate"
        Me.dStartDate.Size = New System.Drawing.Size(101, 20)
        Me.dStartDate.TabIndex = 14
        '
        'dStartTime
        '
        Me.dStartTime.CustomFormat = "HH:mm"
        Me.dStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dStartTime.Location = New System.Drawing.Point(192, 251)
        Me.dStartTime.Name = "dStartTime"
        Me.dStartTime.ShowUpDown = True
        Me.dStartTime.Size = New System.Drawing.Size(65, 20)
        Me.dStartTime.TabIndex = 11
        '
        'txtSubject
        '
        Me.txtSubject.AcceptsReturn = True
        Me.txtSubject.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSubject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubject.Location = New System.Drawing.Point(16, 40)
        Me.txtSubject.MaxLength = 0
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSubject.Size = New System.Drawing.Size(249, 20)
        Me.txtSubject.TabIndex = 1
        '
        'chkAutoRespond
        '
        Me.chkAutoRespond.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoRespond.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoRespond.Location = New System.Drawing.Point(8, 0)
        Me.chkAutoRespond.Name = "chkAutoRespond"
        Me.chkAutoRespond.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoRespond.Size = New System.Drawing.Size(138, 17)
        Me.chkAutoRespond.TabIndex = 0
        Me.chkAutoRespond.Text = "Enable autoresponder"
        '
        'txtMessage
        '
        Me.txtMessage.AcceptsReturn = True
        Me.txtMessage.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMessage.Location = New System.Drawing.Point(16, 88)
        Me.txtMessage.MaxLength = 0
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessage.Size = New System.Drawing.Size(273, 129)
        Me.txtMessage.TabIndex = 2
        '
        'lblContents
        '
        Me.lblContents.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContents.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContents.Location = New System.Drawing.Point(16, 72)
        Me.lblContents.Name = "lblContents"
        Me.lblContents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContents.Size = New System.Drawing.Size(113, 17)
        Me.lblContents.TabIndex = 10
        Me.lblContents.Text = "Contents of message:"
        '
        'lblSubject
        '
        Me.lblSubject.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSubject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubject.Location = New System.Drawing.Point(16, 24)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSubject.Size = New System.Drawing.Size(49, 17)
        Me.lblSubject.TabIndex = 9
        Me.lblSubject.Text = "Subject:"
        '
        'frDeliveryEvent
        '
        Me.frDeliveryEvent.Controls.Add(Me.cmdBrowse)
        Me.frDeliveryEvent.Controls.Add(Me.txtProgram)
        Me.frDeliveryEvent.Controls.Add(Me.chkPickup)
        Me.frDeliveryEvent.Controls.Add(Me.Label1)
        Me.frDeliveryEvent.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frDeliveryEvent.Location = New System.Drawing.Point(8, 342)
        Me.frDeliveryEvent.Name = "frDeliveryEvent"
        Me.frDeliveryEvent.Padding = New System.Windows.Forms.Padding(0)
        Me.frDeliveryEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frDeliveryEvent.Size = New System.Drawing.Size(305, 81)
        Me.frDeliveryEvent.TabIndex = 6
        Me.frDeliveryEvent.TabStop = False
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowse.Location = New System.Drawing.Point(224, 40)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(65, 19)
        Me.cmdBrowse.TabIndex = 5
        Me.cmdBrowse.Text = "Browse..."
        '
        'txtProgram
        '
        Me.txtProgram.AcceptsReturn = True
        Me.txtProgram.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProgram.ErrorProvider = Nothing
        Me.txtProgram.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProgram.Location = New System.Drawing.Point(16, 40)
        Me.txtProgram.MaximumValue = Nothing
        Me.txtProgram.MaxLength = 0
        Me.txtProgram.MinimumValue = Nothing
        Me.txtProgram.Name = "txtProgram"
        Me.txtProgram.RestrictionFunction = Nothing
        Me.txtProgram.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProgram.Size = New System.Drawing.Size(201, 20)
        Me.txtProgram.TabIndex = 4
        '
        'chkPickup
        '
        Me.chkPickup.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPickup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPickup.Location = New System.Drawing.Point(8, 0)
        Me.chkPickup.Name = "chkPickup"
        Me.chkPickup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPickup.Size = New System.Drawing.Size(129, 17)
        Me.chkPickup.TabIndex = 3
        Me.chkPickup.Text = "Enable delivery event"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(161, 17)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Program to execute on mail file:"
        '
        'AutoresponderDisallowedFrame
        '
        Me.AutoresponderDisallowedFrame.Controls.Add(Me.AutoresponderDisallowdLabel)
        Me.AutoresponderDisallowedFrame.Location = New System.Drawing.Point(8, 16)
        Me.AutoresponderDisallowedFrame.Name = "AutoresponderDisallowedFrame"
        Me.AutoresponderDisallowedFrame.Size = New System.Drawing.Size(305, 234)
        Me.AutoresponderDisallowedFrame.TabIndex = 9
        Me.AutoresponderDisallowedFrame.TabStop = False
        Me.AutoresponderDisallowedFrame.Text = "Autoresponder"
        Me.AutoresponderDisallowedFrame.Visible = False
        '
        'AutoresponderDisallowdLabel
        '
        Me.AutoresponderDisallowdLabel.AutoSize = True
        Me.AutoresponderDisallowdLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AutoresponderDisallowdLabel.Location = New System.Drawing.Point(3, 16)
        Me.AutoresponderDisallowdLabel.MaximumSize = New System.Drawing.Size(300, 0)
        Me.AutoresponderDisallowdLabel.Name = "AutoresponderDisallowdLabel"
        Me.AutoresponderDisallowdLabel.Size = New System.Drawing.Size(287, 28)
        Me.AutoresponderDisallowdLabel.TabIndex = 0
        Me.AutoresponderDisallowdLabel.Text = "Autoresponders cannot be configured for the Postmaster mailbox."
        '
        'ppgMailboxAutoresponder
        '
        Me.Controls.Add(Me.AutoresponderFrame)
        Me.Controls.Add(Me.frDeliveryEvent)
        Me.Controls.Add(Me.AutoresponderDisallowedFrame)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgMailboxAutoresponder"
        Me.Size = New System.Drawing.Size(323, 472)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AutoresponderFrame.ResumeLayout(False)
        Me.AutoresponderFrame.PerformLayout()
        Me.frDeliveryEvent.ResumeLayout(False)
        Me.frDeliveryEvent.PerformLayout()
        Me.AutoresponderDisallowedFrame.ResumeLayout(False)
        Me.AutoresponderDisallowedFrame.PerformLayout()
        Me.ResumeLayout(False)

	End Sub
    Friend WithEvents AutoresponderDisallowedFrame As System.Windows.Forms.GroupBox
    Friend WithEvents AutoresponderDisallowdLabel As System.Windows.Forms.Label
    Friend WithEvents dStartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dEndTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkTime As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
#End Region 
End Class
