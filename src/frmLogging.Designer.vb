<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogging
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
        Me.CancelWindowButton = New System.Windows.Forms.Button
        Me.OKButton = New System.Windows.Forms.Button
        Me.Tabs = New System.Windows.Forms.TabControl
        Me.GeneralTab = New System.Windows.Forms.TabPage
        Me.LogFileName = New System.Windows.Forms.Label
        Me.LogFileNameLabel = New System.Windows.Forms.Label
        Me.BrowseLogDirectory = New System.Windows.Forms.Button
        Me.LogDirectory = New System.Windows.Forms.TextBox
        Me.LogDirectoryLabel = New System.Windows.Forms.Label
        Me.PeriodFrame = New System.Windows.Forms.GroupBox
        Me.Monthly = New System.Windows.Forms.RadioButton
        Me.Weekly = New System.Windows.Forms.RadioButton
        Me.Daily = New System.Windows.Forms.RadioButton
        Me.Hourly = New System.Windows.Forms.RadioButton
        Me.ExtendedTab = New System.Windows.Forms.TabPage
        Me.LoggingOptionsFrame = New System.Windows.Forms.GroupBox
        Me.ExtendedPropertiesList = New System.Windows.Forms.CheckedListBox
        Me.Tabs.SuspendLayout()
        Me.GeneralTab.SuspendLayout()
        Me.PeriodFrame.SuspendLayout()
        Me.ExtendedTab.SuspendLayout()
        Me.LoggingOptionsFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'CancelWindowButton
        '
        Me.CancelWindowButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelWindowButton.Location = New System.Drawing.Point(259, 243)
        Me.CancelWindowButton.Name = "CancelWindowButton"
        Me.CancelWindowButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelWindowButton.TabIndex = 0
        Me.CancelWindowButton.Text = "&Cancel"
        '
        'OKButton
        '
        Me.OKButton.Location = New System.Drawing.Point(178, 243)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 1
        Me.OKButton.Text = "&OK"
        '
        'Tabs
        '
        Me.Tabs.Controls.Add(Me.GeneralTab)
        Me.Tabs.Controls.Add(Me.ExtendedTab)
        Me.Tabs.Location = New System.Drawing.Point(13, 13)
        Me.Tabs.Name = "Tabs"
        Me.Tabs.SelectedIndex = 0
        Me.Tabs.Size = New System.Drawing.Size(321, 224)
        Me.Tabs.TabIndex = 2
        '
        'GeneralTab
        '
        Me.GeneralTab.Controls.Add(Me.LogFileName)
        Me.GeneralTab.Controls.Add(Me.LogFileNameLabel)
        Me.GeneralTab.Controls.Add(Me.BrowseLogDirectory)
        Me.GeneralTab.Controls.Add(Me.LogDirectory)
        Me.GeneralTab.Controls.Add(Me.LogDirectoryLabel)
        Me.GeneralTab.Controls.Add(Me.PeriodFrame)
        Me.GeneralTab.Location = New System.Drawing.Point(4, 22)
        Me.GeneralTab.Name = "GeneralTab"
        Me.GeneralTab.Padding = New System.Windows.Forms.Padding(3)
        Me.GeneralTab.Size = New System.Drawing.Size(313, 198)
        Me.GeneralTab.TabIndex = 0
        Me.GeneralTab.Text = "General Properties"
        '
        'LogFileName
        '
        Me.LogFileName.AutoSize = True
        Me.LogFileName.Location = New System.Drawing.Point(87, 176)
        Me.LogFileName.Name = "LogFileName"
        Me.LogFileName.Size = New System.Drawing.Size(0, 13)
        Me.LogFileName.TabIndex = 5
        '
        'LogFileNameLabel
        '
        Me.LogFileNameLabel.AutoSize = True
        Me.LogFileNameLabel.Location = New System.Drawing.Point(7, 176)
        Me.LogFileNameLabel.Name = "LogFileNameLabel"
        Me.LogFileNameLabel.Size = New System.Drawing.Size(73, 13)
        Me.LogFileNameLabel.TabIndex = 4
        Me.LogFileNameLabel.Text = "Log file name:"
        '
        'BrowseLogDirectory
        '
        Me.BrowseLogDirectory.Location = New System.Drawing.Point(232, 148)
        Me.BrowseLogDirectory.Name = "BrowseLogDirectory"
        Me.BrowseLogDirectory.Size = New System.Drawing.Size(75, 23)
        Me.BrowseLogDirectory.TabIndex = 3
        Me.BrowseLogDirectory.Text = "&Browse..."
        '
        'LogDirectory
        '
        Me.LogDirectory.Location = New System.Drawing.Point(7, 149)
        Me.LogDirectory.Name = "LogDirectory"
        Me.LogDirectory.Size = New System.Drawing.Size(219, 20)
        Me.LogDirectory.TabIndex = 2
        '
        'LogDirectoryLabel
        '
        Me.LogDirectoryLabel.AutoSize = True
        Me.LogDirectoryLabel.Location = New System.Drawing.Point(7, 132)
        Me.LogDirectoryLabel.Name = "LogDirectoryLabel"
        Me.LogDirectoryLabel.Size = New System.Drawing.Size(92, 13)
        Me.LogDirectoryLabel.TabIndex = 1
        Me.LogDirectoryLabel.Text = "Log File Directory:"
        '
        'PeriodFrame
        '
        Me.PeriodFrame.Controls.Add(Me.Monthly)
        Me.PeriodFrame.Controls.Add(Me.Weekly)
        Me.PeriodFrame.Controls.Add(Me.Daily)
        Me.PeriodFrame.Controls.Add(Me.Hourly)
        Me.PeriodFrame.Location = New System.Drawing.Point(7, 7)
        Me.PeriodFrame.Name = "PeriodFrame"
        Me.PeriodFrame.Size = New System.Drawing.Size(300, 118)
        Me.PeriodFrame.TabIndex = 0
        Me.PeriodFrame.TabStop = False
        Me.PeriodFrame.Text = "Log Time Period"
        '
        'Monthly
        '
        Me.Monthly.AutoSize = True
        Me.Monthly.Location = New System.Drawing.Point(7, 92)
        Me.Monthly.Name = "Monthly"
        Me.Monthly.Size = New System.Drawing.Size(62, 17)
        Me.Monthly.TabIndex = 3
        Me.Monthly.TabStop = True
        Me.Monthly.Text = "Monthly"
        '
        'Weekly
        '
        Me.Weekly.AutoSize = True
        Me.Weekly.Location = New System.Drawing.Point(7, 68)
        Me.Weekly.Name = "Weekly"
        Me.Weekly.Size = New System.Drawing.Size(61, 17)
        Me.Weekly.TabIndex = 2
        Me.Weekly.TabStop = True
        Me.Weekly.Text = "Weekly"
        '
        'Daily
        '
        Me.Daily.AutoSize = True
        Me.Daily.Location = New System.Drawing.Point(7, 44)
        Me.Daily.Name = "Daily"
        Me.Daily.Size = New System.Drawing.Size(48, 17)
        Me.Daily.TabIndex = 1
        Me.Daily.TabStop = True
        Me.Daily.Text = "Daily"
        '
        'Hourly
        '
        Me.Hourly.AutoSize = True
        Me.Hourly.Location = New System.Drawing.Point(7, 20)
        Me.Hourly.Name = "Hourly"
        Me.Hourly.Size = New System.Drawing.Size(55, 17)
        Me.Hourly.TabIndex = 0
        Me.Hourly.TabStop = True
        Me.Hourly.Text = "Hourly"
        '
        'ExtendedTab
        '
        Me.ExtendedTab.Controls.Add(Me.LoggingOptionsFrame)
        Me.ExtendedTab.Location = New System.Drawing.Point(4, 22)
        Me.ExtendedTab.Name = "ExtendedTab"
        Me.ExtendedTab.Padding = New System.Windows.Forms.Padding(3)
        Me.ExtendedTab.Size = New System.Drawing.Size(313, 198)
        Me.ExtendedTab.TabIndex = 1
        Me.ExtendedTab.Text = "Extended Properties"
        '
        'LoggingOptionsFrame
        '
        Me.LoggingOptionsFrame.Controls.Add(Me.ExtendedPropertiesList)
        Me.LoggingOptionsFrame.Location = New System.Drawing.Point(7, 7)
        Me.LoggingOptionsFrame.Name = "LoggingOptionsFrame"
        Me.LoggingOptionsFrame.Size = New System.Drawing.Size(300, 185)
        Me.LoggingOptionsFrame.TabIndex = 0
        Me.LoggingOptionsFrame.TabStop = False
        Me.LoggingOptionsFrame.Text = "Logging Options"
        '
        'ExtendedPropertiesList
        '
        Me.ExtendedPropertiesList.CheckOnClick = True
        Me.ExtendedPropertiesList.FormattingEnabled = True
        Me.ExtendedPropertiesList.Location = New System.Drawing.Point(7, 20)
        Me.ExtendedPropertiesList.Name = "ExtendedPropertiesList"
        Me.ExtendedPropertiesList.Size = New System.Drawing.Size(287, 154)
        Me.ExtendedPropertiesList.TabIndex = 0
        '
        'frmLogging
        '
        Me.AcceptButton = Me.OKButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(346, 274)
        Me.Controls.Add(Me.Tabs)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.CancelWindowButton)
        Me.Name = "frmLogging"
        Me.Text = "frmLogging"
        Me.Tabs.ResumeLayout(False)
        Me.GeneralTab.ResumeLayout(False)
        Me.GeneralTab.PerformLayout()
        Me.PeriodFrame.ResumeLayout(False)
        Me.PeriodFrame.PerformLayout()
        Me.ExtendedTab.ResumeLayout(False)
        Me.LoggingOptionsFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CancelWindowButton As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents Tabs As System.Windows.Forms.TabControl
    Friend WithEvents GeneralTab As System.Windows.Forms.TabPage
    Friend WithEvents ExtendedTab As System.Windows.Forms.TabPage
    Friend WithEvents BrowseLogDirectory As System.Windows.Forms.Button
    Friend WithEvents LogDirectory As System.Windows.Forms.TextBox
    Friend WithEvents LogDirectoryLabel As System.Windows.Forms.Label
    Friend WithEvents PeriodFrame As System.Windows.Forms.GroupBox
    Friend WithEvents Monthly As System.Windows.Forms.RadioButton
    Friend WithEvents Weekly As System.Windows.Forms.RadioButton
    Friend WithEvents Daily As System.Windows.Forms.RadioButton
    Friend WithEvents Hourly As System.Windows.Forms.RadioButton
    Friend WithEvents LogFileNameLabel As System.Windows.Forms.Label
    Friend WithEvents LogFileName As System.Windows.Forms.Label
    Friend WithEvents LoggingOptionsFrame As System.Windows.Forms.GroupBox
    Friend WithEvents ExtendedPropertiesList As System.Windows.Forms.CheckedListBox
End Class
