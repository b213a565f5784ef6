' Stand-in for the mail server's administration library (CylaTia.Administration): local domains and the
' name/address checks. Store: <config>\DOMAINS.TAB, one line per domain: DomainName, AccountName (postoffice),
' Status, DomainRedirectionStatus, DomainRedirectionHosts, RetainMode, PollForMessages, UpStreamHost,
' PollInterval, AliasMode, AliasName. A domain name is unique over the whole server.
Imports System.Net
Imports System.Net.Sockets
Imports CylaTiaAdministrationRecordsStore

Namespace CylaTia.Administration

    Public Class Domain
        Implements IDisposable

        Private Const FileName As String = "DOMAINS.TAB"
        Private Const Width As Integer = 11

        Private mLocal As Boolean = True
        Private mCursor As FindCursor

        Public Property Host As String = ""
        Public Property DomainName As String = ""
        Public Property AccountName As String = ""
        Public Property Status As Integer = -1
        Public Property DomainRedirectionStatus As Integer = -1
        Public Property DomainRedirectionHosts As String = ""
        Public Property RetainMode As Integer = -1
        Public Property PollForMessages As Integer = -1
        Public Property UpStreamHost As String = ""
        Public Property PollInterval As Integer = -1
        Public Property AliasMode As Integer = -1
        Public Property AliasName As String = ""

        Public Sub SetHost()
            mLocal = RecordStore.IsLocal(Host)
        End Sub

        Private Shared Function TablePath(ByVal local As Boolean) As String
            If Not local Then Return ""
            Return RecordStore.ConfigPath(FileName)
        End Function

        Private Function MatchesSearch(ByVal row As String()) As Boolean
            Return MatchesKey(row) AndAlso
                RecordStore.SameNumber(Status, row(2)) AndAlso
                RecordStore.SameNumber(DomainRedirectionStatus, row(3)) AndAlso
                RecordStore.Same(DomainRedirectionHosts, row(4)) AndAlso
                RecordStore.SameNumber(RetainMode, row(5)) AndAlso
                RecordStore.SameNumber(PollForMessages, row(6)) AndAlso
                RecordStore.Same(UpStreamHost, row(7)) AndAlso
                RecordStore.SameNumber(PollInterval, row(8)) AndAlso
                RecordStore.SameNumber(AliasMode, row(9)) AndAlso
                RecordStore.Same(AliasName, row(10))
        End Function

        Private Function MatchesKey(ByVal row As String()) As Boolean
            Return RecordStore.Same(DomainName, row(0)) AndAlso RecordStore.Same(AccountName, row(1))
        End Function

        Private Sub Load(ByVal row As String())
            DomainName = row(0)
            AccountName = row(1)
            Status = CInt(RecordStore.ToNumber(row(2)))
            DomainRedirectionStatus = CInt(RecordStore.ToNumber(row(3)))
            DomainRedirectionHosts = row(4)
            RetainMode = CInt(RecordStore.ToNumber(row(5)))
            PollForMessages = CInt(RecordStore.ToNumber(row(6)))
            UpStreamHost = row(7)
            PollInterval = CInt(RecordStore.ToNumber(row(8)))
            AliasMode = CInt(RecordStore.ToNumber(row(9)))
            AliasName = row(10)
        End Sub

        Public Function FindFirstDomain() As Integer
            Dim path As String = TablePath(mLocal)
            If path.Length = 0 Then Return 0
            mCursor = New FindCursor(RecordStore.ReadTable(path, Width))
            Return FindNextDomain()
        End Function

        Public Function FindNextDomain() As Integer
            If mCursor Is Nothing Then Return 0
            Dim row As String() = mCursor.NextMatch(AddressOf MatchesSearch)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        ''' <summary>Loads the domain named by DomainName (within AccountName when set); 1 = found.</summary>
        Public Function GetDomain() As Integer
            Dim path As String = TablePath(mLocal)
            If path.Length = 0 OrElse String.IsNullOrEmpty(DomainName) Then Return 0
            For Each row As String() In RecordStore.ReadTable(path, Width)
                If MatchesKey(row) Then
                    Load(row)
                    Return 1
                End If
            Next
            Return 0
        End Function

        ''' <summary>Creates the domain from the fields; 0 when it is invalid or already allocated.</summary>
        Public Function AddDomain() As Integer
            Dim path As String = TablePath(mLocal)
            If path.Length = 0 OrElse String.IsNullOrEmpty(DomainName) OrElse String.IsNullOrEmpty(AccountName) Then Return 0
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                For Each row As String() In rows
                    If RecordStore.Same(DomainName, row(0)) Then Return 0
                Next
                rows.Add(New String() {DomainName, AccountName, RecordStore.Stored(Status, 1),
                                       RecordStore.Stored(DomainRedirectionStatus, 0), If(DomainRedirectionHosts, ""),
                                       RecordStore.Stored(RetainMode, 0), RecordStore.Stored(PollForMessages, 0),
                                       If(UpStreamHost, ""), RecordStore.Stored(PollInterval, 0),
                                       RecordStore.Stored(AliasMode, 0), If(AliasName, "")})
                RecordStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        ''' <summary>
        ''' Rewrites the domain the fields identify (DomainName, AccountName) with the given values; the
        ''' name may change (rename). 1 = ok.
        ''' </summary>
        Public Function EditDomain(ByVal newDomainName As String, ByVal newStatus As Integer, ByVal redirectionStatus As Integer,
                                   ByVal redirectionHosts As String, ByVal newAccountName As String) As Integer
            Dim path As String = TablePath(mLocal)
            If path.Length = 0 OrElse String.IsNullOrEmpty(DomainName) OrElse String.IsNullOrEmpty(newDomainName) Then Return 0
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                Dim target As String() = rows.Find(AddressOf MatchesKey)
                If target Is Nothing Then Return 0
                For Each row As String() In rows
                    If row IsNot target AndAlso RecordStore.Same(newDomainName, row(0)) Then Return 0
                Next
                target(0) = newDomainName
                If Not String.IsNullOrEmpty(newAccountName) Then target(1) = newAccountName
                target(2) = CStr(newStatus)
                target(3) = CStr(redirectionStatus)
                target(4) = If(redirectionHosts, "")
                RecordStore.WriteTable(path, rows)
                Load(target)
            End SyncLock
            Return 1
        End Function

        ''' <summary>Deletes the domains the fields identify (DomainName "" = every domain of AccountName).</summary>
        Public Sub RemoveDomain()
            Dim path As String = TablePath(mLocal)
            If path.Length = 0 OrElse (String.IsNullOrEmpty(DomainName) AndAlso String.IsNullOrEmpty(AccountName)) Then Return
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                If rows.RemoveAll(AddressOf MatchesKey) > 0 Then RecordStore.WriteTable(path, rows)
            End SyncLock
        End Sub

        ''' <summary>True when the domain is allocated; owningPostoffice receives its postoffice.</summary>
        Public Shared Function DomainExists(ByVal domainName As String, ByRef owningPostoffice As String, ByVal host As String) As Boolean
            Dim path As String = TablePath(RecordStore.IsLocal(host))
            If path.Length = 0 OrElse String.IsNullOrEmpty(domainName) Then Return False
            For Each row As String() In RecordStore.ReadTable(path, Width)
                If String.Equals(row(0), domainName.Trim(), StringComparison.OrdinalIgnoreCase) Then
                    owningPostoffice = row(1)
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Syntax check of a domain or host name: dot-separated labels of letters, digits and hyphens
        ''' (no hyphen at either end, at most 63 characters each), optionally starting with "*."; an
        ''' IPv4 address is accepted too, and an IPv6 address when allowIPv6 is set.
        ''' </summary>
        Public Shared Function ValidDomain(ByVal domainName As String, ByVal allowIPv6 As Boolean) As Boolean
            If String.IsNullOrEmpty(domainName) Then Return False
            Dim name As String = domainName.Trim()
            If name.Length = 0 OrElse name.Length > 253 Then Return False
            If name.Contains(":") Then
                Return allowIPv6 AndAlso IsAddress(name, AddressFamily.InterNetworkV6)
            End If
            If IsAddress(name, AddressFamily.InterNetwork) AndAlso name.Split("."c).Length = 4 Then Return True
            If name.StartsWith("*.") Then name = name.Substring(2)
            If name.EndsWith(".") Then name = name.Substring(0, name.Length - 1)
            For Each label As String In name.Split("."c)
                If label.Length = 0 OrElse label.Length > 63 Then Return False
                If label.StartsWith("-") OrElse label.EndsWith("-") Then Return False
                For Each c As Char In label
                    If Not (Char.IsLetterOrDigit(c) AndAlso AscW(c) < 128) AndAlso c <> "-"c Then Return False
                Next
            Next
            Return True
        End Function

        Public Shared Function ValidDomainName(ByVal domainName As String) As Boolean
            Return ValidDomain(domainName, False)
        End Function

        ''' <summary>
        ''' Syntax check of an IP address. allowWildcards admits "*" parts and a "/bits" mask, allowPartial
        ''' a leading part of an IPv4 address ("192.168."), allowIPv6 an IPv6 address.
        ''' </summary>
        Public Shared Function ValidIP(ByVal address As String, ByVal allowWildcards As Boolean, ByVal allowPartial As Boolean, ByVal allowIPv6 As Boolean) As Boolean
            If String.IsNullOrEmpty(address) Then Return False
            Dim text As String = address.Trim()
            Dim maskBits As Integer = -1
            Dim slash As Integer = text.IndexOf("/"c)
            If slash >= 0 Then
                If Not allowWildcards OrElse Not Integer.TryParse(text.Substring(slash + 1), maskBits) Then Return False
                text = text.Substring(0, slash)
            End If
            If text.Contains(":") Then
                If Not allowIPv6 OrElse maskBits > 128 OrElse maskBits < -1 Then Return False
                Return IsAddress(text, AddressFamily.InterNetworkV6)
            End If
            If maskBits > 32 OrElse maskBits < -1 Then Return False
            Dim parts() As String = text.Split("."c)
            If allowPartial AndAlso parts.Length > 1 AndAlso parts(parts.Length - 1).Length = 0 Then
                ReDim Preserve parts(parts.Length - 2)
            End If
            If parts.Length > 4 OrElse (parts.Length < 4 AndAlso Not allowPartial) Then Return False
            For Each part As String In parts
                If part = "*" Then
                    If Not allowWildcards Then Return False
                Else
                    Dim value As Integer
                    If part.Length = 0 OrElse part.Length > 3 OrElse Not Integer.TryParse(part, value) OrElse value < 0 OrElse value > 255 Then Return False
                    For Each c As Char In part
                        If Not Char.IsDigit(c) Then Return False
                    Next
                End If
            Next
            Return True
        End Function

        Private Shared Function IsAddress(ByVal text As String, ByVal family As AddressFamily) As Boolean
            Dim parsed As IPAddress = Nothing
            Return IPAddress.TryParse(text, parsed) AndAlso parsed.AddressFamily = family
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mCursor = Nothing
        End Sub

    End Class

End Namespace
