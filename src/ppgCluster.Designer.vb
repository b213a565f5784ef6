<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ppgCluster
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdTest As System.Windows.Forms.Button
    Friend WithEvents lblConfigStore As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblClusterMode As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Frame1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ppgCluster))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdTest = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.lblDataStore = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblConfigStore = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblClusterMode = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdSetServiceUser = New System.Windows.Forms.Button
        Me.frChange = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.frChange.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdTest
        '
        Me.cmdTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTest.Location = New System.Drawing.Point(92, 120)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTest.Size = New System.Drawing.Size(95, 26)
        Me.cmdTest.TabIndex = 3
        Me.cmdTest.Text = "Test location..."
        '
        'Frame1
        '
        Me.Frame1.Controls.Add(Me.lblDataStore)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.cmdTest)
        Me.Frame1.Controls.Add(Me.lblConfigStore)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.lblClusterMode)
        Me.Frame1.Controls.Add(Me.Label4)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.Location = New System.Drawing.Point(11, 93)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(294, 159)
        Me.Frame1.TabIndex = 5
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Current Settings"
        '
        'lblDataStore
        '
        Me.lblDataStore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataStore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataStore.Location = New System.Drawing.Point(72, 54)
        Me.lblDataStore.Name = "lblDataStore"
        Me.lblDataStore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataStore.Size = New System.Drawing.Size(208, 30)
        Me.lblDataStore.TabIndex = 11
        Me.lblDataStore.Text = "Store Path"
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(72, 18)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Data Store:"
        '
        'lblConfigStore
        '
        Me.lblConfigStore.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConfigStore.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfigStore.Location = New System.Drawing.Point(72, 24)
        Me.lblConfigStore.Name = "lblConfigStore"
        Me.lblConfigStore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConfigStore.Size = New System.Drawing.Size(209, 30)
        Me.lblConfigStore.TabIndex = 9
        Me.lblConfigStore.Text = "Store Path"
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(72, 17)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Config Store:"
        '
        'lblClusterMode
        '
        Me.lblClusterMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblClusterMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClusterMode.Location = New System.Drawing.Point(72, 84)
        Me.lblClusterMode.Name = "lblClusterMode"
        Me.lblClusterMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblClusterMode.Size = New System.Drawing.Size(194, 17)
        Me.lblClusterMode.TabIndex = 7
        Me.lblClusterMode.Text = "Clustered"
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(62, 15)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Services:"
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(297, 70)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'cmdSetServiceUser
        '
        Me.cmdSetServiceUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetServiceUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSetServiceUser.Location = New System.Drawing.Point(57, 107)
        Me.cmdSetServiceUser.Name = "cmdSetServiceUser"
        Me.cmdSetServiceUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetServiceUser.Size = New System.Drawing.Size(170, 26)
        Me.cmdSetServiceUser.TabIndex = 11
        Me.cmdSetServiceUser.Text = "Change user for services..."
        '
        'frChange
        '
        Me.frChange.Controls.Add(Me.Label6)
        Me.frChange.Controls.Add(Me.cmdSetServiceUser)
        Me.frChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.frChange.Location = New System.Drawing.Point(11, 258)
        Me.frChange.Name = "frChange"
        Me.frChange.Size = New System.Drawing.Size(294, 143)
        Me.frChange.TabIndex = 12
        Me.frChange.TabStop = False
        Me.frChange.Text = "Services"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(7, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(273, 92)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = resources.GetString("Label6.Text")
        '
        'ppgCluster
        '
        Me.Controls.Add(Me.frChange)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Label5)
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ppgCluster"
        Me.Size = New System.Drawing.Size(323, 417)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.frChange.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDataStore As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSetServiceUser As System.Windows.Forms.Button
    Friend WithEvents frChange As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
