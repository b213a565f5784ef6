' Stand-in for the mail server's administration library (CylaTia.Administration): POP3 retrieval entries of a
' mailbox. Store: <config>\postoffices\<po>\POPRETR.TAB, one line per entry: LocalMailbox, MailServer, Port,
' UserName, Password, APOP, DownloadNewOnly, LeaveOnServer, CheckEvery, LastUsed, Status.
Imports CylaTiaAdministrationRecordsStore

Namespace CylaTia.Administration

    Public Class POPRetriever
        Implements IDisposable

        Private Const FileName As String = "POPRETR.TAB"
        Private Const Width As Integer = 11

        Private mLocal As Boolean = True
        Private mCursor As FindCursor

        Public Property Host As String = ""
        Public Property LocalPostoffice As String = ""
        Public Property LocalMailbox As String = ""
        Public Property MailServer As String = ""
        Public Property Port As Integer = -1
        Public Property UserName As String = ""
        Public Property Password As String = ""
        Public Property APOP As Integer = -1
        Public Property DownloadNewOnly As Integer = -1
        Public Property LeaveOnServer As Integer = -1
        Public Property CheckEvery As Integer = -1
        Public Property LastUsed As Integer = -1
        Public Property Status As Integer = -1

        Public Sub SetHost()
            mLocal = RecordStore.IsLocal(Host)
        End Sub

        ' Rows carry the postoffice in front, then the file's fields.
        Private Function Matches(ByVal row As String()) As Boolean
            Return RecordStore.Same(LocalPostoffice, row(0)) AndAlso
                RecordStore.Same(LocalMailbox, row(1)) AndAlso
                RecordStore.Same(MailServer, row(2)) AndAlso
                RecordStore.SameNumber(Port, row(3)) AndAlso
                RecordStore.Same(UserName, row(4)) AndAlso
                RecordStore.Same(Password, row(5)) AndAlso
                RecordStore.SameNumber(APOP, row(6)) AndAlso
                RecordStore.SameNumber(DownloadNewOnly, row(7)) AndAlso
                RecordStore.SameNumber(LeaveOnServer, row(8)) AndAlso
                RecordStore.SameNumber(CheckEvery, row(9)) AndAlso
                RecordStore.SameNumber(LastUsed, row(10)) AndAlso
                RecordStore.SameNumber(Status, row(11))
        End Function

        ' The same test on a row of one postoffice's file (no postoffice in front).
        Private Function MatchesFileRow(ByVal row As String()) As Boolean
            Dim full(row.Length) As String
            full(0) = LocalPostoffice
            Array.Copy(row, 0, full, 1, row.Length)
            Return Matches(full)
        End Function

        Private Sub Load(ByVal row As String())
            LocalPostoffice = row(0)
            LocalMailbox = row(1)
            MailServer = row(2)
            Port = CInt(RecordStore.ToNumber(row(3)))
            UserName = row(4)
            Password = row(5)
            APOP = CInt(RecordStore.ToNumber(row(6)))
            DownloadNewOnly = CInt(RecordStore.ToNumber(row(7)))
            LeaveOnServer = CInt(RecordStore.ToNumber(row(8)))
            CheckEvery = CInt(RecordStore.ToNumber(row(9)))
            LastUsed = CInt(RecordStore.ToNumber(row(10)))
            Status = CInt(RecordStore.ToNumber(row(11)))
        End Sub

        Private Function TablePath() As String
            If Not mLocal Then Return ""
            Dim folder As String = RecordStore.PostofficeDirectory(LocalPostoffice)
            If folder.Length = 0 Then Return ""
            Return RecordStore.Child(folder, FileName)
        End Function

        Public Function FindFirstPOPRetreiver() As Integer
            If Not mLocal Then Return 0
            mCursor = New FindCursor(RecordStore.ReadPostofficeTables(LocalPostoffice, FileName, Width))
            Return FindNextPOPRetreiver()
        End Function

        Public Function FindNextPOPRetreiver() As Integer
            If mCursor Is Nothing Then Return 0
            Dim row As String() = mCursor.NextMatch(AddressOf Matches)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        Public Function GetPOPRetreiver() As Integer
            If Not mLocal OrElse String.IsNullOrEmpty(LocalPostoffice) Then Return 0
            Dim row As String() = RecordStore.ReadPostofficeTables(LocalPostoffice, FileName, Width).Find(AddressOf Matches)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        Public Function AddPOPRetreiver() As Integer
            Dim path As String = TablePath()
            If path.Length = 0 OrElse String.IsNullOrEmpty(LocalMailbox) OrElse String.IsNullOrEmpty(MailServer) Then Return 0
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                For Each row As String() In rows
                    If RecordStore.Same(LocalMailbox, row(0)) AndAlso RecordStore.Same(MailServer, row(1)) AndAlso
                       RecordStore.ToNumber(row(2)) = Port AndAlso RecordStore.Same(UserName, row(3)) Then Return 0
                Next
                rows.Add(New String() {LocalMailbox, MailServer, RecordStore.Stored(Port, 110), If(UserName, ""), If(Password, ""),
                                       RecordStore.Stored(APOP, 0), RecordStore.Stored(DownloadNewOnly, 0), RecordStore.Stored(LeaveOnServer, 0),
                                       RecordStore.Stored(CheckEvery, 0), RecordStore.Stored(LastUsed, 0), RecordStore.Stored(Status, 1)})
                RecordStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        ''' <summary>Rewrites the entry the fields identify with the given values; 0 = failure.</summary>
        Public Function EditPOPRetreiver(ByVal postoffice As String, ByVal mailbox As String, ByVal server As String, ByVal newPort As Integer,
                                         ByVal enabled As Integer, ByVal newOnly As Integer, ByVal useApop As Integer, ByVal newUserName As String,
                                         ByVal newPassword As String, ByVal leaveMessages As Integer, ByVal interval As Integer, ByVal lastUse As Integer) As Integer
            Dim path As String = TablePath()
            If path.Length = 0 OrElse String.IsNullOrEmpty(server) Then Return 0
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                Dim target As String() = rows.Find(AddressOf MatchesFileRow)
                If target Is Nothing Then Return 0
                target(0) = If(String.IsNullOrEmpty(mailbox), target(0), mailbox)
                target(1) = server
                target(2) = CStr(newPort)
                target(3) = If(newUserName, "")
                target(4) = If(newPassword, "")
                target(5) = CStr(useApop)
                target(6) = CStr(newOnly)
                target(7) = CStr(leaveMessages)
                target(8) = CStr(interval)
                target(9) = CStr(lastUse)
                target(10) = CStr(enabled)
                RecordStore.WriteTable(path, rows)
                Dim full(target.Length) As String
                full(0) = LocalPostoffice
                Array.Copy(target, 0, full, 1, target.Length)
                Load(full)
            End SyncLock
            Return 1
        End Function

        ''' <summary>Deletes the entries the fields identify; 0 when none was found.</summary>
        Public Function RemovePOPRetreiver() As Integer
            Dim path As String = TablePath()
            If path.Length = 0 OrElse String.IsNullOrEmpty(LocalMailbox) Then Return 0
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                If rows.RemoveAll(AddressOf MatchesFileRow) = 0 Then Return 0
                RecordStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mCursor = Nothing
        End Sub

    End Class

End Namespace
