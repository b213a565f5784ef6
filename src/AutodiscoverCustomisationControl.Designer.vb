<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutodiscoverCustomisationControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AutodiscoverCustomisationControl))
        Me.RootContainer = New System.Windows.Forms.GroupBox
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel
        Me.ExplanationLabel = New System.Windows.Forms.Label
        Me.ProtocolsList = New System.Windows.Forms.ListView
        Me.TypeColumn = New System.Windows.Forms.ColumnHeader
        Me.HostColumn = New System.Windows.Forms.ColumnHeader
        Me.PortColumn = New System.Windows.Forms.ColumnHeader
        Me.SSLColumn = New System.Windows.Forms.ColumnHeader
        Me.ButtonsLayout = New System.Windows.Forms.FlowLayoutPanel
        Me.AddProtocolButton = New System.Windows.Forms.Button
        Me.EditProtocolButton = New System.Windows.Forms.Button
        Me.RemoveProtocolButton = New System.Windows.Forms.Button
        Me.DetectSettingsButton = New System.Windows.Forms.Button
        Me.ServerWideExplanation = New System.Windows.Forms.Label
        Me.RootContainer.SuspendLayout()
        Me.RootLayout.SuspendLayout()
        Me.ButtonsLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'RootContainer
        '
        Me.RootContainer.Controls.Add(Me.RootLayout)
        Me.RootContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootContainer.Location = New System.Drawing.Point(0, 0)
        Me.RootContainer.Name = "RootContainer"
        Me.RootContainer.Size = New System.Drawing.Size(343, 413)
        Me.RootContainer.TabIndex = 0
        Me.RootContainer.TabStop = False
        Me.RootContainer.Text = "Protocols"
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 1
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Controls.Add(Me.ExplanationLabel, 0, 0)
        Me.RootLayout.Controls.Add(Me.ProtocolsList, 0, 2)
        Me.RootLayout.Controls.Add(Me.ButtonsLayout, 0, 3)
        Me.RootLayout.Controls.Add(Me.ServerWideExplanation, 0, 1)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(3, 16)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 4
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RootLayout.Size = New System.Drawing.Size(337, 394)
        Me.RootLayout.TabIndex = 0
        '
        'ExplanationLabel
        '
        Me.ExplanationLabel.AutoSize = True
        Me.ExplanationLabel.Location = New System.Drawing.Point(3, 0)
        Me.ExplanationLabel.Name = "ExplanationLabel"
        Me.ExplanationLabel.Size = New System.Drawing.Size(331, 65)
        Me.ExplanationLabel.TabIndex = 0
        Me.ExplanationLabel.Text = resources.GetString("ExplanationLabel.Text")
        '
        'ProtocolsList
        '
        Me.ProtocolsList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TypeColumn, Me.HostColumn, Me.PortColumn, Me.SSLColumn})
        Me.ProtocolsList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProtocolsList.FullRowSelect = True
        Me.ProtocolsList.Location = New System.Drawing.Point(3, 130)
        Me.ProtocolsList.Name = "ProtocolsList"
        Me.ProtocolsList.Size = New System.Drawing.Size(331, 226)
        Me.ProtocolsList.TabIndex = 1
        Me.ProtocolsList.UseCompatibleStateImageBehavior = False
        Me.ProtocolsList.View = System.Windows.Forms.View.Details
        '
        'TypeColumn
        '
        Me.TypeColumn.Text = "Type"
        Me.TypeColumn.Width = 80
        '
        'HostColumn
        '
        Me.HostColumn.Text = "Host"
        Me.HostColumn.Width = 120
        '
        'PortColumn
        '
        Me.PortColumn.Text = "Port"
        '
        'SSLColumn
        '
        Me.SSLColumn.Text = "SSL"
        '
        'ButtonsLayout
        '
        Me.ButtonsLayout.AutoSize = True
        Me.ButtonsLayout.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonsLayout.Controls.Add(Me.AddProtocolButton)
        Me.ButtonsLayout.Controls.Add(Me.EditProtocolButton)
        Me.ButtonsLayout.Controls.Add(Me.RemoveProtocolButton)
        Me.ButtonsLayout.Controls.Add(Me.DetectSettingsButton)
        Me.ButtonsLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonsLayout.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.ButtonsLayout.Location = New System.Drawing.Point(3, 362)
        Me.ButtonsLayout.Name = "ButtonsLayout"
        Me.ButtonsLayout.Size = New System.Drawing.Size(331, 29)
        Me.ButtonsLayout.TabIndex = 2
        '
        'AddProtocolButton
        '
        Me.AddProtocolButton.Location = New System.Drawing.Point(253, 3)
        Me.AddProtocolButton.Name = "AddProtocolButton"
        Me.AddProtocolButton.Size = New System.Drawing.Size(75, 23)
        Me.AddProtocolButton.TabIndex = 0
        Me.AddProtocolButton.Text = "Add..."
        Me.AddProtocolButton.UseVisualStyleBackColor = True
        '
        'EditProtocolButton
        '
        Me.EditProtocolButton.Location = New System.Drawing.Point(172, 3)
        Me.EditProtocolButton.Name = "EditProtocolButton"
        Me.EditProtocolButton.Size = New System.Drawing.Size(75, 23)
        Me.EditProtocolButton.TabIndex = 1
        Me.EditProtocolButton.Text = "Edit..."
        Me.EditProtocolButton.UseVisualStyleBackColor = True
        '
        'RemoveProtocolButton
        '
        Me.RemoveProtocolButton.Location = New System.Drawing.Point(91, 3)
        Me.RemoveProtocolButton.Name = "RemoveProtocolButton"
        Me.RemoveProtocolButton.Size = New System.Drawing.Size(75, 23)
        Me.RemoveProtocolButton.TabIndex = 2
        Me.RemoveProtocolButton.Text = "Remove"
        Me.RemoveProtocolButton.UseVisualStyleBackColor = True
        '
        'DetectSettingsButton
        '
        Me.DetectSettingsButton.Location = New System.Drawing.Point(10, 3)
        Me.DetectSettingsButton.Name = "DetectSettingsButton"
        Me.DetectSettingsButton.Size = New System.Drawing.Size(75, 23)
        Me.DetectSettingsButton.TabIndex = 3
        Me.DetectSettingsButton.Text = "Detect..."
        Me.DetectSettingsButton.UseVisualStyleBackColor = True
        '
        'ServerWideExplanation
        '
        Me.ServerWideExplanation.AutoSize = True
        Me.ServerWideExplanation.Location = New System.Drawing.Point(3, 70)
        Me.ServerWideExplanation.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.ServerWideExplanation.Name = "ServerWideExplanation"
        Me.ServerWideExplanation.Size = New System.Drawing.Size(330, 52)
        Me.ServerWideExplanation.TabIndex = 3
        Me.ServerWideExplanation.Text = resources.GetString("ServerWideExplanation.Text")
        '
        'AutodiscoverCustomisationControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RootContainer)
        Me.Name = "AutodiscoverCustomisationControl"
        Me.Size = New System.Drawing.Size(343, 413)
        Me.RootContainer.ResumeLayout(False)
        Me.RootLayout.ResumeLayout(False)
        Me.RootLayout.PerformLayout()
        Me.ButtonsLayout.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RootContainer As System.Windows.Forms.GroupBox
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ExplanationLabel As System.Windows.Forms.Label
    Friend WithEvents ProtocolsList As System.Windows.Forms.ListView
    Friend WithEvents ButtonsLayout As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents AddProtocolButton As System.Windows.Forms.Button
    Friend WithEvents EditProtocolButton As System.Windows.Forms.Button
    Friend WithEvents RemoveProtocolButton As System.Windows.Forms.Button
    Friend WithEvents TypeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents PortColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents SSLColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents HostColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents DetectSettingsButton As System.Windows.Forms.Button
    Friend WithEvents ServerWideExplanation As System.Windows.Forms.Label

End Class
