' Stand-in for the mail server's administration library (CylaTia.Administration): per-postoffice lists of banned
' and allowed domains. Store: <config>\postoffices\<po>\DOMAINBL.TAB, one line per entry: TargetDomainName,
' BannedDomainName, Status (1 = banned, BlacklistStatus.ALLOWED = allowed, LIMITDOMAINS on the "*" entry that
' switches the allowed-domains restriction on).
Imports CylaTiaAdministrationRecordsStore

Namespace CylaTia.Administration

    Public Enum BlacklistStatus
        ALLOWED = 2
        LIMITDOMAINS = 3
    End Enum

    Public Class DomainBlacklist
        Implements IDisposable

        Private Const FileName As String = "DOMAINBL.TAB"
        Private Const Width As Integer = 3

        Private mLocal As Boolean = True
        Private mCursor As FindCursor

        Public Property Host As String = ""
        Public Property Account As String = ""
        Public Property TargetDomainName As String = ""
        Public Property BannedDomainName As String = ""
        Public Property Status As BlacklistStatus = CType(-1, BlacklistStatus)

        Public Sub SetHost()
            mLocal = RecordStore.IsLocal(Host)
        End Sub

        ' Rows carry the postoffice in front: Account, TargetDomainName, BannedDomainName, Status.
        Private Function MatchesKey(ByVal row As String()) As Boolean
            Return RecordStore.Same(Account, row(0)) AndAlso RecordStore.Same(TargetDomainName, row(1)) AndAlso RecordStore.Same(BannedDomainName, row(2))
        End Function

        Private Function MatchesSearch(ByVal row As String()) As Boolean
            Return MatchesKey(row) AndAlso RecordStore.SameNumber(Status, row(3))
        End Function

        Private Sub Load(ByVal row As String())
            Account = row(0)
            TargetDomainName = row(1)
            BannedDomainName = row(2)
            Status = CType(RecordStore.ToNumber(row(3)), BlacklistStatus)
        End Sub

        Private Function TablePath() As String
            If Not mLocal OrElse String.IsNullOrEmpty(Account) Then Return ""
            Dim folder As String = RecordStore.PostofficeDirectory(Account)
            If folder.Length = 0 Then Return ""
            Return RecordStore.Child(folder, FileName)
        End Function

        Public Function FindFirstBlacklist() As Integer
            If Not mLocal Then Return 0
            mCursor = New FindCursor(RecordStore.ReadPostofficeTables(Account, FileName, Width))
            Return FindNextBlacklist()
        End Function

        Public Function FindNextBlacklist() As Integer
            If mCursor Is Nothing Then Return 0
            Dim row As String() = mCursor.NextMatch(AddressOf MatchesSearch)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        ''' <summary>Loads the entry for Account/TargetDomainName/BannedDomainName, whatever its status; 1 = found.</summary>
        Public Function GetBlacklist() As Integer
            If Not mLocal OrElse String.IsNullOrEmpty(Account) Then Return 0
            For Each row As String() In RecordStore.ReadPostofficeTables(Account, FileName, Width)
                If MatchesKey(row) Then
                    Load(row)
                    Return 1
                End If
            Next
            Return 0
        End Function

        Public Function AddBlacklist() As Integer
            Dim path As String = TablePath()
            If path.Length = 0 OrElse String.IsNullOrEmpty(TargetDomainName) OrElse String.IsNullOrEmpty(BannedDomainName) Then Return 0
            Dim newStatus As String = RecordStore.Stored(Status, 1)
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                For Each row As String() In rows
                    If RecordStore.Same(TargetDomainName, row(0)) AndAlso RecordStore.Same(BannedDomainName, row(1)) AndAlso row(2) = newStatus Then Return 0
                Next
                rows.Add(New String() {TargetDomainName, BannedDomainName, newStatus})
                RecordStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        ''' <summary>Deletes every entry of Account matching TargetDomainName, BannedDomainName and Status (""/-1 = any).</summary>
        Public Sub RemoveBlacklist()
            Dim path As String = TablePath()
            If path.Length = 0 Then Return
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                Dim removed As Integer = rows.RemoveAll(Function(row) RecordStore.Same(TargetDomainName, row(0)) AndAlso
                                                                      RecordStore.Same(BannedDomainName, row(1)) AndAlso
                                                                      RecordStore.SameNumber(Status, row(2)))
                If removed > 0 Then RecordStore.WriteTable(path, rows)
            End SyncLock
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mCursor = Nothing
        End Sub

    End Class

End Namespace
