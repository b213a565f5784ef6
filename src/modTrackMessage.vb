Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Globalization

''' <summary>
''' Message tracking over the connector debug logs, one file a day named
''' "&lt;prefix&gt;-Debug-yyMMdd.log" in the connector's debug logging directory. A message's lines
''' carry a server code and its queue message ID, "ME-I0018: [id] ...", and a line of the form
''' "... requeued as [new id]" links a message to the copy that took its place in the queues.
''' </summary>
Module modTrackMessage

    ''' <summary>
    ''' Tracking follows the SMTP connector; the trace and transaction calls take no connector.
    ''' </summary>
    Private Const TrackConnector As String = "SMTP"
    Private Const TrackLogType As String = "Debug"
    Private Const LogDateFormat As String = "yyMMdd"

    Private ReadOnly MessageMarker As New Regex("ME-[A-Z]\d{4}: \[([^\]]+)\]")
    Private ReadOnly RequeueMarker As New Regex("requeued as \[([^\]]+)\]", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' The time a line starts with, with or without a date in front of it.
    ''' </summary>
    Private ReadOnly TimeMarker As New Regex("^\s*((?:\d{2,4}[-/.]\d{1,2}[-/.]\d{1,4}\s+)?\d{1,2}:\d{2}:\d{2}(?:[.,]\d+)?)")

    ''' <summary>
    ''' The message lines of one day's log, grouped by message ID in the order the IDs first
    ''' appear, with the requeue links found in them.
    ''' </summary>
    Private Class LogDay
        Public Ids As New List(Of String)
        Public Lines As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
        Public RequeuedAs As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
        Public RequeuedFrom As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    End Class

    ''' <summary>
    ''' Connector codes whose log files carry another name; every other code is its own prefix.
    ''' </summary>
    Public Function GetLogPrefixFromConnectorCode(ByVal ConnectorCode As String) As String
        Select Case UCase(ConnectorCode)
            Case "SF"
                Return "POC"
            Case "SMS"
                Return "MESMSC"
            Case Else
                Return UCase(ConnectorCode)
        End Select
    End Function

    Private Function GetLogFolder(ByVal ConnectorCode As String) As String
        Return CylaTia.Administration.modConfig.GetLoggingDirectory(ConnectorCode, TrackLogType)
    End Function

    Private Function GetLogFilePrefix(ByVal ConnectorCode As String) As String
        Return GetLogPrefixFromConnectorCode(ConnectorCode) & "-" & TrackLogType & "-"
    End Function

    ''' <summary>
    ''' The days that have a debug log on disk, as yyMMdd, oldest first. A missing folder gives an
    ''' empty list.
    ''' </summary>
    Public Function GetAvailableDates(ByVal ConnectorCode As String) As List(Of String)
        Dim Days As New List(Of Date)
        Dim Folder As String = GetLogFolder(ConnectorCode)
        Dim Prefix As String = GetLogFilePrefix(ConnectorCode)

        If Not String.IsNullOrEmpty(Folder) AndAlso System.IO.Directory.Exists(Folder) Then
            For Each FilePath As String In System.IO.Directory.GetFiles(Folder, Prefix & "*.log")
                Dim Name As String = Path.GetFileNameWithoutExtension(FilePath)
                Dim LogDate As Date
                ' Only names of exactly the prefix and six digits are logs of a day.
                If Name.Length = Prefix.Length + LogDateFormat.Length _
                    AndAlso Name.StartsWith(Prefix, StringComparison.OrdinalIgnoreCase) _
                    AndAlso Date.TryParseExact(Name.Substring(Prefix.Length), LogDateFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, LogDate) Then
                    If Not Days.Contains(LogDate) Then Days.Add(LogDate)
                End If
            Next
        End If

        Days.Sort()

        Dim Dates As New List(Of String)
        For Each LogDate As Date In Days
            Dates.Add(LogDate.ToString(LogDateFormat, CultureInfo.InvariantCulture))
        Next
        Return Dates
    End Function

    ''' <summary>
    ''' Reads and groups one day's log. The log is opened with FileShare.ReadWrite, as the service
    ''' may still be writing it; a missing file gives an empty day.
    ''' </summary>
    Private Function LoadLogDay(ByVal ConnectorCode As String, ByVal LogDate As Date) As LogDay
        Dim Day As New LogDay
        Dim Folder As String = GetLogFolder(ConnectorCode)
        If String.IsNullOrEmpty(Folder) Then Return Day

        Dim FilePath As String = Path.Combine(Folder, GetLogFilePrefix(ConnectorCode) & LogDate.ToString(LogDateFormat, CultureInfo.InvariantCulture) & ".log")
        If Not System.IO.File.Exists(FilePath) Then Return Day

        Using Reader As New StreamReader(System.IO.File.Open(FilePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Do While Not Reader.EndOfStream
                Dim Line As String = Reader.ReadLine
                Dim Marker As Match = MessageMarker.Match(Line)
                If Marker.Success Then
                    Dim Id As String = Marker.Groups(1).Value
                    If Not Day.Lines.ContainsKey(Id) Then
                        Day.Ids.Add(Id)
                        Day.Lines.Add(Id, New List(Of String))
                    End If
                    Day.Lines(Id).Add(Line)

                    Dim Requeue As Match = RequeueMarker.Match(Line, Marker.Index + Marker.Length)
                    If Requeue.Success Then
                        Dim NewId As String = Requeue.Groups(1).Value
                        If Not Day.RequeuedAs.ContainsKey(Id) Then Day.RequeuedAs.Add(Id, New List(Of String))
                        If Not Day.RequeuedAs(Id).Contains(NewId) Then Day.RequeuedAs(Id).Add(NewId)
                        If Not Day.RequeuedFrom.ContainsKey(NewId) Then Day.RequeuedFrom.Add(NewId, Id)
                    End If
                End If
            Loop
        End Using

        Return Day
    End Function

    Private Function GetLogTime(ByVal Line As String) As String
        Dim Time As Match = TimeMarker.Match(Line)
        If Time.Success Then Return Time.Groups(1).Value
        Return ""
    End Function

    Private Function GetLogText(ByVal Line As String) As String
        Dim Time As Match = TimeMarker.Match(Line)
        If Time.Success Then Return Line.Substring(Time.Length).Trim
        Return Line.Trim
    End Function

    ''' <summary>
    ''' The first line naming the address after "from" (Sender) or "to" (Recipient), as in
    ''' "MAIL FROM:&lt;a@b&gt;" or "to &lt;a@b&gt;"; part of an address, such as its domain, is enough.
    ''' Nothing when no line names it.
    ''' </summary>
    Private Function FindAddressLine(ByVal Lines As List(Of String), ByVal Keyword As String, ByVal Address As String) As String
        Dim Pattern As New Regex("\b" & Keyword & "\b\W{0,3}[^\s<>]*" & Regex.Escape(Address), RegexOptions.IgnoreCase)
        For Each Line As String In Lines
            If Pattern.IsMatch(Line) Then Return Line
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The message a requeued copy was made from, followed back as far as this day's log goes.
    ''' </summary>
    Private Function FindOriginInDay(ByVal Day As LogDay, ByVal MessageID As String) As String
        Dim Visited As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Dim Current As String = MessageID
        Visited.Add(Current)
        Do While Day.RequeuedFrom.ContainsKey(Current) AndAlso Not Visited.Contains(Day.RequeuedFrom(Current))
            Current = Day.RequeuedFrom(Current)
            Visited.Add(Current)
        Loop
        Return Current
    End Function

    ''' <summary>
    ''' Finds the messages of one day whose log lines name the sender (after "from") and the
    ''' recipient (after "to"); an empty criterion matches every message. With Backtrace, a match
    ''' that is a requeued copy is reported as the message it was first queued as. One result per
    ''' message, in log order.
    ''' </summary>
    Public Function LocateOrigin(ByVal ConnectorCode As String, ByVal StartDate As Date, ByVal Sender As String, ByVal Recipient As String, ByVal Backtrace As Boolean) As List(Of TrackMessageResult)
        Dim Results As New List(Of TrackMessageResult)
        Dim Reported As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Dim Day As LogDay = LoadLogDay(ConnectorCode, StartDate)

        Sender = Trim(Sender)
        Recipient = Trim(Recipient)

        For Each Id As String In Day.Ids
            Dim Lines As List(Of String) = Day.Lines(Id)
            Dim SenderLine As String = Nothing
            Dim RecipientLine As String = Nothing

            If Sender <> "" Then
                SenderLine = FindAddressLine(Lines, "from", Sender)
                If SenderLine Is Nothing Then Continue For
            End If
            If Recipient <> "" Then
                RecipientLine = FindAddressLine(Lines, "to", Recipient)
                If RecipientLine Is Nothing Then Continue For
            End If

            Dim ReportId As String = Id
            Dim DataLine As String = If(SenderLine, If(RecipientLine, Lines(0)))
            If Backtrace Then
                ReportId = FindOriginInDay(Day, Id)
                If String.Compare(ReportId, Id, True) <> 0 Then DataLine = Day.Lines(ReportId)(0)
            End If

            If Reported.Add(ReportId) Then
                Results.Add(New TrackMessageResult(GetLogTime(Day.Lines(ReportId)(0)), ReportId, GetLogText(DataLine)))
            End If
        Next

        Return Results
    End Function

    ''' <summary>
    ''' Traces a message through the queues: its log lines, then those of each copy it was
    ''' requeued as, from the given day's log and the later days' logs.
    ''' With Backtrace the trace starts at the message it was first queued as, looking back through
    ''' earlier days. Returns the number of messages traced; TraceFound is True when Results holds
    ''' a trace.
    ''' </summary>
    Public Function GetMessageTrace(ByVal TraceDate As Date, ByVal MessageID As String, ByVal Backtrace As Boolean, ByVal Results As StringBuilder, ByRef TraceFound As Boolean) As Integer
        Dim Days As New List(Of Date)
        For Each sDate As String In GetAvailableDates(TrackConnector)
            Days.Add(Date.ParseExact(sDate, LogDateFormat, CultureInfo.InvariantCulture))
        Next
        If Not Days.Contains(TraceDate.Date) Then
            Days.Add(TraceDate.Date)
            Days.Sort()
        End If

        Dim Loaded As New Dictionary(Of Date, LogDay)
        Dim GetDay As Func(Of Date, LogDay) = Function(LogDate As Date) As LogDay
                                                  If Not Loaded.ContainsKey(LogDate) Then Loaded.Add(LogDate, LoadLogDay(TrackConnector, LogDate))
                                                  Return Loaded(LogDate)
                                              End Function

        Dim StartIndex As Integer = Days.IndexOf(TraceDate.Date)
        Dim StartId As String = MessageID

        If Backtrace Then
            ' A copy's source is in the same day's log or an earlier one.
            Dim Visited As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Visited.Add(StartId)
            Dim Index As Integer = StartIndex
            Do While Index >= 0
                Dim Day As LogDay = GetDay(Days(Index))
                If Day.RequeuedFrom.ContainsKey(StartId) AndAlso Not Visited.Contains(Day.RequeuedFrom(StartId)) Then
                    StartId = Day.RequeuedFrom(StartId)
                    Visited.Add(StartId)
                    StartIndex = Index
                Else
                    Index -= 1
                End If
            Loop
        End If

        Dim Traced As Integer = 0
        Dim Pending As New Queue(Of KeyValuePair(Of String, Integer))
        Dim Seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Pending.Enqueue(New KeyValuePair(Of String, Integer)(StartId, StartIndex))
        Seen.Add(StartId)

        Do While Pending.Count > 0
            Dim Item As KeyValuePair(Of String, Integer) = Pending.Dequeue
            Dim Found As Boolean = False
            ' A copy is logged from the day it was made on, and a message waiting in the queues
            ' past midnight goes on in the next day's log.
            For Index As Integer = Item.Value To Days.Count - 1
                Dim Day As LogDay = GetDay(Days(Index))
                If Day.Lines.ContainsKey(Item.Key) Then
                    Found = True
                    Results.AppendLine("Message [" & Item.Key & "] - " & Days(Index).ToString(LogDateFormat, CultureInfo.InvariantCulture))
                    For Each Line As String In Day.Lines(Item.Key)
                        Results.AppendLine("    " & Line)
                    Next
                    Results.AppendLine()

                    If Day.RequeuedAs.ContainsKey(Item.Key) Then
                        For Each NewId As String In Day.RequeuedAs(Item.Key)
                            If Seen.Add(NewId) Then Pending.Enqueue(New KeyValuePair(Of String, Integer)(NewId, Index))
                        Next
                    End If
                End If
            Next
            If Found Then Traced += 1
        Loop

        TraceFound = (Traced > 0)
        Return Traced
    End Function

    ''' <summary>
    ''' The log lines of one message on one day, one per line; "" when the day's log has none.
    ''' </summary>
    Public Function GetTransaction(ByVal TransactionDate As Date, ByVal MessageID As String) As String
        Dim Day As LogDay = LoadLogDay(TrackConnector, TransactionDate)
        If Not Day.Lines.ContainsKey(MessageID) Then Return ""
        Return String.Join(vbNewLine, Day.Lines(MessageID).ToArray())
    End Function

End Module
