' Stand-in for the mail server's administration library (CylaTia.Administration): the server's address map.
' Store: <config>\ADDRMAP.TAB, one line per mapping: Account (postoffice), SourceAddress ("[SMTP:user@domain]"),
' DestinationAddress ("[SF:po/mailbox]", "[LS:po/list]", "[SMTP:...]", "[SMS:...]"), Scope, Status.
Imports CylaTiaAdministrationRecordsStore

Namespace CylaTia.Administration

    Public Class AddressMap
        Implements IDisposable

        Private Const FileName As String = "ADDRMAP.TAB"
        Private Const Width As Integer = 5

        Private mLocal As Boolean = True
        Private mCursor As FindCursor

        Public Property Host As String = ""
        Public Property Account As String = ""
        Public Property SourceAddress As String = ""
        Public Property DestinationAddress As String = ""
        Public Property Scope As String = ""
        Public Property Status As Integer = -1

        Public Sub SetHost()
            mLocal = RecordStore.IsLocal(Host)
        End Sub

        Private Shared Function TablePath(ByVal local As Boolean) As String
            If Not local Then Return ""
            Return RecordStore.ConfigPath(FileName)
        End Function

        Private Function MatchesKey(ByVal row As String()) As Boolean
            Return RecordStore.Same(Account, row(0)) AndAlso RecordStore.Same(SourceAddress, row(1)) AndAlso
                RecordStore.Same(DestinationAddress, row(2)) AndAlso RecordStore.Same(Scope, row(3))
        End Function

        Private Function MatchesSearch(ByVal row As String()) As Boolean
            Return MatchesKey(row) AndAlso RecordStore.SameNumber(Status, row(4))
        End Function

        Private Function HasKey() As Boolean
            Return Not (String.IsNullOrEmpty(Account) AndAlso String.IsNullOrEmpty(SourceAddress) AndAlso String.IsNullOrEmpty(DestinationAddress))
        End Function

        Private Sub Load(ByVal row As String())
            Account = row(0)
            SourceAddress = row(1)
            DestinationAddress = row(2)
            Scope = row(3)
            Status = CInt(RecordStore.ToNumber(row(4)))
        End Sub

        Public Function FindFirstAddressMap() As Integer
            Dim path As String = TablePath(mLocal)
            If path.Length = 0 Then Return 0
            mCursor = New FindCursor(RecordStore.ReadTable(path, Width))
            Return FindNextAddressMap()
        End Function

        Public Function FindNextAddressMap() As Integer
            If mCursor Is Nothing Then Return 0
            Dim row As String() = mCursor.NextMatch(AddressOf MatchesSearch)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        ''' <summary>Loads the first mapping matching Account, SourceAddress, DestinationAddress and Scope ("" = any); 1 = found.</summary>
        Public Function GetAddressMap() As Integer
            Dim path As String = TablePath(mLocal)
            If path.Length = 0 OrElse Not HasKey() Then Return 0
            Dim row As String() = RecordStore.ReadTable(path, Width).Find(AddressOf MatchesKey)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        ''' <summary>Adds the mapping from the fields; 0 when it is incomplete or already there.</summary>
        Public Function AddAddressMap() As Integer
            Return AddRow(mLocal, Account, SourceAddress, DestinationAddress, Scope, Status)
        End Function

        Private Shared Function AddRow(ByVal local As Boolean, ByVal account As String, ByVal source As String, ByVal destination As String,
                                       ByVal scope As String, ByVal status As Integer) As Integer
            Dim path As String = TablePath(local)
            If path.Length = 0 OrElse String.IsNullOrEmpty(source) OrElse String.IsNullOrEmpty(destination) Then Return 0
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                For Each row As String() In rows
                    If String.Equals(If(account, ""), row(0), StringComparison.OrdinalIgnoreCase) AndAlso
                       String.Equals(source, row(1), StringComparison.OrdinalIgnoreCase) AndAlso
                       String.Equals(destination, row(2), StringComparison.OrdinalIgnoreCase) Then Return 0
                Next
                rows.Add(New String() {If(account, ""), source, destination, If(scope, ""), RecordStore.Stored(status, 1)})
                RecordStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        ''' <summary>Rewrites the mapping the fields identify with the given values; 1 = ok.</summary>
        Public Function EditAddressMap(ByVal newAccount As String, ByVal newSource As String, ByVal newDestination As String,
                                       ByVal newScope As String, ByVal newStatus As Integer) As Integer
            Dim path As String = TablePath(mLocal)
            If path.Length = 0 OrElse Not HasKey() OrElse String.IsNullOrEmpty(newSource) OrElse String.IsNullOrEmpty(newDestination) Then Return 0
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                Dim target As String() = rows.Find(AddressOf MatchesKey)
                If target Is Nothing Then Return 0
                target(0) = If(String.IsNullOrEmpty(newAccount), target(0), newAccount)
                target(1) = newSource
                target(2) = newDestination
                target(3) = If(newScope, "")
                target(4) = RecordStore.Stored(newStatus, 1)
                RecordStore.WriteTable(path, rows)
                Load(target)
            End SyncLock
            Return 1
        End Function

        ''' <summary>
        ''' Deletes every mapping matching Account, SourceAddress, DestinationAddress and Scope ("" = any); with
        ''' wildcards, a "*" in SourceAddress stands for any text ("[SMTP:*@domain]": every address of the domain).
        ''' </summary>
        Public Sub RemoveAddressMap(ByVal wildcards As Boolean)
            Dim path As String = TablePath(mLocal)
            If path.Length = 0 OrElse Not HasKey() Then Return
            Dim source As String = If(SourceAddress, "")
            Dim pattern As New Text.RegularExpressions.Regex("^" & Text.RegularExpressions.Regex.Escape(source).Replace("\*", ".*") & "$", Text.RegularExpressions.RegexOptions.IgnoreCase)
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                Dim removed As Integer = rows.RemoveAll(Function(row) If(wildcards AndAlso source.Length > 0,
                    RecordStore.Same(Account, row(0)) AndAlso pattern.IsMatch(row(1)) AndAlso RecordStore.Same(DestinationAddress, row(2)) AndAlso RecordStore.Same(Scope, row(3)),
                    MatchesKey(row)))
                If removed > 0 Then RecordStore.WriteTable(path, rows)
            End SyncLock
        End Sub

        Private Shared Function SmtpForm(ByVal address As String) As String
            Dim text As String = If(address, "").Trim()
            If text.StartsWith("[") AndAlso text.EndsWith("]") Then Return text
            Return "[SMTP:" & text & "]"
        End Function

        ''' <summary>Maps the address ("[SMTP:address]") to "[mapType:postoffice/mailbox]".</summary>
        Public Shared Sub CreateMapping(ByVal mapType As String, ByVal address As String, ByVal postoffice As String, ByVal mailbox As String, ByVal host As String)
            If String.IsNullOrEmpty(address) OrElse String.IsNullOrEmpty(mapType) Then Return
            AddRow(RecordStore.IsLocal(host), postoffice, SmtpForm(address), "[" & mapType & ":" & postoffice & "/" & mailbox & "]", "", 1)
        End Sub

        ''' <summary>
        ''' Deletes the mappings of postoffice that point at destination ("" = every mapping of the
        ''' postoffice); False when the store cannot be reached.
        ''' </summary>
        Public Shared Function DeleteMapping(ByVal destination As String, ByVal postoffice As String, ByVal host As String) As Boolean
            Dim path As String = TablePath(RecordStore.IsLocal(host))
            If path.Length = 0 OrElse (String.IsNullOrEmpty(destination) AndAlso String.IsNullOrEmpty(postoffice)) Then Return False
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                If rows.RemoveAll(Function(row) RecordStore.Same(postoffice, row(0)) AndAlso RecordStore.Same(destination, row(2))) > 0 Then
                    RecordStore.WriteTable(path, rows)
                End If
            End SyncLock
            Return True
        End Function

        ''' <summary>
        ''' True when "[SMTP:address]" is already a source address anywhere on the server; postoffice and
        ''' destination receive the mapping's account and destination.
        ''' </summary>
        Public Shared Function SMTPMappingExists(ByVal address As String, ByRef postoffice As String, ByRef destination As String, ByVal host As String) As Boolean
            Dim path As String = TablePath(RecordStore.IsLocal(host))
            If path.Length = 0 OrElse String.IsNullOrEmpty(address) Then Return False
            Dim source As String = SmtpForm(address)
            For Each row As String() In RecordStore.ReadTable(path, Width)
                If String.Equals(source, row(1), StringComparison.OrdinalIgnoreCase) Then
                    postoffice = row(0)
                    destination = row(2)
                    Return True
                End If
            Next
            Return False
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mCursor = Nothing
        End Sub

    End Class

End Namespace
