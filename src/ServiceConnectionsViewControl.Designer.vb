<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServiceConnectionsViewControl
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
        Me.ConnectionsView = New CylaTia.Forms.Diagnostics.RealTimeServiceActivityMonitor()
        Me.SuspendLayout()
        '
        'ConnectionsView
        '
        Me.ConnectionsView.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ConnectionsView.Collapsible = False
        Me.ConnectionsView.Connections = 0
        Me.ConnectionsView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConnectionsView.IsExpanded = False
        Me.ConnectionsView.Location = New System.Drawing.Point(0, 0)
        Me.ConnectionsView.ManualRefresh = True
        Me.ConnectionsView.Margin = New System.Windows.Forms.Padding(0)
        Me.ConnectionsView.Name = "ConnectionsView"
        Me.ConnectionsView.Protocol = Nothing
        Me.ConnectionsView.ServiceDisplayName = Nothing
        Me.ConnectionsView.ServiceName = Nothing
        Me.ConnectionsView.Size = New System.Drawing.Size(667, 419)
        Me.ConnectionsView.TabIndex = 0
        Me.ConnectionsView.Updating = False
        Me.ConnectionsView.WindowsServiceID = Nothing
        '
        'ServiceConnectionsViewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ConnectionsView)
        Me.Name = "ServiceConnectionsViewControl"
        Me.Size = New System.Drawing.Size(667, 419)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ConnectionsView As CylaTia.Forms.Diagnostics.RealTimeServiceActivityMonitor

End Class
