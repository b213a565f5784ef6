<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SystemMessagesList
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SystemMessagesList))
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonsLayout = New System.Windows.Forms.FlowLayoutPanel()
        Me.DismissMessageButton = New System.Windows.Forms.Button()
        Me.RefreshButton = New System.Windows.Forms.Button()
        Me.MessagesList = New System.Windows.Forms.ListView()
        Me.MessageColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TimeColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SeverityColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PostofficeColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MailboxColumn = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolTipProvider = New System.Windows.Forms.ToolTip(Me.components)
        Me.ClearDismissedMessagesButton = New System.Windows.Forms.Button()
        Me.Header = New ViewHeader()
        Me.RemoveSelectedMessagesButton = New System.Windows.Forms.Button()
        Me.RootLayout.SuspendLayout()
        Me.ButtonsLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 1
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Controls.Add(Me.ButtonsLayout, 0, 2)
        Me.RootLayout.Controls.Add(Me.MessagesList, 0, 1)
        Me.RootLayout.Controls.Add(Me.Header, 0, 0)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(0, 0)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 3
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.RootLayout.Size = New System.Drawing.Size(468, 374)
        Me.RootLayout.TabIndex = 0
        '
        'ButtonsLayout
        '
        Me.ButtonsLayout.Controls.Add(Me.RemoveSelectedMessagesButton)
        Me.ButtonsLayout.Controls.Add(Me.DismissMessageButton)
        Me.ButtonsLayout.Controls.Add(Me.ClearDismissedMessagesButton)
        Me.ButtonsLayout.Controls.Add(Me.RefreshButton)
        Me.ButtonsLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonsLayout.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.ButtonsLayout.Location = New System.Drawing.Point(0, 346)
        Me.ButtonsLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonsLayout.Name = "ButtonsLayout"
        Me.ButtonsLayout.Size = New System.Drawing.Size(468, 28)
        Me.ButtonsLayout.TabIndex = 0
        '
        'DismissMessageButton
        '
        Me.DismissMessageButton.Location = New System.Drawing.Point(259, 3)
        Me.DismissMessageButton.Name = "DismissMessageButton"
        Me.DismissMessageButton.Size = New System.Drawing.Size(100, 23)
        Me.DismissMessageButton.TabIndex = 0
        Me.DismissMessageButton.Text = "Dismiss"
        Me.ToolTipProvider.SetToolTip(Me.DismissMessageButton, "Dismiss the selected messages, and suppress them from appearing in this list in t" & _
                "he future.")
        Me.DismissMessageButton.UseVisualStyleBackColor = True
        '
        'RefreshButton
        '
        Me.RefreshButton.Location = New System.Drawing.Point(47, 3)
        Me.RefreshButton.Name = "RefreshButton"
        Me.RefreshButton.Size = New System.Drawing.Size(100, 23)
        Me.RefreshButton.TabIndex = 1
        Me.RefreshButton.Text = "Refresh"
        Me.RefreshButton.UseVisualStyleBackColor = True
        '
        'MessagesList
        '
        Me.MessagesList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.MessageColumn, Me.TimeColumn, Me.SeverityColumn, Me.PostofficeColumn, Me.MailboxColumn})
        Me.MessagesList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MessagesList.FullRowSelect = True
        Me.MessagesList.HideSelection = False
        Me.MessagesList.Location = New System.Drawing.Point(3, 44)
        Me.MessagesList.Name = "MessagesList"
        Me.MessagesList.Size = New System.Drawing.Size(462, 299)
        Me.MessagesList.TabIndex = 1
        Me.MessagesList.UseCompatibleStateImageBehavior = False
        Me.MessagesList.View = System.Windows.Forms.View.Details
        '
        'MessageColumn
        '
        Me.MessageColumn.Text = "Message"
        Me.MessageColumn.Width = 250
        '
        'TimeColumn
        '
        Me.TimeColumn.Text = "Time"
        Me.TimeColumn.Width = 140
        '
        'SeverityColumn
        '
        Me.SeverityColumn.Text = "Severity"
        Me.SeverityColumn.Width = 100
        '
        'PostofficeColumn
        '
        Me.PostofficeColumn.Text = "Postoffice"
        Me.PostofficeColumn.Width = 100
        '
        'MailboxColumn
        '
        Me.MailboxColumn.Text = "Mailbox"
        Me.MailboxColumn.Width = 100
        '
        'ClearDismissedMessagesButton
        '
        Me.ClearDismissedMessagesButton.Location = New System.Drawing.Point(153, 3)
        Me.ClearDismissedMessagesButton.Name = "ClearDismissedMessagesButton"
        Me.ClearDismissedMessagesButton.Size = New System.Drawing.Size(100, 23)
        Me.ClearDismissedMessagesButton.TabIndex = 2
        Me.ClearDismissedMessagesButton.Text = "Clear Dismissals"
        Me.ToolTipProvider.SetToolTip(Me.ClearDismissedMessagesButton, "Clear all dismissed messages, so that all new messages will again appear in this " & _
                "list.")
        Me.ClearDismissedMessagesButton.UseVisualStyleBackColor = True
        '
        'Header
        '
        Me.Header.AutoSize = True
        Me.Header.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Header.Description = "The messages in this list may indicate potential issues with your system."
        Me.Header.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Header.Icon = CType(resources.GetObject("Header.Icon"), System.Drawing.Image)
        Me.Header.Location = New System.Drawing.Point(3, 3)
        Me.Header.Name = "Header"
        Me.Header.Size = New System.Drawing.Size(462, 35)
        Me.Header.TabIndex = 2
        Me.Header.Title = "System Messages"
        '
        'RemoveSelectedMessagesButton
        '
        Me.RemoveSelectedMessagesButton.Location = New System.Drawing.Point(365, 3)
        Me.RemoveSelectedMessagesButton.Name = "RemoveSelectedMessagesButton"
        Me.RemoveSelectedMessagesButton.Size = New System.Drawing.Size(100, 23)
        Me.RemoveSelectedMessagesButton.TabIndex = 3
        Me.RemoveSelectedMessagesButton.Text = "Remove"
        Me.ToolTipProvider.SetToolTip(Me.RemoveSelectedMessagesButton, "Remove the selected messages from this list (the messages will continue to appear" & _
                " in the future).")
        Me.RemoveSelectedMessagesButton.UseVisualStyleBackColor = True
        '
        'SystemMessagesList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RootLayout)
        Me.Name = "SystemMessagesList"
        Me.Size = New System.Drawing.Size(468, 374)
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        Me.ButtonsLayout.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonsLayout As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents DismissMessageButton As System.Windows.Forms.Button
    Friend WithEvents MessagesList As System.Windows.Forms.ListView
    Friend WithEvents MessageColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents TimeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents SeverityColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents RefreshButton As System.Windows.Forms.Button
    Friend WithEvents Header As CylaTia.Administration.Console.ViewHeader
    Friend WithEvents PostofficeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents MailboxColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolTipProvider As System.Windows.Forms.ToolTip
    Friend WithEvents ClearDismissedMessagesButton As System.Windows.Forms.Button
    Friend WithEvents RemoveSelectedMessagesButton As System.Windows.Forms.Button
End Class
