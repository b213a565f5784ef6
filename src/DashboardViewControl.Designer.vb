<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DashboardViewControl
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
        Me.RootSplitLayout = New System.Windows.Forms.SplitContainer()
        Me.MessagesNewsSplit = New System.Windows.Forms.SplitContainer()
        Me.SystemMessagesList = New CylaTia.Administration.Console.SystemMessagesList()
        Me.CorporateNews = New CylaTia.Administration.Console.CorporateNewsView()
        Me.GraphsLayout = New System.Windows.Forms.FlowLayoutPanel()
        Me.IMAPConnectionsGraph = New CylaTia.Forms.ScrollGrid()
        Me.POPConnectionsGraph = New CylaTia.Forms.ScrollGrid()
        Me.SMTPInboundConnectionsGraph = New CylaTia.Forms.ScrollGrid()
        Me.SMTPOutboundConnectionsGraph = New CylaTia.Forms.ScrollGrid()
        Me.CPUGraph = New CylaTia.Forms.ScrollGrid()
        Me.MemoryUsageGraph = New CylaTia.Forms.ScrollGrid()
        Me.GraphUpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.RootSplitLayout.Panel1.SuspendLayout()
        Me.RootSplitLayout.Panel2.SuspendLayout()
        Me.RootSplitLayout.SuspendLayout()
        Me.MessagesNewsSplit.Panel1.SuspendLayout()
        Me.MessagesNewsSplit.Panel2.SuspendLayout()
        Me.MessagesNewsSplit.SuspendLayout()
        Me.GraphsLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'RootSplitLayout
        '
        Me.RootSplitLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RootSplitLayout.Location = New System.Drawing.Point(0, 0)
        Me.RootSplitLayout.Name = "RootSplitLayout"
        '
        'RootSplitLayout.Panel1
        '
        Me.RootSplitLayout.Panel1.Controls.Add(Me.MessagesNewsSplit)
        '
        'RootSplitLayout.Panel2
        '
        Me.RootSplitLayout.Panel2.Controls.Add(Me.GraphsLayout)
        Me.RootSplitLayout.Size = New System.Drawing.Size(647, 484)
        Me.RootSplitLayout.SplitterDistance = 412
        Me.RootSplitLayout.TabIndex = 0
        '
        'MessagesNewsSplit
        '
        Me.MessagesNewsSplit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MessagesNewsSplit.Location = New System.Drawing.Point(0, 0)
        Me.MessagesNewsSplit.Name = "MessagesNewsSplit"
        Me.MessagesNewsSplit.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'MessagesNewsSplit.Panel1
        '
        Me.MessagesNewsSplit.Panel1.Controls.Add(Me.SystemMessagesList)
        '
        'MessagesNewsSplit.Panel2
        '
        Me.MessagesNewsSplit.Panel2.Controls.Add(Me.CorporateNews)
        Me.MessagesNewsSplit.Size = New System.Drawing.Size(412, 484)
        Me.MessagesNewsSplit.SplitterDistance = 387
        Me.MessagesNewsSplit.TabIndex = 1
        '
        'SystemMessagesList
        '
        Me.SystemMessagesList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SystemMessagesList.Location = New System.Drawing.Point(0, 0)
        Me.SystemMessagesList.Name = "SystemMessagesList"
        Me.SystemMessagesList.Size = New System.Drawing.Size(412, 387)
        Me.SystemMessagesList.TabIndex = 0
        '
        'CorporateNews
        '
        Me.CorporateNews.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CorporateNews.Location = New System.Drawing.Point(0, 0)
        Me.CorporateNews.Name = "CorporateNews"
        Me.CorporateNews.Size = New System.Drawing.Size(412, 93)
        Me.CorporateNews.TabIndex = 0
        '
        'GraphsLayout
        '
        Me.GraphsLayout.AutoScroll = True
        Me.GraphsLayout.Controls.Add(Me.IMAPConnectionsGraph)
        Me.GraphsLayout.Controls.Add(Me.POPConnectionsGraph)
        Me.GraphsLayout.Controls.Add(Me.SMTPInboundConnectionsGraph)
        Me.GraphsLayout.Controls.Add(Me.SMTPOutboundConnectionsGraph)
        Me.GraphsLayout.Controls.Add(Me.CPUGraph)
        Me.GraphsLayout.Controls.Add(Me.MemoryUsageGraph)
        Me.GraphsLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GraphsLayout.Location = New System.Drawing.Point(0, 0)
        Me.GraphsLayout.Name = "GraphsLayout"
        Me.GraphsLayout.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.GraphsLayout.Size = New System.Drawing.Size(231, 484)
        Me.GraphsLayout.TabIndex = 0
        '
        'IMAPConnectionsGraph
        '
        Me.IMAPConnectionsGraph.AutoScale = True
        Me.IMAPConnectionsGraph.DrawGrid = True
        Me.IMAPConnectionsGraph.FillGraph = True
        Me.IMAPConnectionsGraph.Location = New System.Drawing.Point(0, 4)
        Me.IMAPConnectionsGraph.Margin = New System.Windows.Forms.Padding(0)
        Me.IMAPConnectionsGraph.MaxPoints = 60
        Me.IMAPConnectionsGraph.MaxValue = 100
        Me.IMAPConnectionsGraph.MinValue = 0
        Me.IMAPConnectionsGraph.Name = "IMAPConnectionsGraph"
        Me.IMAPConnectionsGraph.Size = New System.Drawing.Size(200, 179)
        Me.IMAPConnectionsGraph.TabIndex = 0
        Me.IMAPConnectionsGraph.Title = "IMAP Connections"
        '
        'POPConnectionsGraph
        '
        Me.POPConnectionsGraph.AutoScale = True
        Me.POPConnectionsGraph.DrawGrid = True
        Me.POPConnectionsGraph.FillGraph = True
        Me.POPConnectionsGraph.Location = New System.Drawing.Point(0, 183)
        Me.POPConnectionsGraph.Margin = New System.Windows.Forms.Padding(0)
        Me.POPConnectionsGraph.MaxPoints = 60
        Me.POPConnectionsGraph.MaxValue = 100
        Me.POPConnectionsGraph.MinValue = 0
        Me.POPConnectionsGraph.Name = "POPConnectionsGraph"
        Me.POPConnectionsGraph.Size = New System.Drawing.Size(200, 179)
        Me.POPConnectionsGraph.TabIndex = 1
        Me.POPConnectionsGraph.Title = "POP Connections"
        '
        'SMTPInboundConnectionsGraph
        '
        Me.SMTPInboundConnectionsGraph.AutoScale = True
        Me.SMTPInboundConnectionsGraph.DrawGrid = True
        Me.SMTPInboundConnectionsGraph.FillGraph = True
        Me.SMTPInboundConnectionsGraph.Location = New System.Drawing.Point(0, 362)
        Me.SMTPInboundConnectionsGraph.Margin = New System.Windows.Forms.Padding(0)
        Me.SMTPInboundConnectionsGraph.MaxPoints = 60
        Me.SMTPInboundConnectionsGraph.MaxValue = 100
        Me.SMTPInboundConnectionsGraph.MinValue = 0
        Me.SMTPInboundConnectionsGraph.Name = "SMTPInboundConnectionsGraph"
        Me.SMTPInboundConnectionsGraph.Size = New System.Drawing.Size(200, 179)
        Me.SMTPInboundConnectionsGraph.TabIndex = 5
        Me.SMTPInboundConnectionsGraph.Title = "SMTP Inbound"
        '
        'SMTPOutboundConnectionsGraph
        '
        Me.SMTPOutboundConnectionsGraph.AutoScale = True
        Me.SMTPOutboundConnectionsGraph.DrawGrid = True
        Me.SMTPOutboundConnectionsGraph.FillGraph = True
        Me.SMTPOutboundConnectionsGraph.Location = New System.Drawing.Point(0, 541)
        Me.SMTPOutboundConnectionsGraph.Margin = New System.Windows.Forms.Padding(0)
        Me.SMTPOutboundConnectionsGraph.MaxPoints = 60
        Me.SMTPOutboundConnectionsGraph.MaxValue = 100
        Me.SMTPOutboundConnectionsGraph.MinValue = 0
        Me.SMTPOutboundConnectionsGraph.Name = "SMTPOutboundConnectionsGraph"
        Me.SMTPOutboundConnectionsGraph.Size = New System.Drawing.Size(200, 179)
        Me.SMTPOutboundConnectionsGraph.TabIndex = 4
        Me.SMTPOutboundConnectionsGraph.Title = "SMTP Outbound"
        '
        'CPUGraph
        '
        Me.CPUGraph.AutoScale = True
        Me.CPUGraph.DrawGrid = True
        Me.CPUGraph.FillGraph = True
        Me.CPUGraph.Location = New System.Drawing.Point(0, 720)
        Me.CPUGraph.Margin = New System.Windows.Forms.Padding(0)
        Me.CPUGraph.MaxPoints = 60
        Me.CPUGraph.MaxValue = 100
        Me.CPUGraph.MinValue = 0
        Me.CPUGraph.Name = "CPUGraph"
        Me.CPUGraph.Size = New System.Drawing.Size(200, 179)
        Me.CPUGraph.TabIndex = 2
        Me.CPUGraph.Title = "Processor Utilisation"
        '
        'MemoryUsageGraph
        '
        Me.MemoryUsageGraph.AutoScale = True
        Me.MemoryUsageGraph.DrawGrid = True
        Me.MemoryUsageGraph.FillGraph = True
        Me.MemoryUsageGraph.Location = New System.Drawing.Point(0, 899)
        Me.MemoryUsageGraph.Margin = New System.Windows.Forms.Padding(0)
        Me.MemoryUsageGraph.MaxPoints = 60
        Me.MemoryUsageGraph.MaxValue = 100
        Me.MemoryUsageGraph.MinValue = 0
        Me.MemoryUsageGraph.Name = "MemoryUsageGraph"
        Me.MemoryUsageGraph.Size = New System.Drawing.Size(200, 179)
        Me.MemoryUsageGraph.TabIndex = 3
        Me.MemoryUsageGraph.Title = "Memory Usage"
        '
        'GraphUpdateTimer
        '
        Me.GraphUpdateTimer.Enabled = True
        Me.GraphUpdateTimer.Interval = 60000
        '
        'DashboardViewControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.RootSplitLayout)
        Me.Name = "DashboardViewControl"
        Me.Size = New System.Drawing.Size(647, 484)
        Me.RootSplitLayout.Panel1.ResumeLayout(False)
        Me.RootSplitLayout.Panel2.ResumeLayout(False)
        Me.RootSplitLayout.ResumeLayout(False)
        Me.MessagesNewsSplit.Panel1.ResumeLayout(False)
        Me.MessagesNewsSplit.Panel2.ResumeLayout(False)
        Me.MessagesNewsSplit.ResumeLayout(False)
        Me.GraphsLayout.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RootSplitLayout As System.Windows.Forms.SplitContainer
    Friend WithEvents GraphsLayout As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents IMAPConnectionsGraph As CylaTia.Forms.ScrollGrid
    Friend WithEvents POPConnectionsGraph As CylaTia.Forms.ScrollGrid
    Friend WithEvents GraphUpdateTimer As System.Windows.Forms.Timer
    Friend WithEvents CPUGraph As CylaTia.Forms.ScrollGrid
    Friend WithEvents MemoryUsageGraph As CylaTia.Forms.ScrollGrid
    Friend WithEvents SystemMessagesList As CylaTia.Administration.Console.SystemMessagesList
    Friend WithEvents SMTPOutboundConnectionsGraph As CylaTia.Forms.ScrollGrid
    Friend WithEvents SMTPInboundConnectionsGraph As CylaTia.Forms.ScrollGrid
    Friend WithEvents MessagesNewsSplit As System.Windows.Forms.SplitContainer
    Friend WithEvents CorporateNews As CylaTia.Administration.Console.CorporateNewsView
End Class
