<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CorporateNewsView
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CorporateNewsView))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.NewsView = New System.Windows.Forms.DataGridView()
        Me.IconColumn = New System.Windows.Forms.DataGridViewImageColumn()
        Me.SubjectColumn = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.DateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.NewsView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NewsView
        '
        Me.NewsView.AllowUserToAddRows = False
        Me.NewsView.AllowUserToDeleteRows = False
        Me.NewsView.BackgroundColor = System.Drawing.Color.White
        Me.NewsView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.NewsView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IconColumn, Me.SubjectColumn, Me.DateColumn})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.NewsView.DefaultCellStyle = DataGridViewCellStyle2
        Me.NewsView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NewsView.GridColor = System.Drawing.Color.White
        Me.NewsView.Location = New System.Drawing.Point(0, 0)
        Me.NewsView.MultiSelect = False
        Me.NewsView.Name = "NewsView"
        Me.NewsView.ReadOnly = True
        Me.NewsView.RowHeadersVisible = False
        Me.NewsView.Size = New System.Drawing.Size(565, 320)
        Me.NewsView.TabIndex = 0
        '
        'IconColumn
        '
        Me.IconColumn.HeaderText = ""
        Me.IconColumn.Image = CType(resources.GetObject("IconColumn.Image"), System.Drawing.Image)
        Me.IconColumn.Name = "IconColumn"
        Me.IconColumn.ReadOnly = True
        Me.IconColumn.Width = 20
        '
        'SubjectColumn
        '
        Me.SubjectColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.SubjectColumn.DataPropertyName = "Title"
        Me.SubjectColumn.HeaderText = "CylaTia News"
        Me.SubjectColumn.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.SubjectColumn.Name = "SubjectColumn"
        Me.SubjectColumn.ReadOnly = True
        '
        'DateColumn
        '
        Me.DateColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DateColumn.DataPropertyName = "PublicationDate"
        DataGridViewCellStyle4.Format = "d MMMM yyyy"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DateColumn.DefaultCellStyle = DataGridViewCellStyle4
        Me.DateColumn.HeaderText = "Date"
        Me.DateColumn.Name = "DateColumn"
        Me.DateColumn.ReadOnly = True
        Me.DateColumn.Width = 55
        '
        'CorporateNewsView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.NewsView)
        Me.Name = "CorporateNewsView"
        Me.Size = New System.Drawing.Size(565, 320)
        CType(Me.NewsView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NewsView As System.Windows.Forms.DataGridView
    Friend WithEvents IconColumn As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents SubjectColumn As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents DateColumn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
