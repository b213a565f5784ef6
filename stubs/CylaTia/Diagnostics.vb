' Stand-in for the mail server's diagnostics controls (CylaTia.Forms.Diagnostics): the live view of a
' service's current connections, read from the status file the service keeps in the logging folder, and the
' service's state, as the services stand-in keeps it (no Windows service manager here).
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Namespace CylaTia.Forms.Diagnostics

    ''' <summary>
    ''' Shows the connections a service lists in &lt;LoggingDirectory&gt;\&lt;ServiceName&gt;.TXT (first line the
    ''' column headings, then one tab-separated line per connection) and the state of its Windows service
    ''' (HKLM\SOFTWARE\CylaTia\CylaTia\Service States, one value a service: 4 running, else stopped).
    ''' Refreshes every five seconds unless ManualRefresh; the header collapses the list when Collapsible.
    ''' </summary>
    Public Class RealTimeServiceActivityMonitor
        Inherits UserControl

        Private ReadOnly Header As New Label With {.Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleLeft, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)}
        Private ReadOnly StatusLine As New Label With {.Name = "StatusLine", .Dock = DockStyle.Top, .Height = 20, .TextAlign = ContentAlignment.MiddleLeft}
        Private ReadOnly ConnectionList As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        Private ReadOnly RefreshButton As New Button With {.Name = "RefreshButton", .Text = "Refresh", .Dock = DockStyle.Bottom}
        Private ReadOnly RefreshTimer As New Timer With {.Interval = 5000}

        Private _ServiceName As String
        Private _ServiceDisplayName As String
        Private _IsExpanded As Boolean = True
        Private _ManualRefresh As Boolean = False

        Public Sub New()
            Controls.Add(ConnectionList)
            Controls.Add(RefreshButton)
            Controls.Add(StatusLine)
            Controls.Add(Header)
            AddHandler RefreshButton.Click, Sub() RefreshConnections()
            AddHandler RefreshTimer.Tick, Sub() RefreshConnections()
            AddHandler Header.Click, Sub() If Collapsible Then IsExpanded = Not IsExpanded
        End Sub

        Public Property Collapsible As Boolean = False
        Public Property Connections As Integer = 0
        Public Property Updating As Boolean = False
        Public Property Protocol As String
        Public Property WindowsServiceID As String

        Public Property IsExpanded As Boolean
            Get
                Return _IsExpanded
            End Get
            Set(ByVal value As Boolean)
                _IsExpanded = value
                ConnectionList.Visible = value OrElse Not Collapsible
                RefreshButton.Visible = ConnectionList.Visible AndAlso ManualRefresh
            End Set
        End Property

        Public Property ManualRefresh As Boolean
            Get
                Return _ManualRefresh
            End Get
            Set(ByVal value As Boolean)
                _ManualRefresh = value
                RefreshButton.Visible = value
                RefreshTimer.Enabled = Not value AndAlso Not DesignMode AndAlso Not String.IsNullOrEmpty(_ServiceName)
            End Set
        End Property

        Public Property ServiceName As String
            Get
                Return _ServiceName
            End Get
            Set(ByVal value As String)
                _ServiceName = value
                RefreshTimer.Enabled = Not ManualRefresh AndAlso Not String.IsNullOrEmpty(value)
                If Not String.IsNullOrEmpty(value) AndAlso IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf RefreshConnections)) ' once the caller has set the other properties
            End Set
        End Property

        Public Property ServiceDisplayName As String
            Get
                Return _ServiceDisplayName
            End Get
            Set(ByVal value As String)
                _ServiceDisplayName = value
                Header.Text = If(value, "")
            End Set
        End Property

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            If Not String.IsNullOrEmpty(_ServiceName) Then RefreshConnections()
        End Sub

        ''' <summary>Reads the status file again and shows its connections.</summary>
        Public Sub RefreshConnections()
            If Updating OrElse String.IsNullOrEmpty(_ServiceName) Then Return
            Updating = True
            Try
                ConnectionList.BeginUpdate()
                ConnectionList.Items.Clear()
                ConnectionList.Columns.Clear()
                Dim statusFile As New FileInfo(Path.Combine(CylaTiaConfiguration.LoggingDirectory.FullName, _ServiceName & ".TXT"))
                Dim count As Integer = 0
                If statusFile.Exists Then
                    Using reader As New StreamReader(statusFile.Open(FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                        Dim headings As String = reader.ReadLine()
                        If headings IsNot Nothing Then
                            For Each heading As String In headings.Split(ControlChars.Tab)
                                ConnectionList.Columns.Add(heading, 120)
                            Next
                        End If
                        Do
                            Dim line As String = reader.ReadLine()
                            If line Is Nothing Then Exit Do
                            If line.Length = 0 Then Continue Do
                            Dim fields() As String = line.Split(ControlChars.Tab)
                            Dim item As New ListViewItem(fields(0))
                            For i As Integer = 1 To fields.Length - 1
                                item.SubItems.Add(fields(i))
                            Next
                            ConnectionList.Items.Add(item)
                            count += 1
                        Loop
                    End Using
                End If
                Connections = count
                StatusLine.Text = String.Format("{0}{1} connection(s) - service {2}", If(String.IsNullOrEmpty(Protocol), "", Protocol & ": "), count, WindowsServiceState())
            Catch ex As Exception
                StatusLine.Text = "Unable to read the service's connections: " & ex.Message
            Finally
                ConnectionList.EndUpdate()
                Updating = False
            End Try
        End Sub

        Private Function WindowsServiceState() As String
            If String.IsNullOrEmpty(WindowsServiceID) Then Return "state unknown"
            Return If(CInt(CylaTiaRegistry.GetValue("Service States", WindowsServiceID, 1)) = 4, "running", "stopped")
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then RefreshTimer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
