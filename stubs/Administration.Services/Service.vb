' Stand-in for the mail server's administration library (CylaTia.Administration): the mail server's services
' and the queue command files.
' The services are the ones the installed server names: every subkey of HKLM\SOFTWARE\CylaTia\CylaTia\Agents,
' Connectors, Services and Providers with a ServiceName value (its DisplayName value names it). No service
' runs here: their state is kept in HKLM\SOFTWARE\CylaTia\CylaTia\Service States, one value a service
' (1 stopped, 4 running; a service never started is stopped), and StartService/StopService change it.
Imports System.IO
Imports Microsoft.Win32
Imports CylaTiaAdministrationServicesStore

Namespace CylaTia.Administration

    ''' <summary>Service codes of the older service nodes.</summary>
    Public Enum MEServices
        SMTP = 0
    End Enum

    ''' <summary>Activity log kinds; the name is the log file prefix.</summary>
    Public Enum MEActivityLogType
        SMTP = 0
    End Enum

    ''' <summary>A service of the mail server on Host (ShortName is its service name).</summary>
    Public Class Service

        Private Const StateKey As String = ServicesStore.ServerKey & "\Service States"
        Private Const StoppedState As Integer = 1
        Private Const RunningState As Integer = 4

        Private Shared ReadOnly Branches As String() = {"Agents", "Connectors", "Services", "Providers"}

        Private mHost As String = ""
        Private mCursor As FindCursor

        Public Property ShortName As String = ""
        Public Property DisplayName As String = ""
        ''' <summary>The service state: 1 stopped, 4 running (-1 any in a search).</summary>
        Public Property Status As Integer = -1

        Public Property Host As String
            Get
                Return mHost
            End Get
            Set(ByVal value As String)
                mHost = If(value, "")
            End Set
        End Property

        Public Sub SetHost()
            mCursor = Nothing
        End Sub

        Public ReadOnly Property Running As Boolean
            Get
                Return Status = RunningState
            End Get
        End Property

        ''' <summary>The services the installed server names, as rows of service name, display name, state.</summary>
        Private Shared Function InstalledServices(ByVal host As String) As List(Of String())
            Dim rows As New List(Of String())
            If Not ServicesStore.IsLocal(host) Then Return rows
            Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            ' RegistryAccess's lock: the services are read from worker threads too.
            SyncLock GetType(Microsoft.Win32.RegistryKey)
                For Each branch As String In Branches
                    Using branchKey As RegistryKey = Registry.LocalMachine.OpenSubKey(ServicesStore.ServerKey & "\" & branch, False)
                        If branchKey Is Nothing Then Continue For
                        Dim names As String() = branchKey.GetSubKeyNames()
                        Array.Sort(names, StringComparer.OrdinalIgnoreCase)
                        For Each name As String In names
                            Using component As RegistryKey = branchKey.OpenSubKey(name, False)
                                If component Is Nothing Then Continue For
                                Dim serviceName As String = CStr(If(component.GetValue("ServiceName"), "")).Trim()
                                If serviceName.Length = 0 OrElse Not seen.Add(serviceName) Then Continue For
                                Dim display As String = CStr(If(component.GetValue("DisplayName"), "")).Trim()
                                If display.Length = 0 Then
                                    display = RegistryAccess.GetRegistryString("SYSTEM\CurrentControlSet\Services\" & serviceName, "DisplayName", "", "")
                                End If
                                If display.Length = 0 Then display = name & " (" & serviceName & ")"
                                rows.Add(New String() {serviceName, display, CStr(ReadState(serviceName))})
                            End Using
                        Next
                    End Using
                Next
            End SyncLock
            Return rows
        End Function

        Private Shared Function ReadState(ByVal serviceName As String) As Integer
            Dim state As Integer = RegistryAccess.GetRegistryLong(StateKey, serviceName, StoppedState, "")
            Return If(state = RunningState, RunningState, StoppedState)
        End Function

        Private Function Matches(ByVal row As String()) As Boolean
            Return ServicesStore.Same(ShortName, row(0)) AndAlso ServicesStore.Same(DisplayName, row(1)) AndAlso
                ServicesStore.SameNumber(Status, row(2))
        End Function

        Private Sub Load(ByVal row As String())
            ShortName = row(0)
            DisplayName = row(1)
            Status = CInt(row(2))
        End Sub

        Public Function FindFirstService() As Integer
            mCursor = New FindCursor(InstalledServices(mHost))
            Return FindNextService()
        End Function

        Public Function FindNextService() As Integer
            If mCursor Is Nothing Then Return 0
            Dim row As String() = mCursor.NextMatch(AddressOf Matches)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        ''' <summary>Reads the state (and display name) of ShortName; a service not installed reads as stopped.</summary>
        Public Sub GetServiceStatus()
            Status = StoppedState
            For Each row As String() In InstalledServices(mHost)
                If String.Equals(row(0), ShortName, StringComparison.OrdinalIgnoreCase) Then
                    Load(row)
                    Exit For
                End If
            Next
        End Sub

        Public Sub StartService()
            SetState(RunningState)
        End Sub

        Public Sub StopService()
            SetState(StoppedState)
        End Sub

        ''' <summary>Changes the kept state of an installed service; a remote or unknown service is left as it is.</summary>
        Private Sub SetState(ByVal state As Integer)
            For Each row As String() In InstalledServices(mHost)
                If String.Equals(row(0), ShortName, StringComparison.OrdinalIgnoreCase) Then
                    RegistryAccess.SetRegistryLong(StateKey, row(0), state)
                    Status = state
                    Exit For
                End If
            Next
        End Sub

    End Class

    ''' <summary>The queues' command files ("Key=Value" lines beside a Messages folder holding the bodies).</summary>
    Public Class Queues

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Reads a command file: Retries, LastError, Status, Sender, the first of Recipients and its Destination
        ''' (the Destination value, else the recipient's domain), Subject (the value, else the body's Subject header).
        ''' </summary>
        Public Shared Sub GetCommandFileDetails(ByVal file As FileInfo, ByRef retries As Integer, ByRef lastError As String, ByRef subject As String,
                                                ByRef commandStatus As String, ByRef destination As String, ByRef sender As String, ByRef recipient As String)
            Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Using reader As New StreamReader(file.Open(FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                Do While Not reader.EndOfStream
                    Dim parts As String() = reader.ReadLine().Split(New Char() {"="c}, 2)
                    If parts.Length = 2 AndAlso Not values.ContainsKey(parts(0).Trim()) Then values.Add(parts(0).Trim(), parts(1).Trim())
                Loop
            End Using

            retries = CInt(ServicesStore.ToNumber(Value(values, "Retries")))
            lastError = Value(values, "LastError")
            If lastError.Length = 0 Then lastError = Value(values, "Last Error")
            commandStatus = Value(values, "Status")
            sender = Address(Value(values, "Sender"))

            Dim recipients As String = Value(values, "Recipients")
            Dim firstEnd As Integer = recipients.IndexOf("]"c)
            recipient = Address(If(firstEnd >= 0, recipients.Substring(0, firstEnd + 1), recipients))

            destination = Value(values, "Destination")
            If destination.Length = 0 AndAlso recipient.Contains("@") Then destination = recipient.Substring(recipient.LastIndexOf("@"c) + 1)

            subject = Value(values, "Subject")
            If subject.Length = 0 Then
                Dim body As New FileInfo(Path.Combine(Path.Combine(file.DirectoryName, "Messages"), file.Name))
                If body.Exists Then subject = HeaderSubject(body)
            End If
        End Sub

        Private Shared Function Value(ByVal values As Dictionary(Of String, String), ByVal name As String) As String
            Dim result As String = Nothing
            If values.TryGetValue(name, result) Then Return result
            Return ""
        End Function

        ''' <summary>"[SMTP:a@b]" or "[SF:po/mb]" to its address part.</summary>
        Private Shared Function Address(ByVal entry As String) As String
            Dim text As String = entry.Trim()
            If text.StartsWith("[") Then text = text.Substring(1)
            If text.EndsWith("]") Then text = text.Substring(0, text.Length - 1)
            Dim colon As Integer = text.IndexOf(":"c)
            If colon >= 0 Then text = text.Substring(colon + 1)
            Return text.Trim()
        End Function

        Private Shared Function HeaderSubject(ByVal body As FileInfo) As String
            Using reader As New StreamReader(body.Open(FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                Dim subject As String = Nothing
                Do While Not reader.EndOfStream
                    Dim line As String = reader.ReadLine()
                    If line.Length = 0 Then Exit Do
                    If subject IsNot Nothing Then
                        If line.StartsWith(" ") OrElse line.StartsWith(vbTab) Then
                            subject &= " " & line.Trim()
                            Continue Do
                        End If
                        Exit Do
                    End If
                    If line.StartsWith("Subject:", StringComparison.OrdinalIgnoreCase) Then subject = line.Substring(8).Trim()
                Loop
                Return If(subject, "")
            End Using
        End Function

    End Class

End Namespace
