' Stand-in for the mail server's administration library (CylaTia.Administration): mailing lists and members.
' Store: <config>\postoffices\<po>\LISTS\<list>.CFG holds a list's settings as "name TAB value" lines (the
' names of the List properties, AccountName excepted); <config>\postoffices\<po>\LISTS\<list>.TAB holds its
' members, one line each: Address ("[SMTP:...]"), ListMemberType, Status.
Imports System.IO
Imports System.Reflection
Imports CylaTiaAdministrationRecordsStore

Namespace CylaTia.Administration

    Public Class List
        Implements IDisposable

        ' The settings in the order EditList takes them.
        Private Shared ReadOnly Names As String() = {
            "Description", "AccountName", "ListName", "ListType", "ListStatus", "HeaderAnnotationStatus", "HeaderAnnotation",
            "FooterAnnotationStatus", "FooterAnnotation", "ModeratorAddress", "ListAddress", "SubscribeMessageFileStatus",
            "SubscribeMessageFile", "UnsubscribeMessageFileStatus", "UnsubscribeMessageFile", "SubjectSuffixStatus", "SubjectSuffix",
            "SubjectPrefixStatus", "SubjectPrefix", "Owner", "HelpMessageFileStatus", "HelpMessageFile", "RemovalMessageFileStatus",
            "RemovalMessageFile", "ReplyToMode", "MaxMessageSize", "PostingMode", "SubScriptionMode", "AuthenticationMode", "Password",
            "DigestMode", "DigestMailbox", "DigestAnnotationMode", "DigestAttachmentMode", "DigestMessageSeparationMode",
            "DigestSchedulingStatus", "DigestSchedulingMode", "DigestSchedulingInterval", "FromAddressMode"}
        Private Const AccountIndex As Integer = 1
        Private Const NameIndex As Integer = 2

        ' The settings a search compares (""/-1 = any).
        Private Shared ReadOnly SearchNames As String() = {
            "AccountName", "ListName", "Description", "ListAddress", "ModeratorAddress", "HeaderAnnotation", "FooterAnnotation",
            "ListType", "ListStatus", "HeaderAnnotationStatus", "FooterAnnotationStatus"}

        Private mLocal As Boolean = True
        Private mCursor As FindCursor

        Public Property Host As String = ""
        Public Property AccountName As String = ""
        Public Property ListName As String = ""
        Public Property Description As String = ""
        Public Property ListType As Integer = -1
        Public Property ListStatus As Integer = -1
        Public Property HeaderAnnotationStatus As Integer = -1
        Public Property HeaderAnnotation As String = ""
        Public Property FooterAnnotationStatus As Integer = -1
        Public Property FooterAnnotation As String = ""
        Public Property ModeratorAddress As String = ""
        Public Property ListAddress As String = ""
        Public Property SubscribeMessageFileStatus As Integer = -1
        Public Property SubscribeMessageFile As String = ""
        Public Property UnsubscribeMessageFileStatus As Integer = -1
        Public Property UnsubscribeMessageFile As String = ""
        Public Property SubjectSuffixStatus As Integer = -1
        Public Property SubjectSuffix As String = ""
        Public Property SubjectPrefixStatus As Integer = -1
        Public Property SubjectPrefix As String = ""
        Public Property Owner As String = ""
        Public Property HelpMessageFileStatus As Integer = -1
        Public Property HelpMessageFile As String = ""
        Public Property RemovalMessageFileStatus As Integer = -1
        Public Property RemovalMessageFile As String = ""
        Public Property ReplyToMode As Integer = -1
        Public Property MaxMessageSize As Integer = -1
        Public Property PostingMode As Integer = -1
        Public Property SubScriptionMode As Integer = -1
        Public Property AuthenticationMode As Integer = -1
        Public Property Password As String = ""
        Public Property DigestMode As Integer = -1
        Public Property DigestMailbox As String = ""
        Public Property DigestAnnotationMode As Integer = -1
        Public Property DigestAttachmentMode As Integer = -1
        Public Property DigestMessageSeparationMode As Integer = -1
        Public Property DigestSchedulingStatus As Integer = -1
        Public Property DigestSchedulingMode As Integer = -1
        Public Property DigestSchedulingInterval As Integer = -1
        Public Property FromAddressMode As Integer = -1

        Public Sub SetHost()
            mLocal = RecordStore.IsLocal(Host)
        End Sub

        Private Shared Function Setting(ByVal name As String) As PropertyInfo
            Return GetType(List).GetProperty(name)
        End Function

        ''' <summary>The LISTS folder of a postoffice ("" when unknown).</summary>
        Friend Shared Function ListsFolder(ByVal postoffice As String) As String
            Dim folder As String = RecordStore.PostofficeDirectory(postoffice)
            If folder.Length = 0 Then Return ""
            Return RecordStore.Child(folder, "LISTS")
        End Function

        Friend Shared Function SettingsFile(ByVal postoffice As String, ByVal listName As String) As String
            Dim folder As String = ListsFolder(postoffice)
            If folder.Length = 0 OrElse String.IsNullOrEmpty(listName) Then Return ""
            Return RecordStore.Child(folder, listName & ".CFG")
        End Function

        Friend Shared Function MemberFile(ByVal postoffice As String, ByVal listName As String) As String
            Dim folder As String = ListsFolder(postoffice)
            If folder.Length = 0 OrElse String.IsNullOrEmpty(listName) Then Return ""
            Return RecordStore.Child(folder, listName & ".TAB")
        End Function

        ''' <summary>A list's settings as a row in the order of Names (AccountName from the folder).</summary>
        Private Shared Function ReadRow(ByVal postoffice As String, ByVal file As String) As String()
            Dim values As Dictionary(Of String, String) = RecordStore.ReadValues(file)
            Dim row(Names.Length - 1) As String
            For i As Integer = 0 To Names.Length - 1
                Dim value As String = Nothing
                row(i) = If(values.TryGetValue(Names(i), value), value, "")
            Next
            row(AccountIndex) = postoffice
            If row(NameIndex).Length = 0 Then row(NameIndex) = Path.GetFileNameWithoutExtension(file)
            Return row
        End Function

        Private Shared Sub WriteRow(ByVal file As String, ByVal row As String())
            Dim rows As New List(Of String())
            For i As Integer = 0 To Names.Length - 1
                If i <> AccountIndex Then rows.Add(New String() {Names(i), row(i)})
            Next
            RecordStore.WriteTable(file, rows)
        End Sub

        ''' <summary>Every list of the postoffices a search covers.</summary>
        Private Shared Function ReadLists(ByVal postoffice As String) As List(Of String())
            Dim rows As New List(Of String())
            For Each name As String In RecordStore.PostofficeNames(postoffice)
                Dim folder As String = ListsFolder(name)
                If folder.Length = 0 OrElse Not System.IO.Directory.Exists(folder) Then Continue For
                Dim files As New List(Of String)(System.IO.Directory.GetFiles(folder))
                files.Sort(StringComparer.OrdinalIgnoreCase)
                For Each file As String In files
                    If String.Equals(Path.GetExtension(file), ".CFG", StringComparison.OrdinalIgnoreCase) Then rows.Add(ReadRow(name, file))
                Next
            Next
            Return rows
        End Function

        Private Function Current(ByVal name As String) As Object
            Return Setting(name).GetValue(Me, Nothing)
        End Function

        Private Function MatchesSearch(ByVal row As String()) As Boolean
            For Each name As String In SearchNames
                Dim value As String = row(Array.IndexOf(Names, name))
                Dim criterion As Object = Current(name)
                If TypeOf criterion Is String Then
                    If Not RecordStore.Same(CStr(criterion), value) Then Return False
                ElseIf Not RecordStore.SameNumber(CLng(criterion), value) Then
                    Return False
                End If
            Next
            Return True
        End Function

        Private Sub Load(ByVal row As String())
            For i As Integer = 0 To Names.Length - 1
                Dim p As PropertyInfo = Setting(Names(i))
                If p.PropertyType Is GetType(String) Then
                    p.SetValue(Me, row(i), Nothing)
                Else
                    p.SetValue(Me, CInt(RecordStore.ToNumber(row(i))), Nothing)
                End If
            Next
        End Sub

        Public Function FindFirstList() As Integer
            If Not mLocal Then Return 0
            mCursor = New FindCursor(ReadLists(AccountName))
            Return FindNextList()
        End Function

        Public Function FindNextList() As Integer
            If mCursor Is Nothing Then Return 0
            Dim row As String() = mCursor.NextMatch(AddressOf MatchesSearch)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        ''' <summary>Loads every setting of the list AccountName/ListName; 1 = found.</summary>
        Public Function GetList() As Integer
            If Not mLocal Then Return 0
            Dim file As String = SettingsFile(AccountName, ListName)
            If file.Length = 0 OrElse Not System.IO.File.Exists(file) Then Return 0
            Load(ReadRow(AccountName, file))
            Return 1
        End Function

        ''' <summary>Creates the list from the fields, with an empty member file; 0 = failure.</summary>
        Public Function AddList() As Integer
            If Not mLocal OrElse String.IsNullOrEmpty(AccountName) Then Return 0
            Dim file As String = SettingsFile(AccountName, ListName)
            If file.Length = 0 Then Return 0
            SyncLock RecordStore.Gate
                If System.IO.File.Exists(file) Then Return 0
                Dim row(Names.Length - 1) As String
                For i As Integer = 0 To Names.Length - 1
                    Dim value As Object = Current(Names(i))
                    If TypeOf value Is String Then
                        row(i) = CStr(value)
                    Else
                        row(i) = RecordStore.Stored(CLng(value), If(Names(i) = "ListStatus", 1, 0))
                    End If
                Next
                WriteRow(file, row)
                Dim members As String = MemberFile(AccountName, ListName)
                If Not System.IO.File.Exists(members) Then RecordStore.WriteTable(members, New List(Of String()))
            End SyncLock
            Return 1
        End Function

        ''' <summary>
        ''' Rewrites every setting of the list the fields identify (AccountName/ListName); a new list name
        ''' renames the list and its member file. 1 = ok.
        ''' </summary>
        Public Function EditList(ByVal description As String, ByVal accountName As String, ByVal listName As String, ByVal listType As Integer,
                                 ByVal listStatus As Integer, ByVal headerAnnotationStatus As Integer, ByVal headerAnnotation As String,
                                 ByVal footerAnnotationStatus As Integer, ByVal footerAnnotation As String, ByVal moderatorAddress As String,
                                 ByVal listAddress As String, ByVal subscribeMessageFileStatus As Integer, ByVal subscribeMessageFile As String,
                                 ByVal unsubscribeMessageFileStatus As Integer, ByVal unsubscribeMessageFile As String,
                                 ByVal subjectSuffixStatus As Integer, ByVal subjectSuffix As String, ByVal subjectPrefixStatus As Integer,
                                 ByVal subjectPrefix As String, ByVal owner As String, ByVal helpMessageFileStatus As Integer,
                                 ByVal helpMessageFile As String, ByVal removalMessageFileStatus As Integer, ByVal removalMessageFile As String,
                                 ByVal replyToMode As Integer, ByVal maxMessageSize As Integer, ByVal postingMode As Integer,
                                 ByVal subscriptionMode As Integer, ByVal authenticationMode As Integer, ByVal password As String,
                                 ByVal digestMode As Integer, ByVal digestMailbox As String, ByVal digestAnnotationMode As Integer,
                                 ByVal digestAttachmentMode As Integer, ByVal digestMessageSeparationMode As Integer,
                                 ByVal digestSchedulingStatus As Integer, ByVal digestSchedulingMode As Integer,
                                 ByVal digestSchedulingInterval As Integer, ByVal fromAddressMode As Integer) As Integer
            Dim values As Object() = {description, accountName, listName, listType, listStatus, headerAnnotationStatus, headerAnnotation,
                                      footerAnnotationStatus, footerAnnotation, moderatorAddress, listAddress, subscribeMessageFileStatus,
                                      subscribeMessageFile, unsubscribeMessageFileStatus, unsubscribeMessageFile, subjectSuffixStatus,
                                      subjectSuffix, subjectPrefixStatus, subjectPrefix, owner, helpMessageFileStatus, helpMessageFile,
                                      removalMessageFileStatus, removalMessageFile, replyToMode, maxMessageSize, postingMode,
                                      subscriptionMode, authenticationMode, password, digestMode, digestMailbox, digestAnnotationMode,
                                      digestAttachmentMode, digestMessageSeparationMode, digestSchedulingStatus, digestSchedulingMode,
                                      digestSchedulingInterval, fromAddressMode}
            If Not mLocal OrElse String.IsNullOrEmpty(listName) Then Return 0
            Dim postoffice As String = Me.AccountName
            Dim oldFile As String = SettingsFile(postoffice, Me.ListName)
            Dim newFile As String = SettingsFile(postoffice, listName)
            If oldFile.Length = 0 OrElse newFile.Length = 0 Then Return 0
            SyncLock RecordStore.Gate
                If Not System.IO.File.Exists(oldFile) Then Return 0
                Dim renamed As Boolean = Not String.Equals(Me.ListName, listName, StringComparison.OrdinalIgnoreCase)
                If renamed AndAlso System.IO.File.Exists(newFile) Then Return 0
                Dim row(Names.Length - 1) As String
                For i As Integer = 0 To Names.Length - 1
                    row(i) = If(values(i) Is Nothing, "", CStr(values(i)))
                Next
                row(AccountIndex) = postoffice
                If Not String.Equals(oldFile, newFile, StringComparison.Ordinal) Then System.IO.File.Delete(oldFile)
                WriteRow(newFile, row)
                If renamed Then
                    Dim oldMembers As String = MemberFile(postoffice, Me.ListName)
                    Dim newMembers As String = MemberFile(postoffice, listName)
                    If System.IO.File.Exists(oldMembers) Then System.IO.File.Move(oldMembers, newMembers)
                End If
                Load(row)
            End SyncLock
            Return 1
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mCursor = Nothing
        End Sub

    End Class

    Public Class ListMember
        Implements IDisposable

        Private Const Width As Integer = 3

        Private mLocal As Boolean = True
        Private mCursor As FindCursor

        Public Property Host As String = ""
        Public Property AccountName As String = ""
        Public Property ListName As String = ""
        Public Property Address As String = ""
        Public Property ListMemberType As Integer = -1
        Public Property Status As Integer = -1

        Public Sub SetHost()
            mLocal = RecordStore.IsLocal(Host)
        End Sub

        Private Function MemberFile() As String
            If Not mLocal OrElse String.IsNullOrEmpty(AccountName) Then Return ""
            Return List.MemberFile(AccountName, ListName)
        End Function

        Private Function Matches(ByVal row As String()) As Boolean
            Return RecordStore.Same(Address, row(0)) AndAlso RecordStore.SameNumber(ListMemberType, row(1)) AndAlso RecordStore.SameNumber(Status, row(2))
        End Function

        Private Sub Load(ByVal row As String())
            Address = row(0)
            ListMemberType = CInt(RecordStore.ToNumber(row(1)))
            Status = CInt(RecordStore.ToNumber(row(2)))
        End Sub

        Public Function FindFirstListMember() As Integer
            Dim path As String = MemberFile()
            If path.Length = 0 Then Return 0
            mCursor = New FindCursor(RecordStore.ReadTable(path, Width))
            Return FindNextListMember()
        End Function

        Public Function FindNextListMember() As Integer
            If mCursor Is Nothing Then Return 0
            Dim row As String() = mCursor.NextMatch(AddressOf Matches)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        ''' <summary>Loads the member Address of the list; 1 = present.</summary>
        Public Function GetListMember() As Integer
            Dim path As String = MemberFile()
            If path.Length = 0 OrElse String.IsNullOrEmpty(Address) Then Return 0
            Dim row As String() = RecordStore.ReadTable(path, Width).Find(AddressOf Matches)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        ''' <summary>Adds the member to an existing list; 0 when the list is missing or the address is already in it.</summary>
        Public Function AddListMember() As Integer
            Dim path As String = MemberFile()
            If path.Length = 0 OrElse String.IsNullOrEmpty(Address) Then Return 0
            If Not System.IO.File.Exists(List.SettingsFile(AccountName, ListName)) Then Return 0
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                If rows.Exists(Function(row) String.Equals(row(0), Address, StringComparison.OrdinalIgnoreCase)) Then Return 0
                rows.Add(New String() {Address, RecordStore.Stored(ListMemberType, 0), RecordStore.Stored(Status, 1)})
                RecordStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        ''' <summary>Removes the members matching Address, ListMemberType and Status (""/-1 = any).</summary>
        Public Sub RemoveListMember()
            Dim path As String = MemberFile()
            If path.Length = 0 OrElse Not System.IO.File.Exists(path) Then Return
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                If rows.RemoveAll(AddressOf Matches) > 0 Then RecordStore.WriteTable(path, rows)
            End SyncLock
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mCursor = Nothing
        End Sub

    End Class

End Namespace
