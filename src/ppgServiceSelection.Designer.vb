<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ppgServiceSelection
    Inherits GenericPropertyPageControl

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lstSMTPStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lstPOPStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lstHTTPMailStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lstWebMailStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lstIMAPStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblSMTPService As System.Windows.Forms.Label
    Friend WithEvents lblPOPService As System.Windows.Forms.Label
    Friend WithEvents lblHTTPMailService As System.Windows.Forms.Label
    Friend WithEvents lblWebMailService As System.Windows.Forms.Label
    Friend WithEvents lblIMAPService As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgServiceSelection))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip()
        Me.lstSMTPStatus = New System.Windows.Forms.ComboBox()
        Me.lstPOPStatus = New System.Windows.Forms.ComboBox()
        Me.lstHTTPMailStatus = New System.Windows.Forms.ComboBox()
        Me.lstWebMailStatus = New System.Windows.Forms.ComboBox()
        Me.lstIMAPStatus = New System.Windows.Forms.ComboBox()
        Me.lblSMTPService = New System.Windows.Forms.Label()
        Me.lblPOPService = New System.Windows.Forms.Label()
        Me.lblHTTPMailService = New System.Windows.Forms.Label()
        Me.lblWebMailService = New System.Windows.Forms.Label()
        Me.lblIMAPService = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblActiveSync = New System.Windows.Forms.Label()
        Me.lstActiveSyncStatus = New System.Windows.Forms.ComboBox()
        Me.lstMAPIStatus = New System.Windows.Forms.ComboBox()
        Me.lblMAPI = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblChat = New System.Windows.Forms.Label()
        Me.lstChatStatus = New System.Windows.Forms.ComboBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstSMTPStatus
        '
        Me.lstSMTPStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSMTPStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstSMTPStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSMTPStatus.Location = New System.Drawing.Point(104, 3)
        Me.lstSMTPStatus.Name = "lstSMTPStatus"
        Me.lstSMTPStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSMTPStatus.Size = New System.Drawing.Size(146, 21)
        Me.lstSMTPStatus.TabIndex = 4
        '
        'lstPOPStatus
        '
        Me.lstPOPStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstPOPStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstPOPStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPOPStatus.Location = New System.Drawing.Point(104, 30)
        Me.lstPOPStatus.Name = "lstPOPStatus"
        Me.lstPOPStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstPOPStatus.Size = New System.Drawing.Size(146, 21)
        Me.lstPOPStatus.TabIndex = 3
        '
        'lstHTTPMailStatus
        '
        Me.lstHTTPMailStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstHTTPMailStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstHTTPMailStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstHTTPMailStatus.Location = New System.Drawing.Point(104, 57)
        Me.lstHTTPMailStatus.Name = "lstHTTPMailStatus"
        Me.lstHTTPMailStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstHTTPMailStatus.Size = New System.Drawing.Size(146, 21)
        Me.lstHTTPMailStatus.TabIndex = 2
        '
        'lstWebMailStatus
        '
        Me.lstWebMailStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstWebMailStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstWebMailStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstWebMailStatus.Location = New System.Drawing.Point(104, 84)
        Me.lstWebMailStatus.Name = "lstWebMailStatus"
        Me.lstWebMailStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstWebMailStatus.Size = New System.Drawing.Size(146, 21)
        Me.lstWebMailStatus.TabIndex = 1
        '
        'lstIMAPStatus
        '
        Me.lstIMAPStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstIMAPStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstIMAPStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstIMAPStatus.Location = New System.Drawing.Point(104, 111)
        Me.lstIMAPStatus.Name = "lstIMAPStatus"
        Me.lstIMAPStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstIMAPStatus.Size = New System.Drawing.Size(146, 21)
        Me.lstIMAPStatus.TabIndex = 0
        '
        'lblSMTPService
        '
        Me.lblSMTPService.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSMTPService.AutoSize = True
        Me.lblSMTPService.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSMTPService.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSMTPService.Location = New System.Drawing.Point(3, 7)
        Me.lblSMTPService.Name = "lblSMTPService"
        Me.lblSMTPService.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSMTPService.Size = New System.Drawing.Size(77, 13)
        Me.lblSMTPService.TabIndex = 10
        Me.lblSMTPService.Text = "SMTP service:"
        Me.lblSMTPService.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPOPService
        '
        Me.lblPOPService.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblPOPService.AutoSize = True
        Me.lblPOPService.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPOPService.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPOPService.Location = New System.Drawing.Point(3, 34)
        Me.lblPOPService.Name = "lblPOPService"
        Me.lblPOPService.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPOPService.Size = New System.Drawing.Size(69, 13)
        Me.lblPOPService.TabIndex = 9
        Me.lblPOPService.Text = "POP service:"
        Me.lblPOPService.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHTTPMailService
        '
        Me.lblHTTPMailService.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblHTTPMailService.AutoSize = True
        Me.lblHTTPMailService.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHTTPMailService.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHTTPMailService.Location = New System.Drawing.Point(3, 61)
        Me.lblHTTPMailService.Name = "lblHTTPMailService"
        Me.lblHTTPMailService.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHTTPMailService.Size = New System.Drawing.Size(95, 13)
        Me.lblHTTPMailService.TabIndex = 8
        Me.lblHTTPMailService.Text = "HTTPMail service:"
        Me.lblHTTPMailService.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWebMailService
        '
        Me.lblWebMailService.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblWebMailService.AutoSize = True
        Me.lblWebMailService.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWebMailService.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWebMailService.Location = New System.Drawing.Point(3, 88)
        Me.lblWebMailService.Name = "lblWebMailService"
        Me.lblWebMailService.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWebMailService.Size = New System.Drawing.Size(91, 13)
        Me.lblWebMailService.TabIndex = 7
        Me.lblWebMailService.Text = "Web mail service:"
        Me.lblWebMailService.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIMAPService
        '
        Me.lblIMAPService.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblIMAPService.AutoSize = True
        Me.lblIMAPService.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIMAPService.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIMAPService.Location = New System.Drawing.Point(3, 115)
        Me.lblIMAPService.Name = "lblIMAPService"
        Me.lblIMAPService.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIMAPService.Size = New System.Drawing.Size(73, 13)
        Me.lblIMAPService.TabIndex = 6
        Me.lblIMAPService.Text = "IMAP service:"
        Me.lblIMAPService.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(295, 94)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = resources.GetString("Label6.Text")
        '
        'lblActiveSync
        '
        Me.lblActiveSync.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblActiveSync.AutoSize = True
        Me.lblActiveSync.Location = New System.Drawing.Point(3, 169)
        Me.lblActiveSync.Name = "lblActiveSync"
        Me.lblActiveSync.Size = New System.Drawing.Size(94, 13)
        Me.lblActiveSync.TabIndex = 11
        Me.lblActiveSync.Text = "ActiveSync (EAS):"
        Me.lblActiveSync.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstActiveSyncStatus
        '
        Me.lstActiveSyncStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstActiveSyncStatus.FormattingEnabled = True
        Me.lstActiveSyncStatus.Location = New System.Drawing.Point(104, 165)
        Me.lstActiveSyncStatus.Name = "lstActiveSyncStatus"
        Me.lstActiveSyncStatus.Size = New System.Drawing.Size(146, 21)
        Me.lstActiveSyncStatus.TabIndex = 12
        '
        'lstMAPIStatus
        '
        Me.lstMAPIStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstMAPIStatus.FormattingEnabled = True
        Me.lstMAPIStatus.Location = New System.Drawing.Point(104, 138)
        Me.lstMAPIStatus.Name = "lstMAPIStatus"
        Me.lstMAPIStatus.Size = New System.Drawing.Size(146, 21)
        Me.lstMAPIStatus.TabIndex = 14
        '
        'lblMAPI
        '
        Me.lblMAPI.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblMAPI.AutoSize = True
        Me.lblMAPI.Location = New System.Drawing.Point(3, 142)
        Me.lblMAPI.Name = "lblMAPI"
        Me.lblMAPI.Size = New System.Drawing.Size(73, 13)
        Me.lblMAPI.TabIndex = 13
        Me.lblMAPI.Text = "MAPI service:"
        Me.lblMAPI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblChat, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.lstChatStatus, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSMTPService, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lstSMTPStatus, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPOPService, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstPOPStatus, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblHTTPMailService, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstIMAPStatus, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lstWebMailStatus, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblIMAPService, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lstHTTPMailStatus, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblWebMailService, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblMAPI, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblActiveSync, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lstMAPIStatus, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lstActiveSyncStatus, 1, 6)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(21, 105)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(261, 214)
        Me.TableLayoutPanel1.TabIndex = 15
        '
        'lblChat
        '
        Me.lblChat.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblChat.AutoSize = True
        Me.lblChat.Location = New System.Drawing.Point(3, 195)
        Me.lblChat.Name = "lblChat"
        Me.lblChat.Size = New System.Drawing.Size(71, 13)
        Me.lblChat.TabIndex = 15
        Me.lblChat.Text = "Chat (XMPP):"
        Me.lblChat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstChatStatus
        '
        Me.lstChatStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstChatStatus.FormattingEnabled = True
        Me.lstChatStatus.Location = New System.Drawing.Point(104, 192)
        Me.lstChatStatus.Name = "lstChatStatus"
        Me.lstChatStatus.Size = New System.Drawing.Size(146, 21)
        Me.lstChatStatus.TabIndex = 16
        '
        'ppgServiceSelection
        '
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label6)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgServiceSelection"
        Me.Size = New System.Drawing.Size(307, 322)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblActiveSync As System.Windows.Forms.Label
    Friend WithEvents lstActiveSyncStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lstMAPIStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblMAPI As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblChat As System.Windows.Forms.Label
    Friend WithEvents lstChatStatus As System.Windows.Forms.ComboBox

End Class
