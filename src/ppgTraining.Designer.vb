<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgTraining
	Inherits GenericPropertyPageControl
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
	Friend WithEvents chkEnabled As System.Windows.Forms.CheckBox
	Friend WithEvents cmdEditHam As System.Windows.Forms.Button
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdEditHoneyPot As System.Windows.Forms.Button
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgTraining))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkEnabled = New System.Windows.Forms.CheckBox
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.cmdEditHam = New System.Windows.Forms.Button
		Me.Label2 = New System.Windows.Forms.Label
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.cmdEditHoneyPot = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame2.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.SuspendLayout()
		'
		'chkEnabled
		'
		Me.chkEnabled.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkEnabled.Location = New System.Drawing.Point(8, 64)
		Me.chkEnabled.Name = "chkEnabled"
		Me.chkEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkEnabled.Size = New System.Drawing.Size(305, 17)
		Me.chkEnabled.TabIndex = 0
		Me.chkEnabled.Text = "Enable auto-training"
		'
		'Frame2
		'
		Me.Frame2.Controls.Add(Me.cmdEditHam)
		Me.Frame2.Controls.Add(Me.Label2)
		Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.Location = New System.Drawing.Point(8, 256)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(321, 137)
		Me.Frame2.TabIndex = 4
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Ham Addresses"
		'
		'cmdEditHam
		'
		Me.cmdEditHam.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEditHam.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdEditHam.Location = New System.Drawing.Point(112, 96)
		Me.cmdEditHam.Name = "cmdEditHam"
		Me.cmdEditHam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEditHam.Size = New System.Drawing.Size(97, 25)
		Me.cmdEditHam.TabIndex = 2
		Me.cmdEditHam.Text = "Edit address list..."
		'
		'Label2
		'
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(8, 24)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(305, 73)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = resources.GetString("Label2.Text")
		'
		'Frame1
		'
		Me.Frame1.Controls.Add(Me.cmdEditHoneyPot)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.Location = New System.Drawing.Point(8, 128)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(321, 121)
		Me.Frame1.TabIndex = 3
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Spam Honeypot Email Addresses"
		'
		'cmdEditHoneyPot
		'
		Me.cmdEditHoneyPot.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEditHoneyPot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdEditHoneyPot.Location = New System.Drawing.Point(112, 80)
		Me.cmdEditHoneyPot.Name = "cmdEditHoneyPot"
		Me.cmdEditHoneyPot.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEditHoneyPot.Size = New System.Drawing.Size(97, 25)
		Me.cmdEditHoneyPot.TabIndex = 1
		Me.cmdEditHoneyPot.Text = "Edit address list..."
		'
		'Label1
		'
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(8, 24)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(297, 57)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "Honeypot addresses are email addresses which do not receive valid email. The Baye" & _
			"sian filter can use emails sent to honeypot addresses to train the Bayesian filt" & _
			"er automatically."
		'
		'Label4
		'
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.Location = New System.Drawing.Point(8, 88)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(321, 33)
		Me.Label4.TabIndex = 8
		Me.Label4.Text = "Note: In order to train you must also have a filter configured with a Bayesian cr" & _
			"iteria enabled."
		'
		'Label3
		'
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.Location = New System.Drawing.Point(8, 8)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(329, 41)
		Me.Label3.TabIndex = 7
		Me.Label3.Text = "CylaTia can auto-train the Bayesian filter by sampling good and bad email pass" & _
			"ing through the server. To do this, good and bad email addresses need to be nom" & _
			"inated."
		'
		'ppgTraining
		'
		Me.Controls.Add(Me.chkEnabled)
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Name = "ppgTraining"
		Me.Size = New System.Drawing.Size(341, 404)
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame2.ResumeLayout(False)
		Me.Frame1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
