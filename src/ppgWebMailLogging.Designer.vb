<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgWebMailLogging
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Friend WithEvents cboLoggingStatus As System.Windows.Forms.ComboBox

    Friend WithEvents chkLogging As System.Windows.Forms.CheckBox
    Friend WithEvents lblLogPath As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblLoggingStatus As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblLoggingDescription As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgWebMailLogging))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.chkLogItem12 = New System.Windows.Forms.CheckBox
		Me.chkLogItem11 = New System.Windows.Forms.CheckBox
		Me.chkLogItem10 = New System.Windows.Forms.CheckBox
		Me.chkLogItem9 = New System.Windows.Forms.CheckBox
		Me.chkLogItem8 = New System.Windows.Forms.CheckBox
		Me.chkLogItem7 = New System.Windows.Forms.CheckBox
		Me.chkLogItem6 = New System.Windows.Forms.CheckBox
		Me.chkLogItem5 = New System.Windows.Forms.CheckBox
		Me.chkLogItem4 = New System.Windows.Forms.CheckBox
		Me.chkLogItem3 = New System.Windows.Forms.CheckBox
		Me.chkLogItem2 = New System.Windows.Forms.CheckBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.chkLogItem1 = New System.Windows.Forms.CheckBox
		Me.cboLoggingStatus = New System.Windows.Forms.ComboBox
		Me.chkLogging = New System.Windows.Forms.CheckBox
		Me.lblLogPath = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblLoggingStatus = New System.Windows.Forms.Label
		Me.lblLoggingDescription = New System.Windows.Forms.Label
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame2.SuspendLayout()
		Me.SuspendLayout()
		'
		'Frame2
		'
		Me.Frame2.Controls.Add(Me.chkLogItem12)
		Me.Frame2.Controls.Add(Me.chkLogItem11)
		Me.Frame2.Controls.Add(Me.chkLogItem10)
		Me.Frame2.Controls.Add(Me.chkLogItem9)
		Me.Frame2.Controls.Add(Me.chkLogItem8)
		Me.Frame2.Controls.Add(Me.chkLogItem7)
		Me.Frame2.Controls.Add(Me.chkLogItem6)
		Me.Frame2.Controls.Add(Me.chkLogItem5)
		Me.Frame2.Controls.Add(Me.chkLogItem4)
		Me.Frame2.Controls.Add(Me.chkLogItem3)
		Me.Frame2.Controls.Add(Me.chkLogItem2)
		Me.Frame2.Controls.Add(Me.Label2)
		Me.Frame2.Controls.Add(Me.chkLogItem1)
		Me.Frame2.Controls.Add(Me.cboLoggingStatus)
		Me.Frame2.Controls.Add(Me.chkLogging)
		Me.Frame2.Controls.Add(Me.lblLogPath)
		Me.Frame2.Controls.Add(Me.Label1)
		Me.Frame2.Controls.Add(Me.lblLoggingStatus)
		Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame2.Location = New System.Drawing.Point(9, 69)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(329, 314)
		Me.Frame2.TabIndex = 0
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Logging"
		'
		'chkLogItem12
		'
		Me.chkLogItem12.AutoSize = True
		Me.chkLogItem12.Location = New System.Drawing.Point(182, 222)
		Me.chkLogItem12.Name = "chkLogItem12"
		Me.chkLogItem12.Size = New System.Drawing.Size(112, 17)
		Me.chkLogItem12.TabIndex = 23
		Me.chkLogItem12.Text = "Debug information"
		Me.chkLogItem12.UseVisualStyleBackColor = True
		'
		'chkLogItem11
		'
		Me.chkLogItem11.AutoSize = True
		Me.chkLogItem11.Location = New System.Drawing.Point(182, 199)
		Me.chkLogItem11.Name = "chkLogItem11"
		Me.chkLogItem11.Size = New System.Drawing.Size(53, 17)
		Me.chkLogItem11.TabIndex = 22
		Me.chkLogItem11.Text = "Errors"
		Me.chkLogItem11.UseVisualStyleBackColor = True
		'
		'chkLogItem10
		'
		Me.chkLogItem10.AutoSize = True
		Me.chkLogItem10.Location = New System.Drawing.Point(182, 176)
		Me.chkLogItem10.Name = "chkLogItem10"
		Me.chkLogItem10.Size = New System.Drawing.Size(98, 17)
		Me.chkLogItem10.TabIndex = 21
		Me.chkLogItem10.Text = "Moving an item"
		Me.chkLogItem10.UseVisualStyleBackColor = True
		'
		'chkLogItem9
		'
		Me.chkLogItem9.AutoSize = True
		Me.chkLogItem9.Location = New System.Drawing.Point(182, 153)
		Me.chkLogItem9.Name = "chkLogItem9"
		Me.chkLogItem9.Size = New System.Drawing.Size(102, 17)
		Me.chkLogItem9.TabIndex = 20
		Me.chkLogItem9.Text = "Deleting an item"
		Me.chkLogItem9.UseVisualStyleBackColor = True
		'
		'chkLogItem8
		'
		Me.chkLogItem8.AutoSize = True
		Me.chkLogItem8.Location = New System.Drawing.Point(182, 130)
		Me.chkLogItem8.Name = "chkLogItem8"
		Me.chkLogItem8.Size = New System.Drawing.Size(132, 17)
		Me.chkLogItem8.TabIndex = 19
		Me.chkLogItem8.Text = "Get message summary"
		Me.chkLogItem8.UseVisualStyleBackColor = True
		'
		'chkLogItem7
		'
		Me.chkLogItem7.AutoSize = True
		Me.chkLogItem7.Location = New System.Drawing.Point(182, 107)
		Me.chkLogItem7.Name = "chkLogItem7"
		Me.chkLogItem7.Size = New System.Drawing.Size(121, 17)
		Me.chkLogItem7.TabIndex = 18
		Me.chkLogItem7.Text = "Get message details"
		Me.chkLogItem7.UseVisualStyleBackColor = True
		'
		'chkLogItem6
		'
		Me.chkLogItem6.AutoSize = True
		Me.chkLogItem6.Location = New System.Drawing.Point(18, 222)
		Me.chkLogItem6.Name = "chkLogItem6"
		Me.chkLogItem6.Size = New System.Drawing.Size(142, 17)
		Me.chkLogItem6.TabIndex = 17
		Me.chkLogItem6.Text = "Getting mailbox summary"
		Me.chkLogItem6.UseVisualStyleBackColor = True
		'
		'chkLogItem5
		'
		Me.chkLogItem5.AutoSize = True
		Me.chkLogItem5.Location = New System.Drawing.Point(18, 199)
		Me.chkLogItem5.Name = "chkLogItem5"
		Me.chkLogItem5.Size = New System.Drawing.Size(111, 17)
		Me.chkLogItem5.TabIndex = 16
		Me.chkLogItem5.Text = "Reading message"
		Me.chkLogItem5.UseVisualStyleBackColor = True
		'
		'chkLogItem4
		'
		Me.chkLogItem4.AutoSize = True
		Me.chkLogItem4.Location = New System.Drawing.Point(18, 176)
		Me.chkLogItem4.Name = "chkLogItem4"
		Me.chkLogItem4.Size = New System.Drawing.Size(110, 17)
		Me.chkLogItem4.TabIndex = 15
		Me.chkLogItem4.Text = "Sending message"
		Me.chkLogItem4.UseVisualStyleBackColor = True
		'
		'chkLogItem3
		'
		Me.chkLogItem3.AutoSize = True
		Me.chkLogItem3.Location = New System.Drawing.Point(18, 153)
		Me.chkLogItem3.Name = "chkLogItem3"
		Me.chkLogItem3.Size = New System.Drawing.Size(90, 17)
		Me.chkLogItem3.TabIndex = 14
		Me.chkLogItem3.Text = "Listing folders"
		Me.chkLogItem3.UseVisualStyleBackColor = True
		'
		'chkLogItem2
		'
		Me.chkLogItem2.AutoSize = True
		Me.chkLogItem2.Location = New System.Drawing.Point(18, 130)
		Me.chkLogItem2.Name = "chkLogItem2"
		Me.chkLogItem2.Size = New System.Drawing.Size(106, 17)
		Me.chkLogItem2.TabIndex = 13
		Me.chkLogItem2.Text = "Listing messages"
		Me.chkLogItem2.UseVisualStyleBackColor = True
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(15, 82)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(64, 13)
		Me.Label2.TabIndex = 12
		Me.Label2.Text = "Items to log:"
		'
		'chkLogItem1
		'
		Me.chkLogItem1.AutoSize = True
		Me.chkLogItem1.Location = New System.Drawing.Point(18, 107)
		Me.chkLogItem1.Name = "chkLogItem1"
		Me.chkLogItem1.Size = New System.Drawing.Size(108, 17)
		Me.chkLogItem1.TabIndex = 11
		Me.chkLogItem1.Text = "Successful logins"
		Me.chkLogItem1.UseVisualStyleBackColor = True
		'
		'cboLoggingStatus
		'
		Me.cboLoggingStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboLoggingStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboLoggingStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboLoggingStatus.Location = New System.Drawing.Point(102, 45)
		Me.cboLoggingStatus.Name = "cboLoggingStatus"
		Me.cboLoggingStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboLoggingStatus.Size = New System.Drawing.Size(202, 21)
		Me.cboLoggingStatus.TabIndex = 7
		'
		'chkLogging
		'
		Me.chkLogging.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLogging.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkLogging.Location = New System.Drawing.Point(8, 24)
		Me.chkLogging.Name = "chkLogging"
		Me.chkLogging.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLogging.Size = New System.Drawing.Size(209, 17)
		Me.chkLogging.TabIndex = 2
		Me.chkLogging.Text = "Enable web mail logging"
		Me.chkLogging.Visible = False
		'
		'lblLogPath
		'
		Me.lblLogPath.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLogPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLogPath.Location = New System.Drawing.Point(5, 280)
		Me.lblLogPath.Name = "lblLogPath"
		Me.lblLogPath.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLogPath.Size = New System.Drawing.Size(305, 17)
		Me.lblLogPath.TabIndex = 10
		'
		'Label1
		'
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(5, 264)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(169, 17)
		Me.Label1.TabIndex = 9
		Me.Label1.Text = "Log files are stored:"
		'
		'lblLoggingStatus
		'
		Me.lblLoggingStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLoggingStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLoggingStatus.Location = New System.Drawing.Point(15, 48)
		Me.lblLoggingStatus.Name = "lblLoggingStatus"
		Me.lblLoggingStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLoggingStatus.Size = New System.Drawing.Size(91, 13)
		Me.lblLoggingStatus.TabIndex = 8
		Me.lblLoggingStatus.Text = "Logging Status:"
		'
		'lblLoggingDescription
		'
		Me.lblLoggingDescription.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLoggingDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLoggingDescription.Location = New System.Drawing.Point(12, 9)
		Me.lblLoggingDescription.Name = "lblLoggingDescription"
		Me.lblLoggingDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLoggingDescription.Size = New System.Drawing.Size(331, 55)
		Me.lblLoggingDescription.TabIndex = 6
		Me.lblLoggingDescription.Text = resources.GetString("lblLoggingDescription.Text")
		'
		'ppgWebMailLogging
		'
		Me.Controls.Add(Me.Frame2)
		Me.Controls.Add(Me.lblLoggingDescription)
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Name = "ppgWebMailLogging"
		Me.Size = New System.Drawing.Size(347, 414)
		CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents chkLogItem12 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogItem11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogItem10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogItem9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogItem8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogItem7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogItem6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogItem5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogItem4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogItem3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLogItem2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkLogItem1 As System.Windows.Forms.CheckBox
#End Region

End Class
