' Stand-in for the mail server's administration library (CylaTia.Administration): the mailbox record, its size,
' named values, auto-responder files and login locks.
' Store: <config>\postoffices\<po>\MAILBOXES.TAB, one line per mailbox: MailboxName, Limit (KB, -1 = none),
' RedirectAddress, RedirectStatus, Status. Mail: <mail root>\<po>\mailroot\<mb>\ (the size is taken from it).
' Named values: <config>\postoffices\<po>\mailboxes\<mb>.sys ("name TAB value" lines).
' Locks: <config>\postoffices\<po>\locks\<mb>.<lock type> (the file's time is when the lock was set).
Imports System.IO
Imports CylaTiaAdministrationRecordsStore

Namespace CylaTia.Administration

    Public Class Mailbox
        Implements IDisposable

        Private Const FileName As String = "MAILBOXES.TAB"
        Private Const Width As Integer = 5

        Private mLocal As Boolean = True
        Private mCursor As FindCursor

        Public Property Host As String = ""
        Public Property Postoffice As String = ""
        Public Property MailboxName As String = ""
        Public Property Limit As Integer = -1
        Public Property RedirectAddress As String = ""
        Public Property RedirectStatus As Integer = -1
        Public Property Status As Integer = -1
        ''' <summary>
        ''' Size in KB after a find or get. As a search field it selects how the size is taken: -2 and -4
        ''' skip it (0), any other value measures the mailbox's mail folder.
        ''' </summary>
        Public Property Size As Long = -1

        Public Sub SetHost()
            mLocal = RecordStore.IsLocal(Host)
        End Sub

        ' Rows carry the postoffice in front: Postoffice, MailboxName, Limit, RedirectAddress, RedirectStatus, Status.
        Private Function MatchesKey(ByVal row As String()) As Boolean
            Return RecordStore.Same(Postoffice, row(0)) AndAlso RecordStore.Same(MailboxName, row(1))
        End Function

        Private Function MatchesSearch(ByVal row As String()) As Boolean
            Return MatchesKey(row) AndAlso
                RecordStore.SameNumber(Limit, row(2)) AndAlso
                RecordStore.Same(RedirectAddress, row(3)) AndAlso
                RecordStore.SameNumber(RedirectStatus, row(4)) AndAlso
                RecordStore.SameNumber(Status, row(5))
        End Function

        Private Sub Load(ByVal row As String())
            Dim sizeMode As Long = Size
            Postoffice = row(0)
            MailboxName = row(1)
            Limit = CInt(RecordStore.ToNumber(row(2)))
            RedirectAddress = row(3)
            RedirectStatus = CInt(RecordStore.ToNumber(row(4)))
            Status = CInt(RecordStore.ToNumber(row(5)))
            If sizeMode = -2 OrElse sizeMode = -4 Then
                Size = 0
            Else
                Size = CLng(Math.Round(RecordStore.FolderBytes(MailFolder(Postoffice, MailboxName)) / 1024.0))
            End If
        End Sub

        Private Shared Function MailFolder(ByVal postoffice As String, ByVal mailbox As String) As String
            If String.IsNullOrEmpty(postoffice) OrElse String.IsNullOrEmpty(mailbox) Then Return ""
            Return RecordStore.MailRootPath(postoffice, "mailroot", mailbox)
        End Function

        Private Shared Function TablePath(ByVal postoffice As String) As String
            Dim folder As String = RecordStore.PostofficeDirectory(postoffice)
            If folder.Length = 0 Then Return ""
            Return RecordStore.Child(folder, FileName)
        End Function

        Public Function FindFirstMailbox() As Integer
            If Not mLocal Then Return 0
            mCursor = New FindCursor(RecordStore.ReadPostofficeTables(Postoffice, FileName, Width))
            Return FindNextMailbox()
        End Function

        Public Function FindNextMailbox() As Integer
            If mCursor Is Nothing Then Return 0
            Dim row As String() = mCursor.NextMatch(AddressOf MatchesSearch)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        ''' <summary>Number of mailboxes matching the search fields.</summary>
        Public Function GetLength() As Integer
            If Not mLocal Then Return 0
            Return RecordStore.ReadPostofficeTables(Postoffice, FileName, Width).FindAll(AddressOf MatchesSearch).Count
        End Function

        ''' <summary>Loads the mailbox Postoffice/MailboxName; 1 = found.</summary>
        Public Function GetMailbox() As Integer
            If Not mLocal OrElse String.IsNullOrEmpty(Postoffice) OrElse String.IsNullOrEmpty(MailboxName) Then Return 0
            For Each row As String() In RecordStore.ReadPostofficeTables(Postoffice, FileName, Width)
                If MatchesKey(row) Then
                    Load(row)
                    Return 1
                End If
            Next
            Return 0
        End Function

        ''' <summary>Creates the mailbox from the fields, and its mail folder.</summary>
        Public Sub AddMailbox()
            If Not mLocal OrElse String.IsNullOrEmpty(MailboxName) Then Return
            Dim path As String = TablePath(Postoffice)
            If path.Length = 0 Then Return
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                For Each row As String() In rows
                    If RecordStore.Same(MailboxName, row(0)) Then Return
                Next
                rows.Add(New String() {MailboxName, CStr(Limit), If(RedirectAddress, ""), RecordStore.Stored(RedirectStatus, 0), RecordStore.Stored(Status, 1)})
                RecordStore.WriteTable(path, rows)
            End SyncLock
            Dim folder As String = MailFolder(Postoffice, MailboxName)
            If folder.Length > 0 AndAlso Not System.IO.Directory.Exists(folder) Then System.IO.Directory.CreateDirectory(folder)
        End Sub

        ''' <summary>Rewrites the mailbox postoffice/mailboxName (the size is measured, not stored); 1 = ok.</summary>
        Public Function EditMailbox(ByVal postoffice As String, ByVal mailboxName As String, ByVal redirectAddress As String,
                                    ByVal redirectStatus As Integer, ByVal status As Integer, ByVal limit As Integer, ByVal size As Long) As Integer
            If Not mLocal Then Return 0
            If String.IsNullOrEmpty(postoffice) Then postoffice = Me.Postoffice
            If String.IsNullOrEmpty(mailboxName) Then mailboxName = Me.MailboxName
            Dim path As String = TablePath(postoffice)
            If path.Length = 0 OrElse String.IsNullOrEmpty(mailboxName) Then Return 0
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                Dim target As String() = rows.Find(Function(row) RecordStore.Same(mailboxName, row(0)))
                If target Is Nothing Then Return 0
                target(1) = CStr(limit)
                target(2) = If(redirectAddress, "")
                target(3) = CStr(redirectStatus)
                target(4) = CStr(status)
                RecordStore.WriteTable(path, rows)
                Me.Postoffice = postoffice
                Me.MailboxName = target(0)
                Me.Limit = limit
                Me.RedirectAddress = target(2)
                Me.RedirectStatus = redirectStatus
                Me.Status = status
            End SyncLock
            Return 1
        End Function

        ''' <summary>Deletes the mailbox Postoffice/MailboxName: its record, named values, locks and mail folder.</summary>
        Public Sub RemoveMailbox()
            If Not mLocal OrElse String.IsNullOrEmpty(MailboxName) Then Return
            Dim path As String = TablePath(Postoffice)
            If path.Length = 0 Then Return
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                If rows.RemoveAll(Function(row) RecordStore.Same(MailboxName, row(0))) = 0 Then Return
                RecordStore.WriteTable(path, rows)
            End SyncLock
            Dim valuesFile As String = ValuesPath(Postoffice, MailboxName)
            If valuesFile.Length > 0 AndAlso File.Exists(valuesFile) Then File.Delete(valuesFile)
            SemaphoreManager.UnlockMailbox(Host, Postoffice, MailboxName)
            Dim folder As String = MailFolder(Postoffice, MailboxName)
            If folder.Length > 0 AndAlso System.IO.Directory.Exists(folder) Then System.IO.Directory.Delete(folder, True)
        End Sub

        Private Shared Function ValuesPath(ByVal postoffice As String, ByVal mailbox As String) As String
            Dim folder As String = RecordStore.PostofficeDirectory(postoffice)
            If folder.Length = 0 OrElse String.IsNullOrEmpty(mailbox) Then Return ""
            Return RecordStore.Child(RecordStore.Child(folder, "mailboxes"), mailbox & ".sys")
        End Function

        ''' <summary>Size in bytes of the mail folder of Postoffice/MailboxName.</summary>
        Public Function GetSize() As Long
            If Not mLocal Then Return 0
            Return RecordStore.FolderBytes(MailFolder(Postoffice, MailboxName))
        End Function

        ''' <summary>
        ''' A named value of Postoffice/MailboxName from its .sys file, or defaultValue. Values are kept as
        ''' written, so there is nothing to decrypt.
        ''' </summary>
        Public Function GetMailboxStringValue(ByVal valueName As String, ByVal defaultValue As String, ByVal decrypt As Boolean) As String
            If Not mLocal Then Return defaultValue
            Return SystemOption.GetSystemOption(SystemOption.ScopeEnum.Mailbox, Postoffice & "/" & MailboxName, valueName, defaultValue, "")
        End Function

        Public Shared Function MailboxExists(ByVal postoffice As String, ByVal mailbox As String, ByVal host As String) As Boolean
            If Not RecordStore.IsLocal(host) OrElse String.IsNullOrEmpty(mailbox) Then Return False
            For Each row As String() In RecordStore.ReadTable(TablePath(postoffice), Width)
                If String.Equals(row(0), mailbox, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        Friend Shared Function LockFolder(ByVal postoffice As String) As String
            Dim folder As String = RecordStore.PostofficeDirectory(postoffice)
            If folder.Length = 0 Then Return ""
            Return RecordStore.Child(folder, "locks")
        End Function

        ''' <summary>
        ''' Seconds since the mailbox was locked for lockType, while the lock lasts (registry
        ''' providers\authentication "Auth Lockout Time", 3600 s by default); 0 when not locked.
        ''' </summary>
        Public Shared Function MailboxIsLocked(ByVal host As String, ByVal postoffice As String, ByVal mailbox As String, ByVal lockType As String) As Integer
            If Not RecordStore.IsLocal(host) OrElse String.IsNullOrEmpty(mailbox) OrElse String.IsNullOrEmpty(lockType) Then Return 0
            Dim folder As String = LockFolder(postoffice)
            If folder.Length = 0 Then Return 0
            Dim lockFile As String = RecordStore.Child(folder, mailbox & "." & lockType)
            If Not File.Exists(lockFile) Then Return 0
            Dim lockout As Integer = RegistryAccess.GetRegistryLong(RecordStore.ServerKey & "\providers\authentication", "Auth Lockout Time", 3600, "")
            Dim age As Double = (DateTime.UtcNow - File.GetLastWriteTimeUtc(lockFile)).TotalSeconds
            If age >= lockout Then Return 0
            Return Math.Max(1, CInt(Math.Floor(age)))
        End Function

        Private Shared Function AutoResponderFile(ByVal postoffice As String, ByVal mailbox As String, ByVal name As String) As String
            Dim folder As String = MailFolder(postoffice, mailbox)
            If folder.Length = 0 Then Return ""
            Return RecordStore.Child(folder, name)
        End Function

        ''' <summary>
        ''' Writes the auto-responder message (headers, blank line, body) to AUTORESPOND.CF_ in the
        ''' mailbox's mail folder, and to AUTORESPOND.CFG too while it is switched on; 1 = ok.
        ''' </summary>
        Public Shared Function SetAutoResponderContents(ByVal postoffice As String, ByVal mailbox As String, ByVal headers As String, ByVal quotedPrintableBody As String) As Integer
            Dim stored As String = AutoResponderFile(postoffice, mailbox, "AUTORESPOND.CF_")
            If stored.Length = 0 Then Return 0
            Dim content As String = If(headers, "") & vbCrLf & vbCrLf & If(quotedPrintableBody, "")
            System.IO.Directory.CreateDirectory(Path.GetDirectoryName(stored))
            File.WriteAllText(stored, content)
            Dim active As String = AutoResponderFile(postoffice, mailbox, "AUTORESPOND.CFG")
            If File.Exists(active) Then File.WriteAllText(active, content)
            Return 1
        End Function

        ''' <summary>Switches the auto-responder on (AUTORESPOND.CFG made from AUTORESPOND.CF_) or off; 1 = ok.</summary>
        Public Shared Function SetAutoResponderStatus(ByVal postoffice As String, ByVal mailbox As String, ByVal enabled As Integer) As Integer
            Dim stored As String = AutoResponderFile(postoffice, mailbox, "AUTORESPOND.CF_")
            Dim active As String = AutoResponderFile(postoffice, mailbox, "AUTORESPOND.CFG")
            If stored.Length = 0 Then Return 0
            If enabled <> 0 Then
                If Not File.Exists(stored) Then Return 0
                File.Copy(stored, active, True)
            ElseIf File.Exists(active) Then
                File.Delete(active)
            End If
            Return 1
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mCursor = Nothing
        End Sub

    End Class

    ''' <summary>Locks the server sets on mailboxes (login failures and the like).</summary>
    Public Class SemaphoreManager

        ''' <summary>Clears every lock of the mailbox.</summary>
        Public Shared Sub UnlockMailbox(ByVal host As String, ByVal postoffice As String, ByVal mailbox As String)
            If Not RecordStore.IsLocal(host) OrElse String.IsNullOrEmpty(mailbox) Then Return
            Dim folder As String = Global.CylaTia.Administration.Mailbox.LockFolder(postoffice)
            If folder.Length = 0 OrElse Not System.IO.Directory.Exists(folder) Then Return
            For Each lockFile As String In System.IO.Directory.GetFiles(folder)
                Dim name As String = Path.GetFileName(lockFile)
                If name.StartsWith(mailbox & ".", StringComparison.OrdinalIgnoreCase) AndAlso name.IndexOf("."c, mailbox.Length + 1) < 0 Then
                    File.Delete(lockFile)
                End If
            Next
        End Sub

    End Class

End Namespace
