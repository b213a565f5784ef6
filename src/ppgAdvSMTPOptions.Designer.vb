<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgAdvSMTPOptions
    Inherits GenericPropertyPageControl

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdScripting As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents frScripting As System.Windows.Forms.GroupBox
    Friend WithEvents lstSMTPCommands As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents picCommands As System.Windows.Forms.Panel
    Friend WithEvents cboInboundDeliveries As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents frInboundAuth As System.Windows.Forms.GroupBox
    Friend WithEvents chkFixHeaders As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCatchallHeader As System.Windows.Forms.CheckBox
    Friend WithEvents txtHeader As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.frScripting = New System.Windows.Forms.GroupBox()
        Me.cmdScripting = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.picCommands = New System.Windows.Forms.Panel()
        Me.lstSMTPCommands = New System.Windows.Forms.CheckedListBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.frInboundAuth = New System.Windows.Forms.GroupBox()
        Me.cboInboundDeliveries = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.chkFixHeaders = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.chkCatchallHeader = New System.Windows.Forms.CheckBox()
        Me.txtHeader = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frScripting.SuspendLayout
        Me.picCommands.SuspendLayout
        Me.frInboundAuth.SuspendLayout
        Me.Frame2.SuspendLayout
        Me.Frame1.SuspendLayout
        Me.SuspendLayout
        '
        'frScripting
        '
        Me.frScripting.Controls.Add(Me.cmdScripting)
        Me.frScripting.Controls.Add(Me.Label5)
        Me.frScripting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.frScripting.Location = New System.Drawing.Point(176, 336)
        Me.frScripting.Name = "frScripting"
        Me.frScripting.Padding = New System.Windows.Forms.Padding(0)
        Me.frScripting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frScripting.Size = New System.Drawing.Size(169, 81)
        Me.frScripting.TabIndex = 14
        Me.frScripting.TabStop = false
        Me.frScripting.Text = "External Script"
        '
        'cmdScripting
        '
        Me.cmdScripting.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdScripting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdScripting.Location = New System.Drawing.Point(32, 48)
        Me.cmdScripting.Name = "cmdScripting"
        Me.cmdScripting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdScripting.Size = New System.Drawing.Size(105, 25)
        Me.cmdScripting.TabIndex = 15
        Me.cmdScripting.Text = "Configure..."
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(145, 33)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Configure external script to execute during receiving."
        '
        'picCommands
        '
        Me.picCommands.Controls.Add(Me.lstSMTPCommands)
        Me.picCommands.Controls.Add(Me.Label17)
        Me.picCommands.Cursor = System.Windows.Forms.Cursors.Default
        Me.picCommands.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.picCommands.Location = New System.Drawing.Point(8, 336)
        Me.picCommands.Name = "picCommands"
        Me.picCommands.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picCommands.Size = New System.Drawing.Size(161, 89)
        Me.picCommands.TabIndex = 11
        Me.picCommands.TabStop = true
        '
        'lstSMTPCommands
        '
        Me.lstSMTPCommands.CheckOnClick = true
        Me.lstSMTPCommands.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSMTPCommands.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lstSMTPCommands.Location = New System.Drawing.Point(0, 16)
        Me.lstSMTPCommands.Name = "lstSMTPCommands"
        Me.lstSMTPCommands.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSMTPCommands.Size = New System.Drawing.Size(153, 64)
        Me.lstSMTPCommands.Sorted = true
        Me.lstSMTPCommands.TabIndex = 12
        '
        'Label17
        '
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label17.Location = New System.Drawing.Point(0, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(145, 17)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "Allowed SMTP Commands:"
        '
        'frInboundAuth
        '
        Me.frInboundAuth.Controls.Add(Me.cboInboundDeliveries)
        Me.frInboundAuth.Controls.Add(Me.Label4)
        Me.frInboundAuth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.frInboundAuth.Location = New System.Drawing.Point(8, 256)
        Me.frInboundAuth.Name = "frInboundAuth"
        Me.frInboundAuth.Padding = New System.Windows.Forms.Padding(0)
        Me.frInboundAuth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frInboundAuth.Size = New System.Drawing.Size(337, 73)
        Me.frInboundAuth.TabIndex = 8
        Me.frInboundAuth.TabStop = false
        Me.frInboundAuth.Text = "Inbound authentication"
        Me.frInboundAuth.Visible = false
        '
        'cboInboundDeliveries
        '
        Me.cboInboundDeliveries.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboInboundDeliveries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInboundDeliveries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboInboundDeliveries.Location = New System.Drawing.Point(16, 40)
        Me.cboInboundDeliveries.Name = "cboInboundDeliveries"
        Me.cboInboundDeliveries.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboInboundDeliveries.Size = New System.Drawing.Size(297, 21)
        Me.cboInboundDeliveries.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(193, 17)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Deliveries to local addresses:"
        '
        'Frame2
        '
        Me.Frame2.Controls.Add(Me.chkFixHeaders)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Frame2.Location = New System.Drawing.Point(8, 136)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(337, 113)
        Me.Frame2.TabIndex = 5
        Me.Frame2.TabStop = false
        Me.Frame2.Text = "Header Fixing"
        '
        'chkFixHeaders
        '
        Me.chkFixHeaders.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFixHeaders.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkFixHeaders.Location = New System.Drawing.Point(16, 72)
        Me.chkFixHeaders.Name = "chkFixHeaders"
        Me.chkFixHeaders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFixHeaders.Size = New System.Drawing.Size(297, 33)
        Me.chkFixHeaders.TabIndex = 2
        Me.chkFixHeaders.Text = "Add required headers for authenticated senders if needed"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(321, 41)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Some servers require a valid Message-ID and Date header for emails in order for t"& _ 
    "hem to be accepted. These are not always created by the email client."
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.chkCatchallHeader)
        Me.Frame1.Controls.Add(Me.txtHeader)
        Me.Frame1.Controls.Add(Me.Label3)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(336, 121)
        Me.Frame1.TabIndex = 3
        Me.Frame1.TabStop = false
        Me.Frame1.Text = "Alternate catch-all header"
        '
        'chkCatchallHeader
        '
        Me.chkCatchallHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCatchallHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkCatchallHeader.Location = New System.Drawing.Point(16, 64)
        Me.chkCatchallHeader.Name = "chkCatchallHeader"
        Me.chkCatchallHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCatchallHeader.Size = New System.Drawing.Size(185, 17)
        Me.chkCatchallHeader.TabIndex = 0
        Me.chkCatchallHeader.Text = "Enable alternate catch-all header"
        '
        'txtHeader
        '
        Me.txtHeader.AcceptsReturn = true
        Me.txtHeader.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtHeader.Location = New System.Drawing.Point(88, 88)
        Me.txtHeader.MaxLength = 0
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHeader.Size = New System.Drawing.Size(153, 19)
        Me.txtHeader.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.Location = New System.Drawing.Point(40, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(49, 17)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Header:"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(297, 49)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = ("By default the addressees for a message going to the catch-all address is written "& _ 
            "to the Received header. You can specify your own header item to write to.")
        '
        'ppgAdvSMTPOptions
        '
        Me.Controls.Add(Me.frScripting)
        Me.Controls.Add(Me.picCommands)
        Me.Controls.Add(Me.frInboundAuth)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Name = "ppgAdvSMTPOptions"
        Me.Size = New System.Drawing.Size(353, 423)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit
        Me.frScripting.ResumeLayout(false)
        Me.picCommands.ResumeLayout(false)
        Me.frInboundAuth.ResumeLayout(false)
        Me.Frame2.ResumeLayout(false)
        Me.Frame1.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
End Class
