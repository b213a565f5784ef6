<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgMailboxMessages
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl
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

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdForward As System.Windows.Forms.Button

    Friend WithEvents lblInfo As System.Windows.Forms.Label

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the component designer
    'It can be modified using the component designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdForward = New System.Windows.Forms.Button
        Me.lblInfo = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.MessagesList = New System.Windows.Forms.ListView
        Me.FilenameColumn = New System.Windows.Forms.ColumnHeader
        Me.SizeColumn = New System.Windows.Forms.ColumnHeader
        Me.DateColumn = New System.Windows.Forms.ColumnHeader
        Me.RequestSearchReindexButton = New System.Windows.Forms.Button
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdForward
        '
        Me.cmdForward.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdForward.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdForward.Location = New System.Drawing.Point(8, 320)
        Me.cmdForward.Name = "cmdForward"
        Me.cmdForward.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdForward.Size = New System.Drawing.Size(121, 25)
        Me.cmdForward.TabIndex = 1
        Me.cmdForward.Text = "Forward inbox..."
        '
        'lblInfo
        '
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(8, 304)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(273, 17)
        Me.lblInfo.TabIndex = 3
        Me.lblInfo.Text = "Only the newest 200 messages shown."
        Me.lblInfo.Visible = False
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(185, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Double-click to view message:"
        '
        'MessagesList
        '
        Me.MessagesList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FilenameColumn, Me.SizeColumn, Me.DateColumn})
        Me.MessagesList.FullRowSelect = True
        Me.MessagesList.Location = New System.Drawing.Point(11, 37)
        Me.MessagesList.Name = "MessagesList"
        Me.MessagesList.Size = New System.Drawing.Size(297, 264)
        Me.MessagesList.TabIndex = 4
        Me.MessagesList.UseCompatibleStateImageBehavior = False
        Me.MessagesList.View = System.Windows.Forms.View.Details
        '
        'FilenameColumn
        '
        Me.FilenameColumn.Text = "Filename"
        Me.FilenameColumn.Width = 100
        '
        'SizeColumn
        '
        Me.SizeColumn.Text = "Size"
        Me.SizeColumn.Width = 50
        '
        'DateColumn
        '
        Me.DateColumn.Text = "Date"
        Me.DateColumn.Width = 130
        '
        'RequestSearchReindexButton
        '
        Me.RequestSearchReindexButton.Location = New System.Drawing.Point(168, 320)
        Me.RequestSearchReindexButton.Name = "RequestSearchReindexButton"
        Me.RequestSearchReindexButton.Size = New System.Drawing.Size(140, 25)
        Me.RequestSearchReindexButton.TabIndex = 5
        Me.RequestSearchReindexButton.Text = "Request Search Reindex"
        Me.RequestSearchReindexButton.UseVisualStyleBackColor = True
        '
        'ppgMailboxMessages
        '
        Me.Controls.Add(Me.RequestSearchReindexButton)
        Me.Controls.Add(Me.MessagesList)
        Me.Controls.Add(Me.cmdForward)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgMailboxMessages"
        Me.Size = New System.Drawing.Size(321, 363)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MessagesList As System.Windows.Forms.ListView
    Friend WithEvents FilenameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents SizeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents DateColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RequestSearchReindexButton As System.Windows.Forms.Button
End Class
