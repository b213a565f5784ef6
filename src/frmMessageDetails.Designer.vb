<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMessageDetails
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMessageDetails))
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel
        Me.CloseWindowButton = New System.Windows.Forms.Button
        Me.MessageDetailsContainer = New System.Windows.Forms.GroupBox
        Me.MessageDetailsLayout = New System.Windows.Forms.TableLayoutPanel
        Me.txtAuthenticationStatus = New System.Windows.Forms.TextBox
        Me.txtPostoffice = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SenderLabel = New System.Windows.Forms.Label
        Me.RecipientsLabel = New System.Windows.Forms.Label
        Me.RetryCountLabel = New System.Windows.Forms.Label
        Me.StatusLabel = New System.Windows.Forms.Label
        Me.PriorityLabel = New System.Windows.Forms.Label
        Me.CreatedLabel = New System.Windows.Forms.Label
        Me.NextSendTimeLabel = New System.Windows.Forms.Label
        Me.SenderTextBox = New System.Windows.Forms.TextBox
        Me.RecipientsTexBox = New System.Windows.Forms.TextBox
        Me.RetryCountTextBox = New System.Windows.Forms.TextBox
        Me.StatusTextBox = New System.Windows.Forms.TextBox
        Me.PriorityTextBox = New System.Windows.Forms.TextBox
        Me.CreatedTextBox = New System.Windows.Forms.TextBox
        Me.NextSendTimeTextBox = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtClientIP = New System.Windows.Forms.TextBox
        Me.cmdBlock = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtMailbox = New System.Windows.Forms.TextBox
        Me.cmdDisable = New System.Windows.Forms.Button
        Me.ViewButton = New System.Windows.Forms.Button
        Me.cmdSendHistory = New System.Windows.Forms.Button
        Me.cmDelete = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtFilename = New System.Windows.Forms.TextBox
        Me.RootLayout.SuspendLayout()
        Me.MessageDetailsContainer.SuspendLayout()
        Me.MessageDetailsLayout.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 4
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.RootLayout.Controls.Add(Me.CloseWindowButton, 3, 1)
        Me.RootLayout.Controls.Add(Me.MessageDetailsContainer, 0, 0)
        Me.RootLayout.Controls.Add(Me.ViewButton, 0, 1)
        Me.RootLayout.Controls.Add(Me.cmdSendHistory, 1, 1)
        Me.RootLayout.Controls.Add(Me.cmDelete, 2, 1)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(0, 0)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 2
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.Size = New System.Drawing.Size(685, 391)
        Me.RootLayout.TabIndex = 0
        '
        'CloseWindowButton
        '
        Me.CloseWindowButton.Location = New System.Drawing.Point(607, 362)
        Me.CloseWindowButton.Name = "CloseWindowButton"
        Me.CloseWindowButton.Size = New System.Drawing.Size(75, 26)
        Me.CloseWindowButton.TabIndex = 1
        Me.CloseWindowButton.Text = "Close"
        Me.CloseWindowButton.UseVisualStyleBackColor = True
        '
        'MessageDetailsContainer
        '
        Me.RootLayout.SetColumnSpan(Me.MessageDetailsContainer, 4)
        Me.MessageDetailsContainer.Controls.Add(Me.MessageDetailsLayout)
        Me.MessageDetailsContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MessageDetailsContainer.Location = New System.Drawing.Point(3, 3)
        Me.MessageDetailsContainer.Name = "MessageDetailsContainer"
        Me.MessageDetailsContainer.Size = New System.Drawing.Size(679, 353)
        Me.MessageDetailsContainer.TabIndex = 2
        Me.MessageDetailsContainer.TabStop = False
        Me.MessageDetailsContainer.Text = "Message Details"
        '
        'MessageDetailsLayout
        '
        Me.MessageDetailsLayout.ColumnCount = 2
        Me.MessageDetailsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.MessageDetailsLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MessageDetailsLayout.Controls.Add(Me.txtFilename, 1, 0)
        Me.MessageDetailsLayout.Controls.Add(Me.Label5, 0, 0)
        Me.MessageDetailsLayout.Controls.Add(Me.txtAuthenticationStatus, 1, 11)
        Me.MessageDetailsLayout.Controls.Add(Me.txtPostoffice, 1, 9)
        Me.MessageDetailsLayout.Controls.Add(Me.Label2, 0, 9)
        Me.MessageDetailsLayout.Controls.Add(Me.Label1, 0, 8)
        Me.MessageDetailsLayout.Controls.Add(Me.SenderLabel, 0, 1)
        Me.MessageDetailsLayout.Controls.Add(Me.RecipientsLabel, 0, 2)
        Me.MessageDetailsLayout.Controls.Add(Me.RetryCountLabel, 0, 3)
        Me.MessageDetailsLayout.Controls.Add(Me.StatusLabel, 0, 4)
        Me.MessageDetailsLayout.Controls.Add(Me.PriorityLabel, 0, 5)
        Me.MessageDetailsLayout.Controls.Add(Me.CreatedLabel, 0, 6)
        Me.MessageDetailsLayout.Controls.Add(Me.NextSendTimeLabel, 0, 7)
        Me.MessageDetailsLayout.Controls.Add(Me.SenderTextBox, 1, 1)
        Me.MessageDetailsLayout.Controls.Add(Me.RecipientsTexBox, 1, 2)
        Me.MessageDetailsLayout.Controls.Add(Me.RetryCountTextBox, 1, 3)
        Me.MessageDetailsLayout.Controls.Add(Me.StatusTextBox, 1, 4)
        Me.MessageDetailsLayout.Controls.Add(Me.PriorityTextBox, 1, 5)
        Me.MessageDetailsLayout.Controls.Add(Me.CreatedTextBox, 1, 6)
        Me.MessageDetailsLayout.Controls.Add(Me.NextSendTimeTextBox, 1, 7)
        Me.MessageDetailsLayout.Controls.Add(Me.Label3, 0, 10)
        Me.MessageDetailsLayout.Controls.Add(Me.Label4, 0, 11)
        Me.MessageDetailsLayout.Controls.Add(Me.Panel1, 1, 8)
        Me.MessageDetailsLayout.Controls.Add(Me.Panel2, 1, 10)
        Me.MessageDetailsLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MessageDetailsLayout.Location = New System.Drawing.Point(3, 16)
        Me.MessageDetailsLayout.Name = "MessageDetailsLayout"
        Me.MessageDetailsLayout.RowCount = 14
        Me.MessageDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MessageDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MessageDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MessageDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MessageDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MessageDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MessageDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MessageDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MessageDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MessageDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MessageDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MessageDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MessageDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.MessageDetailsLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MessageDetailsLayout.Size = New System.Drawing.Size(673, 334)
        Me.MessageDetailsLayout.TabIndex = 0
        '
        'txtAuthenticationStatus
        '
        Me.txtAuthenticationStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtAuthenticationStatus.Location = New System.Drawing.Point(120, 289)
        Me.txtAuthenticationStatus.Name = "txtAuthenticationStatus"
        Me.txtAuthenticationStatus.ReadOnly = True
        Me.txtAuthenticationStatus.Size = New System.Drawing.Size(550, 20)
        Me.txtAuthenticationStatus.TabIndex = 21
        '
        'txtPostoffice
        '
        Me.txtPostoffice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPostoffice.Location = New System.Drawing.Point(120, 237)
        Me.txtPostoffice.Name = "txtPostoffice"
        Me.txtPostoffice.ReadOnly = True
        Me.txtPostoffice.Size = New System.Drawing.Size(550, 20)
        Me.txtPostoffice.TabIndex = 17
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(3, 234)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 26)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Postoffice:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(3, 208)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 26)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Client IP:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SenderLabel
        '
        Me.SenderLabel.AutoSize = True
        Me.SenderLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SenderLabel.Location = New System.Drawing.Point(3, 26)
        Me.SenderLabel.Name = "SenderLabel"
        Me.SenderLabel.Size = New System.Drawing.Size(111, 26)
        Me.SenderLabel.TabIndex = 0
        Me.SenderLabel.Text = "Sender:"
        Me.SenderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RecipientsLabel
        '
        Me.RecipientsLabel.AutoSize = True
        Me.RecipientsLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RecipientsLabel.Location = New System.Drawing.Point(3, 52)
        Me.RecipientsLabel.Name = "RecipientsLabel"
        Me.RecipientsLabel.Size = New System.Drawing.Size(111, 26)
        Me.RecipientsLabel.TabIndex = 1
        Me.RecipientsLabel.Text = "Recipients:"
        Me.RecipientsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RetryCountLabel
        '
        Me.RetryCountLabel.AutoSize = True
        Me.RetryCountLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RetryCountLabel.Location = New System.Drawing.Point(3, 78)
        Me.RetryCountLabel.Name = "RetryCountLabel"
        Me.RetryCountLabel.Size = New System.Drawing.Size(111, 26)
        Me.RetryCountLabel.TabIndex = 2
        Me.RetryCountLabel.Text = "Retry Count:"
        Me.RetryCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusLabel.Location = New System.Drawing.Point(3, 104)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(111, 26)
        Me.StatusLabel.TabIndex = 3
        Me.StatusLabel.Text = "Status:"
        Me.StatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PriorityLabel
        '
        Me.PriorityLabel.AutoSize = True
        Me.PriorityLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PriorityLabel.Location = New System.Drawing.Point(3, 130)
        Me.PriorityLabel.Name = "PriorityLabel"
        Me.PriorityLabel.Size = New System.Drawing.Size(111, 26)
        Me.PriorityLabel.TabIndex = 4
        Me.PriorityLabel.Text = "Priority:"
        Me.PriorityLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CreatedLabel
        '
        Me.CreatedLabel.AutoSize = True
        Me.CreatedLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CreatedLabel.Location = New System.Drawing.Point(3, 156)
        Me.CreatedLabel.Name = "CreatedLabel"
        Me.CreatedLabel.Size = New System.Drawing.Size(111, 26)
        Me.CreatedLabel.TabIndex = 5
        Me.CreatedLabel.Text = "Created:"
        Me.CreatedLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NextSendTimeLabel
        '
        Me.NextSendTimeLabel.AutoSize = True
        Me.NextSendTimeLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NextSendTimeLabel.Location = New System.Drawing.Point(3, 182)
        Me.NextSendTimeLabel.Name = "NextSendTimeLabel"
        Me.NextSendTimeLabel.Size = New System.Drawing.Size(111, 26)
        Me.NextSendTimeLabel.TabIndex = 6
        Me.NextSendTimeLabel.Text = "Next send time:"
        Me.NextSendTimeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SenderTextBox
        '
        Me.SenderTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SenderTextBox.Location = New System.Drawing.Point(120, 29)
        Me.SenderTextBox.Name = "SenderTextBox"
        Me.SenderTextBox.ReadOnly = True
        Me.SenderTextBox.Size = New System.Drawing.Size(550, 20)
        Me.SenderTextBox.TabIndex = 7
        '
        'RecipientsTexBox
        '
        Me.RecipientsTexBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RecipientsTexBox.Location = New System.Drawing.Point(120, 55)
        Me.RecipientsTexBox.Name = "RecipientsTexBox"
        Me.RecipientsTexBox.ReadOnly = True
        Me.RecipientsTexBox.Size = New System.Drawing.Size(550, 20)
        Me.RecipientsTexBox.TabIndex = 8
        '
        'RetryCountTextBox
        '
        Me.RetryCountTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RetryCountTextBox.Location = New System.Drawing.Point(120, 81)
        Me.RetryCountTextBox.Name = "RetryCountTextBox"
        Me.RetryCountTextBox.ReadOnly = True
        Me.RetryCountTextBox.Size = New System.Drawing.Size(550, 20)
        Me.RetryCountTextBox.TabIndex = 9
        '
        'StatusTextBox
        '
        Me.StatusTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusTextBox.Location = New System.Drawing.Point(120, 107)
        Me.StatusTextBox.Name = "StatusTextBox"
        Me.StatusTextBox.ReadOnly = True
        Me.StatusTextBox.Size = New System.Drawing.Size(550, 20)
        Me.StatusTextBox.TabIndex = 10
        '
        'PriorityTextBox
        '
        Me.PriorityTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PriorityTextBox.Location = New System.Drawing.Point(120, 133)
        Me.PriorityTextBox.Name = "PriorityTextBox"
        Me.PriorityTextBox.ReadOnly = True
        Me.PriorityTextBox.Size = New System.Drawing.Size(550, 20)
        Me.PriorityTextBox.TabIndex = 11
        '
        'CreatedTextBox
        '
        Me.CreatedTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CreatedTextBox.Location = New System.Drawing.Point(120, 159)
        Me.CreatedTextBox.Name = "CreatedTextBox"
        Me.CreatedTextBox.ReadOnly = True
        Me.CreatedTextBox.Size = New System.Drawing.Size(550, 20)
        Me.CreatedTextBox.TabIndex = 12
        '
        'NextSendTimeTextBox
        '
        Me.NextSendTimeTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NextSendTimeTextBox.Location = New System.Drawing.Point(120, 185)
        Me.NextSendTimeTextBox.Name = "NextSendTimeTextBox"
        Me.NextSendTimeTextBox.ReadOnly = True
        Me.NextSendTimeTextBox.Size = New System.Drawing.Size(550, 20)
        Me.NextSendTimeTextBox.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(3, 260)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 26)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "Mailbox:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(3, 286)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 26)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Authentication Status:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtClientIP)
        Me.Panel1.Controls.Add(Me.cmdBlock)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(120, 211)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(550, 20)
        Me.Panel1.TabIndex = 22
        '
        'txtClientIP
        '
        Me.txtClientIP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtClientIP.Location = New System.Drawing.Point(0, 0)
        Me.txtClientIP.Name = "txtClientIP"
        Me.txtClientIP.ReadOnly = True
        Me.txtClientIP.Size = New System.Drawing.Size(475, 20)
        Me.txtClientIP.TabIndex = 20
        '
        'cmdBlock
        '
        Me.cmdBlock.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdBlock.Location = New System.Drawing.Point(475, 0)
        Me.cmdBlock.Name = "cmdBlock"
        Me.cmdBlock.Size = New System.Drawing.Size(75, 20)
        Me.cmdBlock.TabIndex = 0
        Me.cmdBlock.Text = "Block"
        Me.cmdBlock.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtMailbox)
        Me.Panel2.Controls.Add(Me.cmdDisable)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(120, 263)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(550, 20)
        Me.Panel2.TabIndex = 23
        '
        'txtMailbox
        '
        Me.txtMailbox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMailbox.Location = New System.Drawing.Point(0, 0)
        Me.txtMailbox.Name = "txtMailbox"
        Me.txtMailbox.ReadOnly = True
        Me.txtMailbox.Size = New System.Drawing.Size(475, 20)
        Me.txtMailbox.TabIndex = 22
        '
        'cmdDisable
        '
        Me.cmdDisable.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmdDisable.Location = New System.Drawing.Point(475, 0)
        Me.cmdDisable.Name = "cmdDisable"
        Me.cmdDisable.Size = New System.Drawing.Size(75, 20)
        Me.cmdDisable.TabIndex = 21
        Me.cmdDisable.Text = "Disable"
        Me.cmdDisable.UseVisualStyleBackColor = True
        '
        'ViewButton
        '
        Me.ViewButton.Location = New System.Drawing.Point(3, 362)
        Me.ViewButton.Name = "ViewButton"
        Me.ViewButton.Size = New System.Drawing.Size(94, 26)
        Me.ViewButton.TabIndex = 0
        Me.ViewButton.Text = "View Message..."
        Me.ViewButton.UseVisualStyleBackColor = True
        '
        'cmdSendHistory
        '
        Me.cmdSendHistory.Location = New System.Drawing.Point(103, 362)
        Me.cmdSendHistory.Name = "cmdSendHistory"
        Me.cmdSendHistory.Size = New System.Drawing.Size(129, 26)
        Me.cmdSendHistory.TabIndex = 3
        Me.cmdSendHistory.Text = "View Send History..."
        Me.cmdSendHistory.UseVisualStyleBackColor = True
        '
        'cmDelete
        '
        Me.cmDelete.Location = New System.Drawing.Point(238, 362)
        Me.cmDelete.Name = "cmDelete"
        Me.cmDelete.Size = New System.Drawing.Size(215, 26)
        Me.cmDelete.TabIndex = 4
        Me.cmDelete.Text = "Delete all emails in queues for mailbox..."
        Me.cmDelete.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(111, 26)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Message filename:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFilename
        '
        Me.txtFilename.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFilename.Location = New System.Drawing.Point(120, 3)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.ReadOnly = True
        Me.txtFilename.Size = New System.Drawing.Size(550, 20)
        Me.txtFilename.TabIndex = 25
        '
        'frmMessageDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(685, 391)
        Me.Controls.Add(Me.RootLayout)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMessageDetails"
        Me.Text = "Message Information"
        Me.RootLayout.ResumeLayout(False)
        Me.MessageDetailsContainer.ResumeLayout(False)
        Me.MessageDetailsLayout.ResumeLayout(False)
        Me.MessageDetailsLayout.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ViewButton As System.Windows.Forms.Button
    Friend WithEvents CloseWindowButton As System.Windows.Forms.Button
    Friend WithEvents MessageDetailsContainer As System.Windows.Forms.GroupBox
    Friend WithEvents MessageDetailsLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SenderLabel As System.Windows.Forms.Label
    Friend WithEvents RecipientsLabel As System.Windows.Forms.Label
    Friend WithEvents RetryCountLabel As System.Windows.Forms.Label
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents PriorityLabel As System.Windows.Forms.Label
    Friend WithEvents CreatedLabel As System.Windows.Forms.Label
    Friend WithEvents NextSendTimeLabel As System.Windows.Forms.Label
    Friend WithEvents cmdSendHistory As System.Windows.Forms.Button
    Friend WithEvents txtPostoffice As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SenderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RecipientsTexBox As System.Windows.Forms.TextBox
    Friend WithEvents RetryCountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StatusTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PriorityTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CreatedTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NextSendTimeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtClientIP As System.Windows.Forms.TextBox
    Friend WithEvents cmdBlock As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtMailbox As System.Windows.Forms.TextBox
    Friend WithEvents cmdDisable As System.Windows.Forms.Button
    Friend WithEvents cmDelete As System.Windows.Forms.Button
    Friend WithEvents txtAuthenticationStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtFilename As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
