<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgMessages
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
	Friend WithEvents cmdEditError As System.Windows.Forms.Button
	Friend WithEvents cmdEditSelectedUnsubscribe As System.Windows.Forms.Button
	Friend WithEvents cmdCreateUnsub As System.Windows.Forms.Button
	Friend WithEvents chkCustomUnsub As System.Windows.Forms.CheckBox
	Friend WithEvents cboUnsubscription As System.Windows.Forms.ComboBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lblError As System.Windows.Forms.Label
	Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdEditSelectedSubscribe As System.Windows.Forms.Button
	Friend WithEvents chkCustomSub As System.Windows.Forms.CheckBox
	Friend WithEvents cboSubscription As System.Windows.Forms.ComboBox
	Friend WithEvents cmdCreateSub As System.Windows.Forms.Button
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.cmdEditError = New System.Windows.Forms.Button
        Me.cmdEditSelectedUnsubscribe = New System.Windows.Forms.Button
        Me.cmdCreateUnsub = New System.Windows.Forms.Button
        Me.chkCustomUnsub = New System.Windows.Forms.CheckBox
        Me.cboUnsubscription = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblError = New System.Windows.Forms.Label
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cmdEditSelectedSubscribe = New System.Windows.Forms.Button
        Me.chkCustomSub = New System.Windows.Forms.CheckBox
        Me.cboSubscription = New System.Windows.Forms.ComboBox
        Me.cmdCreateSub = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.cmdEditError)
        Me.Frame2.Controls.Add(Me.cmdEditSelectedUnsubscribe)
        Me.Frame2.Controls.Add(Me.cmdCreateUnsub)
        Me.Frame2.Controls.Add(Me.chkCustomUnsub)
        Me.Frame2.Controls.Add(Me.cboUnsubscription)
        Me.Frame2.Controls.Add(Me.Label4)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Controls.Add(Me.lblError)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 184)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(281, 193)
        Me.Frame2.TabIndex = 12
        Me.Frame2.TabStop = False
        '
        'cmdEditError
        '
        Me.cmdEditError.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditError.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditError.Location = New System.Drawing.Point(16, 160)
        Me.cmdEditError.Name = "cmdEditError"
        Me.cmdEditError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditError.Size = New System.Drawing.Size(97, 25)
        Me.cmdEditError.TabIndex = 8
        Me.cmdEditError.Text = "Edit error reply..."
        '
        'cmdEditSelectedUnsubscribe
        '
        Me.cmdEditSelectedUnsubscribe.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditSelectedUnsubscribe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditSelectedUnsubscribe.Location = New System.Drawing.Point(16, 72)
        Me.cmdEditSelectedUnsubscribe.Name = "cmdEditSelectedUnsubscribe"
        Me.cmdEditSelectedUnsubscribe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditSelectedUnsubscribe.Size = New System.Drawing.Size(97, 25)
        Me.cmdEditSelectedUnsubscribe.TabIndex = 6
        Me.cmdEditSelectedUnsubscribe.Text = "Edit selected..."
        '
        'cmdCreateUnsub
        '
        Me.cmdCreateUnsub.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCreateUnsub.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreateUnsub.Location = New System.Drawing.Point(120, 72)
        Me.cmdCreateUnsub.Name = "cmdCreateUnsub"
        Me.cmdCreateUnsub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCreateUnsub.Size = New System.Drawing.Size(145, 25)
        Me.cmdCreateUnsub.TabIndex = 7
        Me.cmdCreateUnsub.Text = "Create new notification..."
        '
        'chkCustomUnsub
        '
        Me.chkCustomUnsub.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCustomUnsub.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCustomUnsub.Location = New System.Drawing.Point(8, 0)
        Me.chkCustomUnsub.Name = "chkCustomUnsub"
        Me.chkCustomUnsub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCustomUnsub.Size = New System.Drawing.Size(257, 21)
        Me.chkCustomUnsub.TabIndex = 4
        Me.chkCustomUnsub.Text = "Use custom unsubscription notification message"
        '
        'cboUnsubscription
        '
        Me.cboUnsubscription.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUnsubscription.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnsubscription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUnsubscription.Location = New System.Drawing.Point(16, 40)
        Me.cboUnsubscription.Name = "cboUnsubscription"
        Me.cboUnsubscription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUnsubscription.Size = New System.Drawing.Size(249, 21)
        Me.cboUnsubscription.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(185, 17)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Select message notification to use:"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(249, 33)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Unsubscription errors will use the notification message with the filename:"
        '
        'lblError
        '
        Me.lblError.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblError.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.Location = New System.Drawing.Point(16, 136)
        Me.lblError.Name = "lblError"
        Me.lblError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblError.Size = New System.Drawing.Size(241, 17)
        Me.lblError.TabIndex = 13
        Me.lblError.Text = "ERROR-"
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.cmdEditSelectedSubscribe)
        Me.Frame1.Controls.Add(Me.chkCustomSub)
        Me.Frame1.Controls.Add(Me.cboSubscription)
        Me.Frame1.Controls.Add(Me.cmdCreateSub)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 64)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(281, 113)
        Me.Frame1.TabIndex = 10
        Me.Frame1.TabStop = False
        '
        'cmdEditSelectedSubscribe
        '
        Me.cmdEditSelectedSubscribe.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditSelectedSubscribe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditSelectedSubscribe.Location = New System.Drawing.Point(16, 72)
        Me.cmdEditSelectedSubscribe.Name = "cmdEditSelectedSubscribe"
        Me.cmdEditSelectedSubscribe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditSelectedSubscribe.Size = New System.Drawing.Size(97, 25)
        Me.cmdEditSelectedSubscribe.TabIndex = 2
        Me.cmdEditSelectedSubscribe.Text = "Edit selected..."
        '
        'chkCustomSub
        '
        Me.chkCustomSub.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCustomSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCustomSub.Location = New System.Drawing.Point(8, 0)
        Me.chkCustomSub.Name = "chkCustomSub"
        Me.chkCustomSub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCustomSub.Size = New System.Drawing.Size(241, 21)
        Me.chkCustomSub.TabIndex = 0
        Me.chkCustomSub.Text = "Use custom subscription notification message"
        '
        'cboSubscription
        '
        Me.cboSubscription.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSubscription.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubscription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSubscription.Location = New System.Drawing.Point(16, 40)
        Me.cboSubscription.Name = "cboSubscription"
        Me.cboSubscription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSubscription.Size = New System.Drawing.Size(249, 21)
        Me.cboSubscription.TabIndex = 1
        '
        'cmdCreateSub
        '
        Me.cmdCreateSub.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCreateSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCreateSub.Location = New System.Drawing.Point(120, 72)
        Me.cmdCreateSub.Name = "cmdCreateSub"
        Me.cmdCreateSub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCreateSub.Size = New System.Drawing.Size(145, 25)
        Me.cmdCreateSub.TabIndex = 3
        Me.cmdCreateSub.Text = "Create new notification..."
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(185, 17)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Select message notification to use:"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(281, 41)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Custom messages can be used for the subscription and unsubscription notification" & _
            "s to users. These are plain text messages in RFC822 format."
        '
        'ppgMessages
        '
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgMessages"
        Me.Size = New System.Drawing.Size(297, 384)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame2.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
