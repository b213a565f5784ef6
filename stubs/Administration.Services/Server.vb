' Stand-in for the mail server's administration library (CylaTia.Administration): the servers of the cluster.
' SERVERS.TAB in the configuration directory of Host, one server a line: Address, DisplayName, Port, Status.
Imports CylaTiaAdministrationServicesStore

Namespace CylaTia.Administration

    Public Enum ServerStatuses
        stInactive = 0
        stActive = 1
    End Enum

    ''' <summary>A server of the cluster list kept by Host.</summary>
    Public Class Server

        Private Const Width As Integer = 4

        Private mHost As String = ""
        Private mCursor As FindCursor

        Public Property Address As String = ""
        Public Property DisplayName As String = ""
        Public Property Port As Integer = -1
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

        Private Function StorePath() As String
            Return ServicesStore.ConfigPath(mHost, "SERVERS.TAB")
        End Function

        Private Function Matches(ByVal row As String()) As Boolean
            Return ServicesStore.Same(Address, row(0)) AndAlso ServicesStore.Same(DisplayName, row(1)) AndAlso
                ServicesStore.SameNumber(Port, row(2)) AndAlso ServicesStore.SameNumber(Status, row(3))
        End Function

        Private Sub Load(ByVal row As String())
            Address = row(0)
            DisplayName = row(1)
            Port = CInt(ServicesStore.ToNumber(row(2)))
            Status = CInt(ServicesStore.ToNumber(row(3)))
        End Sub

        Private Shared Function IndexOf(ByVal rows As List(Of String()), ByVal address As String) As Integer
            For i As Integer = 0 To rows.Count - 1
                If String.Equals(rows(i)(0), address, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        ''' <summary>Adds the server; 0 when its address is empty or already listed.</summary>
        Public Function AddServer() As Integer
            Dim path As String = StorePath()
            If path.Length = 0 OrElse String.IsNullOrEmpty(Address) Then Return 0
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, Width)
                If IndexOf(rows, Address) >= 0 Then Return 0
                rows.Add(New String() {Address, If(String.IsNullOrEmpty(DisplayName), Address, DisplayName), CStr(Port),
                                       ServicesStore.Stored(Status, ServerStatuses.stActive)})
                ServicesStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        ''' <summary>Loads the server listed under Address; 1 = found.</summary>
        Public Function GetServer() As Integer
            If String.IsNullOrEmpty(Address) Then Return 0
            Dim rows As List(Of String()) = ServicesStore.ReadTable(StorePath(), Width)
            Dim index As Integer = IndexOf(rows, Address)
            If index < 0 Then Return 0
            Load(rows(index))
            Return 1
        End Function

        ''' <summary>Deletes the server listed under Address; 1 = ok.</summary>
        Public Function RemoveServer() As Integer
            Dim path As String = StorePath()
            If path.Length = 0 OrElse String.IsNullOrEmpty(Address) Then Return 0
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, Width)
                Dim index As Integer = IndexOf(rows, Address)
                If index < 0 Then Return 0
                rows.RemoveAt(index)
                ServicesStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        Public Function FindFirstServer() As Integer
            mCursor = New FindCursor(ServicesStore.ReadTable(StorePath(), Width))
            Return FindNextServer()
        End Function

        Public Function FindNextServer() As Integer
            If mCursor Is Nothing Then Return 0
            Dim row As String() = mCursor.NextMatch(AddressOf Matches)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

    End Class

End Namespace
