' Stand-in for the mail server's administration library (CylaTia.Administration): groups and their members.
' Store: <config>\postoffices\<po>\GROUPS.TAB, one line per group: GroupName, GroupFile ("<group>.TAB"),
' RecipientAddress ("[SF:po/group]"), GroupStatus. Members: <config>\postoffices\<po>\GROUPS\<group>.TAB,
' one member address per line.
Imports System.IO
Imports CylaTiaAdministrationRecordsStore

Namespace CylaTia.Administration

    Public Enum GroupStatus
        Disabled = 0
        Enabled = 1
    End Enum

    Public Class Group
        Implements IDisposable

        Private Const FileName As String = "GROUPS.TAB"
        Private Const Width As Integer = 4

        Private mLocal As Boolean = True
        Private mCursor As FindCursor

        Public Property Host As String = ""
        Public Property Postoffice As String = ""
        Public Property GroupName As String = ""
        Public Property GroupFile As String = ""
        Public Property RecipientAddress As String = ""
        Public Property GroupStatus As Integer = -1

        Public Sub SetHost()
            mLocal = RecordStore.IsLocal(Host)
        End Sub

        ' Rows carry the postoffice in front: Postoffice, GroupName, GroupFile, RecipientAddress, GroupStatus.
        Private Function MatchesSearch(ByVal row As String()) As Boolean
            Return RecordStore.Same(Postoffice, row(0)) AndAlso RecordStore.Same(GroupName, row(1)) AndAlso
                RecordStore.Same(GroupFile, row(2)) AndAlso RecordStore.Same(RecipientAddress, row(3)) AndAlso
                RecordStore.SameNumber(GroupStatus, row(4))
        End Function

        Private Sub Load(ByVal row As String())
            Postoffice = row(0)
            GroupName = row(1)
            GroupFile = row(2)
            RecipientAddress = row(3)
            GroupStatus = CInt(RecordStore.ToNumber(row(4)))
        End Sub

        Private Shared Function TablePath(ByVal postoffice As String) As String
            Dim folder As String = RecordStore.PostofficeDirectory(postoffice)
            If folder.Length = 0 Then Return ""
            Return RecordStore.Child(folder, FileName)
        End Function

        ''' <summary>The member file of a group: postoffices\&lt;po&gt;\GROUPS\&lt;group&gt;.TAB.</summary>
        Friend Shared Function MemberFile(ByVal postoffice As String, ByVal groupName As String) As String
            Dim folder As String = RecordStore.PostofficeDirectory(postoffice)
            If folder.Length = 0 OrElse String.IsNullOrEmpty(groupName) Then Return ""
            Return RecordStore.Child(RecordStore.Child(folder, "GROUPS"), groupName & ".TAB")
        End Function

        Public Function FindFirstGroup() As Integer
            If Not mLocal Then Return 0
            mCursor = New FindCursor(RecordStore.ReadPostofficeTables(Postoffice, FileName, Width))
            Return FindNextGroup()
        End Function

        Public Function FindNextGroup() As Integer
            If mCursor Is Nothing Then Return 0
            Dim row As String() = mCursor.NextMatch(AddressOf MatchesSearch)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        ''' <summary>Loads the group Postoffice/GroupName; 1 = found.</summary>
        Public Function GetGroup() As Integer
            If Not mLocal OrElse String.IsNullOrEmpty(Postoffice) OrElse String.IsNullOrEmpty(GroupName) Then Return 0
            For Each row As String() In RecordStore.ReadPostofficeTables(Postoffice, FileName, Width)
                If RecordStore.Same(GroupName, row(1)) Then
                    Load(row)
                    Return 1
                End If
            Next
            Return 0
        End Function

        ''' <summary>Creates the group from the fields, with an empty member file.</summary>
        Public Sub AddGroup()
            If Not mLocal OrElse String.IsNullOrEmpty(GroupName) Then Return
            Dim path As String = TablePath(Postoffice)
            If path.Length = 0 Then Return
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                For Each row As String() In rows
                    If RecordStore.Same(GroupName, row(0)) Then Return
                Next
                If String.IsNullOrEmpty(GroupFile) Then GroupFile = GroupName & ".TAB"
                If String.IsNullOrEmpty(RecipientAddress) Then RecipientAddress = "[SF:" & Postoffice & "/" & GroupName & "]"
                If GroupStatus = -1 Then GroupStatus = 1
                rows.Add(New String() {GroupName, GroupFile, RecipientAddress, CStr(GroupStatus)})
                RecordStore.WriteTable(path, rows)
                Dim members As String = MemberFile(Postoffice, GroupName)
                If Not File.Exists(members) Then RecordStore.WriteTable(members, New List(Of String()))
            End SyncLock
        End Sub

        ''' <summary>
        ''' Rewrites the group the fields identify (Postoffice/GroupName) with the given values; a new name
        ''' renames it (its members are moved by MoveGroupMembers). 1 = ok.
        ''' </summary>
        Public Function EditGroup(ByVal newRecipientAddress As String, ByVal newPostoffice As String, ByVal newGroupName As String,
                                  ByVal newGroupFile As String, ByVal status As Integer) As Integer
            If Not mLocal OrElse String.IsNullOrEmpty(GroupName) OrElse String.IsNullOrEmpty(newGroupName) Then Return 0
            Dim path As String = TablePath(Postoffice)
            If path.Length = 0 Then Return 0
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                Dim target As String() = rows.Find(Function(row) RecordStore.Same(GroupName, row(0)))
                If target Is Nothing Then Return 0
                For Each row As String() In rows
                    If row IsNot target AndAlso RecordStore.Same(newGroupName, row(0)) Then Return 0
                Next
                Dim oldName As String = target(0)
                target(0) = newGroupName
                If String.IsNullOrEmpty(newGroupFile) OrElse
                   (Not String.Equals(oldName, newGroupName, StringComparison.OrdinalIgnoreCase) AndAlso
                    String.Equals(newGroupFile, oldName & ".TAB", StringComparison.OrdinalIgnoreCase)) Then
                    newGroupFile = newGroupName & ".TAB"
                End If
                target(1) = newGroupFile
                target(2) = If(String.IsNullOrEmpty(newRecipientAddress), target(2), newRecipientAddress)
                target(3) = CStr(status)
                RecordStore.WriteTable(path, rows)
                Load(New String() {Postoffice, target(0), target(1), target(2), target(3)})
            End SyncLock
            Return 1
        End Function

        ''' <summary>Moves every member of fromGroup into toGroup (after a rename) and drops fromGroup's member file.</summary>
        Public Shared Sub MoveGroupMembers(ByVal postoffice As String, ByVal host As String, ByVal fromGroup As String, ByVal toGroup As String)
            If Not RecordStore.IsLocal(host) Then Return
            Dim source As String = MemberFile(postoffice, fromGroup)
            Dim target As String = MemberFile(postoffice, toGroup)
            If source.Length = 0 OrElse target.Length = 0 OrElse String.Equals(source, target, StringComparison.Ordinal) Then Return
            SyncLock RecordStore.Gate
                Dim members As List(Of String()) = RecordStore.ReadTable(target, 1)
                For Each moved As String() In RecordStore.ReadTable(source, 1)
                    If Not members.Exists(Function(m) String.Equals(m(0), moved(0), StringComparison.OrdinalIgnoreCase)) Then members.Add(moved)
                Next
                RecordStore.WriteTable(target, members)
                If File.Exists(source) Then File.Delete(source)
            End SyncLock
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mCursor = Nothing
        End Sub

    End Class

    Public Class GroupMember
        Implements IDisposable

        Private mLocal As Boolean = True
        Private mCursor As FindCursor

        Public Property Host As String = ""
        Public Property Postoffice As String = ""
        ''' <summary>The group's name.</summary>
        Public Property Mailbox As String = ""
        Public Property Address As String = ""

        Public Sub SetHost()
            mLocal = RecordStore.IsLocal(Host)
        End Sub

        Private Function MemberFile() As String
            If Not mLocal Then Return ""
            Return Group.MemberFile(Postoffice, Mailbox)
        End Function

        Private Function Matches(ByVal row As String()) As Boolean
            Return RecordStore.Same(Address, row(0))
        End Function

        Public Function FindFirstGroupMember() As Integer
            Dim path As String = MemberFile()
            If path.Length = 0 Then Return 0
            mCursor = New FindCursor(RecordStore.ReadTable(path, 1))
            Return FindNextGroupMember()
        End Function

        Public Function FindNextGroupMember() As Integer
            If mCursor Is Nothing Then Return 0
            Dim row As String() = mCursor.NextMatch(AddressOf Matches)
            If row Is Nothing Then Return 0
            Address = row(0)
            Return 1
        End Function

        ''' <summary>1 when Address is a member of the group.</summary>
        Public Function GetGroupMember() As Integer
            Dim path As String = MemberFile()
            If path.Length = 0 OrElse String.IsNullOrEmpty(Address) Then Return 0
            Dim row As String() = RecordStore.ReadTable(path, 1).Find(AddressOf Matches)
            If row Is Nothing Then Return 0
            Address = row(0)
            Return 1
        End Function

        Public Sub AddGroupMember()
            Dim path As String = MemberFile()
            If path.Length = 0 OrElse String.IsNullOrEmpty(Address) Then Return
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, 1)
                If rows.Exists(AddressOf Matches) Then Return
                rows.Add(New String() {Address})
                RecordStore.WriteTable(path, rows)
            End SyncLock
        End Sub

        ''' <summary>Removes Address from the group ("" empties the group).</summary>
        Public Sub RemoveGroupMember()
            Dim path As String = MemberFile()
            If path.Length = 0 OrElse Not File.Exists(path) Then Return
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, 1)
                If rows.RemoveAll(AddressOf Matches) > 0 Then RecordStore.WriteTable(path, rows)
            End SyncLock
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mCursor = Nothing
        End Sub

    End Class

End Namespace
