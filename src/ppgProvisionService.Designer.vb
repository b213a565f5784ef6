<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgProvisionService
    Inherits GenericPropertyPageControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgProvisionService))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblServices = New System.Windows.Forms.Label
        Me.oPropGrid = New System.Windows.Forms.PropertyGrid
        Me.lblStatus = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblServices, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.oPropGrid, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStatus, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(323, 381)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblServices
        '
        Me.lblServices.AutoSize = True
        Me.lblServices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblServices.Location = New System.Drawing.Point(3, 0)
        Me.lblServices.Margin = New System.Windows.Forms.Padding(3, 0, 3, 8)
        Me.lblServices.Name = "lblServices"
        Me.lblServices.Size = New System.Drawing.Size(317, 52)
        Me.lblServices.TabIndex = 13
        Me.lblServices.Text = resources.GetString("lblServices.Text")
        '
        'oPropGrid
        '
        Me.oPropGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.oPropGrid.Location = New System.Drawing.Point(3, 63)
        Me.oPropGrid.Name = "oPropGrid"
        Me.oPropGrid.Size = New System.Drawing.Size(317, 296)
        Me.oPropGrid.TabIndex = 14
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Info
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(3, 362)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Padding = New System.Windows.Forms.Padding(3)
        Me.lblStatus.Size = New System.Drawing.Size(317, 19)
        Me.lblStatus.TabIndex = 15
        '
        'ppgProvisionService
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "ppgProvisionService"
        Me.Size = New System.Drawing.Size(323, 381)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblServices As System.Windows.Forms.Label
    Friend WithEvents oPropGrid As System.Windows.Forms.PropertyGrid
    Friend WithEvents lblStatus As System.Windows.Forms.Label

End Class
