' Shows live dashboard graphs of POP, IMAP, inbound SMTP and outbound SMTP connection counts, plus
' CPU and committed-memory percentages. Initialize sets which connection graphs are visible and
' takes a first sample. After that, each GraphUpdateTimer tick calls UpdateGraphs, which adds one
' value to each graph. Connection counts come from a native status call followed by counting lines
' in a per-service text file in the logging directory. CPU and memory values come from performance
' counters that are created on first use.
Imports Microsoft.ManagementConsole
Imports System.Management
Imports System.IO
Public Class DashboardViewControl
    Implements IFormViewControl

    Private Declare Function NotifyRemote Lib "MEAINFY.DLL" (ByVal ComputerName As String, _
    ByVal ServiceName As String, ByVal Notification As String) As Integer

    Sub Initialize(ByVal view As Microsoft.ManagementConsole.FormView) Implements Microsoft.ManagementConsole.IFormViewControl.Initialize

        Me.Dock = DockStyle.Fill
        ' The four connection graphs are shown only when GetCylaTiaEdition returns more than 100;
        ' the CPU and memory graphs are left as they are.
        Dim bEnabled As Boolean = GetCylaTiaEdition(gHost) > 100


        IMAPConnectionsGraph.Visible = bEnabled
        POPConnectionsGraph.Visible = bEnabled
        SMTPInboundConnectionsGraph.Visible = bEnabled
        SMTPOutboundConnectionsGraph.Visible = bEnabled


        ' Takes a sample straight away so the graphs have a point before the timer first fires.
        UpdateGraphs()

    End Sub

    Private Sub UpdateConnectionsGraph(ByVal Graph As CylaTia.Forms.ScrollGrid, ByVal Protocol As String, ByVal ServiceName As String)

        Dim oFile As FileInfo
        Dim intConnectionsAvailable As Integer

        Try

            ' The native call is made only if the library is in the application directory;
            ' otherwise this tick plots 0.
            If IO.File.Exists(CylaTia.CylaTiaConfiguration.ApplicationDirectory.FullName & "/MEAINFY.DLL") = True Then

                ' Only a return of 0 leads on to reading the service's text file; any other result
                ' plots 0.
                If NotifyRemote("", Protocol, "[ME_STATUS]" & vbTab & ServiceName) = 0 Then

                    oFile = New FileInfo(Path.Combine(CylaTiaConfiguration.LoggingDirectory.FullName, ServiceName & ".TXT"))

                    If oFile.Exists() Then

                        intConnectionsAvailable = 0

                        ' FileShare.ReadWrite lets the file be read while another process still
                        ' has it open for writing.
                        Using oStr As New StreamReader(oFile.Open(FileMode.Open, FileAccess.Read, FileShare.ReadWrite))

                            Do While Not oStr.EndOfStream
                                oStr.ReadLine()
                                intConnectionsAvailable += 1
                            Loop

                        End Using

                        ' One line is not counted as a connection, so a file of 4 lines plots 3
                        ' and an empty file plots -1.
                        intConnectionsAvailable -= 1
                        Graph.AddValue(intConnectionsAvailable)

                    Else
                        Graph.AddValue(0)
                    End If
                Else

                    Graph.AddValue(0)

                End If
            Else

                Graph.AddValue(0)
            End If

        Catch Ex As Exception

        End Try


    End Sub

    Private Sub UpdateGraphs()

        ' Each source has its own Try, so a failure in one still lets the others add their value.
        Try

            UpdateConnectionsGraph(Me.POPConnectionsGraph, "POP", "POP")
        Catch Ex As Exception

        End Try

        Try
            UpdateConnectionsGraph(Me.IMAPConnectionsGraph, "IMAP", "IMAP")
        Catch Ex As Exception

        End Try

        Try
            UpdateConnectionsGraph(Me.SMTPInboundConnectionsGraph, "SMTP", "SMTP-IN")
        Catch Ex As Exception

        End Try


        Try
            UpdateConnectionsGraph(Me.SMTPOutboundConnectionsGraph, "SMTP", "SMTP-OU")
        Catch Ex As Exception

        End Try

        Try
            ' If the counter could not be created, the property returns Nothing and the resulting
            ' exception is swallowed, so this graph gets no point on this tick.
            Me.CPUGraph.AddValue(CType(CPUCounter.NextValue, Integer))
        Catch Ex As Exception

        End Try

        Try
            Me.MemoryUsageGraph.AddValue(CType(MemoryCounter.NextValue, Integer))
        Catch Ex As Exception

        End Try

    End Sub

    Private Sub GraphUpdateTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GraphUpdateTimer.Tick
        UpdateGraphs()
    End Sub

    Private _CPUCounter As System.Diagnostics.PerformanceCounter = Nothing
    ''' <summary>
    ''' Created on first use; if construction throws, the field stays Nothing and creation is tried
    ''' again on the next access.
    ''' </summary>
    Private ReadOnly Property CPUCounter() As PerformanceCounter
        Get
            If _CPUCounter Is Nothing Then
                Try
                    _CPUCounter = New PerformanceCounter("Processor", "% Processor Time", "_Total")
                Catch ex As Exception

                End Try
            End If
            Return _CPUCounter
        End Get
    End Property

    Private _MemoryCounter As System.Diagnostics.PerformanceCounter = Nothing
    Private ReadOnly Property MemoryCounter() As PerformanceCounter
        Get
            If _MemoryCounter Is Nothing Then
                Try
                    _MemoryCounter = New PerformanceCounter("Memory", "% Committed Bytes In Use")
                Catch ex As Exception

                End Try
            End If
            Return _MemoryCounter
        End Get
    End Property

    Private Sub IMAPConnectionsGraph_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles IMAPConnectionsGraph.Load

    End Sub
End Class
