Imports System.ComponentModel
Imports Wizard.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActiveSyncGeneral
    Inherits GenericPropertyPageControl

    'Control overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ActiveSyncGeneral))
        Me.ActiveSyncManagementAndConfigurationControl = New CylaTia.Administration.Console.ActiveSyncManagementAndConfigurationControl()
        Me.RootLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.EnabledGroupBox = New System.Windows.Forms.GroupBox()
        Me.EnabledExplanation = New System.Windows.Forms.Label()
        Me.EnabledCheckBox = New System.Windows.Forms.CheckBox()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RootLayout.SuspendLayout()
        Me.EnabledGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ActiveSyncManagementAndConfigurationControl
        '
        Me.ActiveSyncManagementAndConfigurationControl.Location = New System.Drawing.Point(3, 130)
        Me.ActiveSyncManagementAndConfigurationControl.Name = "ActiveSyncManagementAndConfigurationControl"
        Me.ActiveSyncManagementAndConfigurationControl.Size = New System.Drawing.Size(394, 121)
        Me.ActiveSyncManagementAndConfigurationControl.TabIndex = 1
        '
        'RootLayout
        '
        Me.RootLayout.ColumnCount = 1
        Me.RootLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.RootLayout.Controls.Add(Me.ActiveSyncManagementAndConfigurationControl, 0, 1)
        Me.RootLayout.Controls.Add(Me.EnabledGroupBox, 0, 0)
        Me.RootLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootLayout.Location = New System.Drawing.Point(0, 0)
        Me.RootLayout.Name = "RootLayout"
        Me.RootLayout.RowCount = 2
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.RootLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.RootLayout.Size = New System.Drawing.Size(400, 254)
        Me.RootLayout.TabIndex = 2
        '
        'EnabledGroupBox
        '
        Me.EnabledGroupBox.Controls.Add(Me.EnabledCheckBox)
        Me.EnabledGroupBox.Controls.Add(Me.EnabledExplanation)
        Me.EnabledGroupBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EnabledGroupBox.Location = New System.Drawing.Point(3, 3)
        Me.EnabledGroupBox.Name = "EnabledGroupBox"
        Me.EnabledGroupBox.Size = New System.Drawing.Size(394, 121)
        Me.EnabledGroupBox.TabIndex = 2
        Me.EnabledGroupBox.TabStop = False
        '
        'EnabledExplanation
        '
        Me.EnabledExplanation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EnabledExplanation.Location = New System.Drawing.Point(3, 16)
        Me.EnabledExplanation.Name = "EnabledExplanation"
        Me.EnabledExplanation.Padding = New System.Windows.Forms.Padding(5)
        Me.EnabledExplanation.Size = New System.Drawing.Size(388, 102)
        Me.EnabledExplanation.TabIndex = 0
        Me.EnabledExplanation.Text = resources.GetString("EnabledExplanation.Text")
        '
        'EnabledCheckBox
        '
        Me.EnabledCheckBox.AutoSize = True
        Me.EnabledCheckBox.Location = New System.Drawing.Point(6, 0)
        Me.EnabledCheckBox.Name = "EnabledCheckBox"
        Me.EnabledCheckBox.Size = New System.Drawing.Size(116, 17)
        Me.EnabledCheckBox.TabIndex = 1
        Me.EnabledCheckBox.Text = "Enable ActiveSync"
        Me.EnabledCheckBox.UseVisualStyleBackColor = True
        '
        'ActiveSyncGeneral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RootLayout)
        Me.Name = "ActiveSyncGeneral"
        Me.Size = New System.Drawing.Size(400, 254)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RootLayout.ResumeLayout(False)
        Me.EnabledGroupBox.ResumeLayout(False)
        Me.EnabledGroupBox.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ActiveSyncManagementAndConfigurationControl As CylaTia.Administration.Console.ActiveSyncManagementAndConfigurationControl
    Friend WithEvents RootLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents EnabledGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents EnabledCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents EnabledExplanation As System.Windows.Forms.Label

End Class
