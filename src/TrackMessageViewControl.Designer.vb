<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrackMessageViewControl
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
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel
        Me.ExplanationLabel = New System.Windows.Forms.Label
        Me.DateLabel = New System.Windows.Forms.Label
        Me.DateInput = New System.Windows.Forms.ComboBox
        Me.DateExplanationLabel = New System.Windows.Forms.Label
        Me.SearchAllLogsCheckBox = New System.Windows.Forms.CheckBox
        Me.SenderLabel = New System.Windows.Forms.Label
        Me.SenderInput = New System.Windows.Forms.TextBox
        Me.SenderExplanationLabel = New System.Windows.Forms.Label
        Me.RecipientLabel = New System.Windows.Forms.Label
        Me.RecipientInput = New System.Windows.Forms.TextBox
        Me.RecipientExplanationLabel = New System.Windows.Forms.Label
        Me.BacktraceCheckBox = New System.Windows.Forms.CheckBox
        Me.CriteriaButtonsLayout = New System.Windows.Forms.FlowLayoutPanel
        Me.SearchButton = New System.Windows.Forms.Button
        Me.ResultsLabel = New System.Windows.Forms.Label
        Me.ResultsList = New System.Windows.Forms.ListView
        Me.DateTimeColumn = New System.Windows.Forms.ColumnHeader
        Me.MessageIdColumn = New System.Windows.Forms.ColumnHeader
        Me.DataColumn = New System.Windows.Forms.ColumnHeader
        Me.ResultsButtonsLayout = New System.Windows.Forms.FlowLayoutPanel
        Me.TraceMessageButton = New System.Windows.Forms.Button
        Me.ShowTransactionButton = New System.Windows.Forms.Button
        Me.RootLayout.SuspendLayout()
        Me.CriteriaButtonsLayout.SuspendLayout()
        Me.ResultsButtonsLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 3
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.RootLayout.Controls.Add(Me.ExplanationLabel, 0, 0)
        Me.RootLayout.Controls.Add(Me.DateLabel, 0, 1)
        Me.RootLayout.Controls.Add(Me.DateInput, 1, 1)
        Me.RootLayout.Controls.Add(Me.DateExplanationLabel, 2, 1)
        Me.RootLayout.Controls.Add(Me.SearchAllLogsCheckBox, 1, 2)
        Me.RootLayout.Controls.Add(Me.SenderLabel, 0, 3)
        Me.RootLayout.Controls.Add(Me.SenderInput, 1, 3)
        Me.RootLayout.Controls.Add(Me.SenderExplanationLabel, 2, 3)
        Me.RootLayout.Controls.Add(Me.RecipientLabel, 0, 4)
        Me.RootLayout.Controls.Add(Me.RecipientInput, 1, 4)
        Me.RootLayout.Controls.Add(Me.RecipientExplanationLabel, 2, 4)
        Me.RootLayout.Controls.Add(Me.BacktraceCheckBox, 1, 5)
        Me.RootLayout.Controls.Add(Me.CriteriaButtonsLayout, 0, 6)
        Me.RootLayout.Controls.Add(Me.ResultsLabel, 0, 7)
        Me.RootLayout.Controls.Add(Me.ResultsList, 0, 8)
        Me.RootLayout.Controls.Add(Me.ResultsButtonsLayout, 0, 9)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(0, 0)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 10
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.Size = New System.Drawing.Size(725, 506)
        Me.RootLayout.TabIndex = 0
        '
        'ExplanationLabel
        '
        Me.ExplanationLabel.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.ExplanationLabel, 3)
        Me.ExplanationLabel.Location = New System.Drawing.Point(3, 0)
        Me.ExplanationLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.ExplanationLabel.Name = "ExplanationLabel"
        Me.ExplanationLabel.Size = New System.Drawing.Size(688, 13)
        Me.ExplanationLabel.TabIndex = 0
        Me.ExplanationLabel.Text = "To trace a message, you must first specify a starting point to search for the mes" & _
            "sage. Please enter criteria below for locating the original message:"
        '
        'DateLabel
        '
        Me.DateLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(3, 23)
        Me.DateLabel.Name = "DateLabel"
        Me.DateLabel.Size = New System.Drawing.Size(55, 27)
        Me.DateLabel.TabIndex = 1
        Me.DateLabel.Text = "Date:"
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DateInput
        '
        Me.DateInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DateInput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DateInput.FormattingEnabled = True
        Me.DateInput.Location = New System.Drawing.Point(64, 26)
        Me.DateInput.MinimumSize = New System.Drawing.Size(200, 0)
        Me.DateInput.Name = "DateInput"
        Me.DateInput.Size = New System.Drawing.Size(392, 21)
        Me.DateInput.TabIndex = 2
        '
        'DateExplanationLabel
        '
        Me.DateExplanationLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DateExplanationLabel.AutoSize = True
        Me.DateExplanationLabel.Location = New System.Drawing.Point(462, 23)
        Me.DateExplanationLabel.Name = "DateExplanationLabel"
        Me.DateExplanationLabel.Size = New System.Drawing.Size(260, 27)
        Me.DateExplanationLabel.TabIndex = 3
        Me.DateExplanationLabel.Text = "(Formatted as YYMMDD)"
        Me.DateExplanationLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SearchAllLogsCheckBox
        '
        Me.SearchAllLogsCheckBox.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.SearchAllLogsCheckBox, 2)
        Me.SearchAllLogsCheckBox.Location = New System.Drawing.Point(64, 53)
        Me.SearchAllLogsCheckBox.Name = "SearchAllLogsCheckBox"
        Me.SearchAllLogsCheckBox.Size = New System.Drawing.Size(277, 17)
        Me.SearchAllLogsCheckBox.TabIndex = 4
        Me.SearchAllLogsCheckBox.Text = "Search backwards through all previous logs available"
        Me.SearchAllLogsCheckBox.UseVisualStyleBackColor = True
        Me.SearchAllLogsCheckBox.Visible = False
        '
        'SenderLabel
        '
        Me.SenderLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SenderLabel.AutoSize = True
        Me.SenderLabel.Location = New System.Drawing.Point(3, 73)
        Me.SenderLabel.Name = "SenderLabel"
        Me.SenderLabel.Size = New System.Drawing.Size(55, 26)
        Me.SenderLabel.TabIndex = 5
        Me.SenderLabel.Text = "Sender:"
        Me.SenderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SenderInput
        '
        Me.SenderInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SenderInput.Location = New System.Drawing.Point(64, 76)
        Me.SenderInput.MinimumSize = New System.Drawing.Size(200, 4)
        Me.SenderInput.Name = "SenderInput"
        Me.SenderInput.Size = New System.Drawing.Size(392, 20)
        Me.SenderInput.TabIndex = 6
        '
        'SenderExplanationLabel
        '
        Me.SenderExplanationLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SenderExplanationLabel.AutoSize = True
        Me.SenderExplanationLabel.Location = New System.Drawing.Point(462, 73)
        Me.SenderExplanationLabel.Name = "SenderExplanationLabel"
        Me.SenderExplanationLabel.Size = New System.Drawing.Size(260, 26)
        Me.SenderExplanationLabel.TabIndex = 7
        Me.SenderExplanationLabel.Text = "(Optional - Search string used to locate the message by its sender)"
        Me.SenderExplanationLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RecipientLabel
        '
        Me.RecipientLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RecipientLabel.AutoSize = True
        Me.RecipientLabel.Location = New System.Drawing.Point(3, 99)
        Me.RecipientLabel.Name = "RecipientLabel"
        Me.RecipientLabel.Size = New System.Drawing.Size(55, 26)
        Me.RecipientLabel.TabIndex = 8
        Me.RecipientLabel.Text = "Recipient:"
        Me.RecipientLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RecipientInput
        '
        Me.RecipientInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RecipientInput.Location = New System.Drawing.Point(64, 102)
        Me.RecipientInput.MinimumSize = New System.Drawing.Size(200, 4)
        Me.RecipientInput.Name = "RecipientInput"
        Me.RecipientInput.Size = New System.Drawing.Size(392, 20)
        Me.RecipientInput.TabIndex = 9
        '
        'RecipientExplanationLabel
        '
        Me.RecipientExplanationLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RecipientExplanationLabel.AutoSize = True
        Me.RecipientExplanationLabel.Location = New System.Drawing.Point(462, 99)
        Me.RecipientExplanationLabel.Name = "RecipientExplanationLabel"
        Me.RecipientExplanationLabel.Size = New System.Drawing.Size(260, 26)
        Me.RecipientExplanationLabel.TabIndex = 10
        Me.RecipientExplanationLabel.Text = "(Optional - Search string used to locate the message by its recipient)"
        Me.RecipientExplanationLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BacktraceCheckBox
        '
        Me.BacktraceCheckBox.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.BacktraceCheckBox, 2)
        Me.BacktraceCheckBox.Location = New System.Drawing.Point(64, 128)
        Me.BacktraceCheckBox.Name = "BacktraceCheckBox"
        Me.BacktraceCheckBox.Size = New System.Drawing.Size(267, 17)
        Me.BacktraceCheckBox.TabIndex = 11
        Me.BacktraceCheckBox.Text = "Backtrace Message from Outgoing Queue to Origin"
        Me.BacktraceCheckBox.UseVisualStyleBackColor = True
        '
        'CriteriaButtonsLayout
        '
        Me.CriteriaButtonsLayout.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.CriteriaButtonsLayout, 3)
        Me.CriteriaButtonsLayout.Controls.Add(Me.SearchButton)
        Me.CriteriaButtonsLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CriteriaButtonsLayout.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.CriteriaButtonsLayout.Location = New System.Drawing.Point(3, 151)
        Me.CriteriaButtonsLayout.Name = "CriteriaButtonsLayout"
        Me.CriteriaButtonsLayout.Size = New System.Drawing.Size(719, 29)
        Me.CriteriaButtonsLayout.TabIndex = 12
        '
        'SearchButton
        '
        Me.SearchButton.Location = New System.Drawing.Point(596, 3)
        Me.SearchButton.Name = "SearchButton"
        Me.SearchButton.Size = New System.Drawing.Size(120, 23)
        Me.SearchButton.TabIndex = 0
        Me.SearchButton.Text = "Search"
        Me.SearchButton.UseVisualStyleBackColor = True
        '
        'ResultsLabel
        '
        Me.ResultsLabel.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.ResultsLabel, 3)
        Me.ResultsLabel.Location = New System.Drawing.Point(3, 186)
        Me.ResultsLabel.Margin = New System.Windows.Forms.Padding(3)
        Me.ResultsLabel.Name = "ResultsLabel"
        Me.ResultsLabel.Size = New System.Drawing.Size(180, 13)
        Me.ResultsLabel.TabIndex = 13
        Me.ResultsLabel.Text = "Inbound Messages matching criteria:"
        '
        'ResultsList
        '
        Me.ResultsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DateTimeColumn, Me.MessageIdColumn, Me.DataColumn})
        Me.RootLayout.SetColumnSpan(Me.ResultsList, 3)
        Me.ResultsList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultsList.FullRowSelect = True
        Me.ResultsList.HideSelection = False
        Me.ResultsList.Location = New System.Drawing.Point(3, 205)
        Me.ResultsList.Name = "ResultsList"
        Me.ResultsList.Size = New System.Drawing.Size(719, 263)
        Me.ResultsList.TabIndex = 14
        Me.ResultsList.UseCompatibleStateImageBehavior = False
        Me.ResultsList.View = System.Windows.Forms.View.Details
        '
        'DateTimeColumn
        '
        Me.DateTimeColumn.Text = "Date/Time"
        Me.DateTimeColumn.Width = 100
        '
        'MessageIdColumn
        '
        Me.MessageIdColumn.Text = "Message ID"
        Me.MessageIdColumn.Width = 250
        '
        'DataColumn
        '
        Me.DataColumn.Text = "Data"
        Me.DataColumn.Width = 300
        '
        'ResultsButtonsLayout
        '
        Me.ResultsButtonsLayout.AutoSize = True
        Me.RootLayout.SetColumnSpan(Me.ResultsButtonsLayout, 3)
        Me.ResultsButtonsLayout.Controls.Add(Me.TraceMessageButton)
        Me.ResultsButtonsLayout.Controls.Add(Me.ShowTransactionButton)
        Me.ResultsButtonsLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultsButtonsLayout.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.ResultsButtonsLayout.Location = New System.Drawing.Point(3, 474)
        Me.ResultsButtonsLayout.Name = "ResultsButtonsLayout"
        Me.ResultsButtonsLayout.Size = New System.Drawing.Size(719, 29)
        Me.ResultsButtonsLayout.TabIndex = 15
        '
        'TraceMessageButton
        '
        Me.TraceMessageButton.Location = New System.Drawing.Point(596, 3)
        Me.TraceMessageButton.Name = "TraceMessageButton"
        Me.TraceMessageButton.Size = New System.Drawing.Size(120, 23)
        Me.TraceMessageButton.TabIndex = 0
        Me.TraceMessageButton.Text = "Trace Message..."
        Me.TraceMessageButton.UseVisualStyleBackColor = True
        '
        'ShowTransactionButton
        '
        Me.ShowTransactionButton.Location = New System.Drawing.Point(470, 3)
        Me.ShowTransactionButton.Name = "ShowTransactionButton"
        Me.ShowTransactionButton.Size = New System.Drawing.Size(120, 23)
        Me.ShowTransactionButton.TabIndex = 1
        Me.ShowTransactionButton.Text = "Show Transaction..."
        Me.ShowTransactionButton.UseVisualStyleBackColor = True
        '
        'TrackMessageViewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RootLayout)
        Me.Name = "TrackMessageViewControl"
        Me.Size = New System.Drawing.Size(725, 506)
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        Me.CriteriaButtonsLayout.ResumeLayout(False)
        Me.ResultsButtonsLayout.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ExplanationLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents DateInput As System.Windows.Forms.ComboBox
    Friend WithEvents DateExplanationLabel As System.Windows.Forms.Label
    Friend WithEvents SearchAllLogsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SenderLabel As System.Windows.Forms.Label
    Friend WithEvents SenderInput As System.Windows.Forms.TextBox
    Friend WithEvents SenderExplanationLabel As System.Windows.Forms.Label
    Friend WithEvents RecipientLabel As System.Windows.Forms.Label
    Friend WithEvents RecipientInput As System.Windows.Forms.TextBox
    Friend WithEvents RecipientExplanationLabel As System.Windows.Forms.Label
    Friend WithEvents BacktraceCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CriteriaButtonsLayout As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SearchButton As System.Windows.Forms.Button
    Friend WithEvents ResultsLabel As System.Windows.Forms.Label
    Friend WithEvents ResultsList As System.Windows.Forms.ListView
    Friend WithEvents DateTimeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents MessageIdColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents DataColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents ResultsButtonsLayout As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TraceMessageButton As System.Windows.Forms.Button
    Friend WithEvents ShowTransactionButton As System.Windows.Forms.Button

End Class
