' Stand-in for the mail server's administration library (CylaTia.Administration): the postoffice record.
' Store: <config>\POSTOFFICES.TAB, one line per postoffice: Name, Account, Status.
' A postoffice's own files live in <config>\postoffices\<name>\ (created by AddPostoffice).
Imports CylaTiaAdministrationRecordsStore

Namespace CylaTia.Administration

    Public Class Postoffice
        Implements IDisposable

        Private Const FileName As String = "POSTOFFICES.TAB"
        Private Const Width As Integer = 3

        Private mLocal As Boolean = True
        Private mCursor As FindCursor

        Public Property Host As String = ""
        Public Property Name As String = ""
        Public Property Account As String = ""
        Public Property Status As Integer = -1

        ''' <summary>Binds the object to Host; a remote host is not to be had, so its calls fail.</summary>
        Public Sub SetHost()
            mLocal = RecordStore.IsLocal(Host)
        End Sub

        Private Function TablePath() As String
            If Not mLocal Then Return ""
            Return RecordStore.ConfigPath(FileName)
        End Function

        Private Function MatchesSearch(ByVal row As String()) As Boolean
            Return RecordStore.Same(Name, row(0)) AndAlso RecordStore.Same(Account, row(1)) AndAlso RecordStore.SameNumber(Status, row(2))
        End Function

        Private Function MatchesKey(ByVal row As String()) As Boolean
            Return RecordStore.Same(Name, row(0)) AndAlso RecordStore.Same(Account, row(1))
        End Function

        Private Sub Load(ByVal row As String())
            Name = row(0)
            Account = row(1)
            Status = CInt(RecordStore.ToNumber(row(2)))
        End Sub

        Public Function FindFirstPostoffice() As Integer
            Dim path As String = TablePath()
            If path.Length = 0 Then Return 0
            mCursor = New FindCursor(RecordStore.ReadTable(path, Width))
            Return FindNextPostoffice()
        End Function

        Public Function FindNextPostoffice() As Integer
            If mCursor Is Nothing Then Return 0
            Dim row As String() = mCursor.NextMatch(AddressOf MatchesSearch)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        ''' <summary>Loads the postoffice named by Name (or owned by Account); 1 = found.</summary>
        Public Function GetPostoffice() As Integer
            Dim path As String = TablePath()
            If path.Length = 0 OrElse (String.IsNullOrEmpty(Name) AndAlso String.IsNullOrEmpty(Account)) Then Return 0
            For Each row As String() In RecordStore.ReadTable(path, Width)
                If MatchesKey(row) Then
                    Load(row)
                    Return 1
                End If
            Next
            Return 0
        End Function

        ''' <summary>Creates the postoffice from the fields (and its folder under postoffices\).</summary>
        Public Sub AddPostoffice()
            Dim path As String = TablePath()
            If path.Length = 0 OrElse String.IsNullOrEmpty(Name) Then Return
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                For Each row As String() In rows
                    If RecordStore.Same(Name, row(0)) Then Return
                Next
                rows.Add(New String() {Name, If(String.IsNullOrEmpty(Account), Name, Account), RecordStore.Stored(Status, 1)})
                RecordStore.WriteTable(path, rows)
            End SyncLock
            Dim folder As String = RecordStore.PostofficeDirectory(Name)
            If Not System.IO.Directory.Exists(folder) Then System.IO.Directory.CreateDirectory(folder)
        End Sub

        ''' <summary>
        ''' Rewrites the postoffice the fields identify (Name, Account; "" = any) with the given values;
        ''' 1 = ok.
        ''' </summary>
        Public Function EditPostoffice(ByVal newName As String, ByVal newStatus As Integer, ByVal newAccount As String) As Integer
            Dim path As String = TablePath()
            If path.Length = 0 OrElse (String.IsNullOrEmpty(Name) AndAlso String.IsNullOrEmpty(Account)) OrElse String.IsNullOrEmpty(newName) Then Return 0
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                Dim target As String() = Nothing
                For Each row As String() In rows
                    If MatchesKey(row) Then
                        target = row
                        Exit For
                    End If
                Next
                If target Is Nothing Then Return 0
                For Each row As String() In rows
                    If row IsNot target AndAlso RecordStore.Same(newName, row(0)) Then Return 0
                Next
                target(0) = newName
                target(1) = If(newAccount, "")
                target(2) = CStr(newStatus)
                RecordStore.WriteTable(path, rows)
                Load(target)
            End SyncLock
            Return 1
        End Function

        ''' <summary>Deletes every postoffice record the fields identify (Name and/or Account).</summary>
        Public Sub RemovePostoffice()
            Dim path As String = TablePath()
            If path.Length = 0 OrElse (String.IsNullOrEmpty(Name) AndAlso String.IsNullOrEmpty(Account)) Then Return
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                If rows.RemoveAll(AddressOf MatchesKey) > 0 Then RecordStore.WriteTable(path, rows)
            End SyncLock
        End Sub

        ''' <summary>
        ''' Stores a named string value of a postoffice ("Two Factor Status" ...) as its postoffice option.
        ''' </summary>
        Public Shared Sub SetPostofficeStringValue(ByVal postoffice As String, ByVal valueName As String, ByVal value As String)
            If String.IsNullOrEmpty(postoffice) OrElse String.IsNullOrEmpty(valueName) Then Return
            SystemOption.SetSystemOption(SystemOption.ScopeEnum.PostOffice, postoffice, valueName, value, "")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Only the enumeration ends; the fields stay readable (callers keep disposed copies).
            mCursor = Nothing
        End Sub

    End Class

End Namespace
