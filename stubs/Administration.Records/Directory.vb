' Stand-in for the mail server's administration library (CylaTia.Administration): the address directory.
' Store: <config>\postoffices\<po>\DIRECTORY.TAB, one line per published entry: DirectoryEntryID,
' DirectoryLocatorID ("VCF://po/mb/$VCFROOT/[mb]", "VCF://po/$SYSTEM/$VCFROOT/<id>"), DisplayName, MailAddress,
' EntryType. An entry's card is the file <mail root>\<po>\VCFROOT\<entry id>.
' The "current directory entry" that the message store's directory calls (CylaTia.StoreLibrary) fill and save is
' a property table (IDictionary(Of String, String), names ignoring case) kept in the application domain's data
' slot "CylaTia.DirectoryEntry", so both libraries work on the same entry without referencing each other.
' The class also forwards Exists/CreateDirectory to System.IO.Directory, since its name hides that class in src.
Imports System.IO
Imports CylaTiaAdministrationRecordsStore

Namespace CylaTia.Administration

    Public Class Directory
        Implements IDisposable

        Private Const FileName As String = "DIRECTORY.TAB"
        Private Const Width As Integer = 5
        Private Const EntrySlot As String = "CylaTia.DirectoryEntry"

        Private mLocal As Boolean = True
        Private mCursor As FindCursor

        Public Property Host As String = ""
        Public Property Account As String = ""
        Public Property DirectoryEntryID As String = ""
        Public Property DirectoryLocatorID As String = ""
        Public Property DisplayName As String = ""
        Public Property MailAddress As String = ""
        Public Property EntryType As Integer = -1
        ''' <summary>Order of a search's results: "DISPLAYNAME", "MAILADDRESS" or "DIRECTORYENTRYID"; "" = as stored.</summary>
        Public Property SortOrder As String = ""
        ''' <summary>Text a search's results must contain in their display name or mail address ("" = any).</summary>
        Public Property Filter As String = ""

        Public Sub SetHost()
            mLocal = RecordStore.IsLocal(Host)
        End Sub

        ' Rows carry the postoffice in front: Account, DirectoryEntryID, DirectoryLocatorID, DisplayName, MailAddress, EntryType.
        Private Function MatchesKey(ByVal row As String()) As Boolean
            Return RecordStore.Same(Account, row(0)) AndAlso RecordStore.Same(DirectoryEntryID, row(1)) AndAlso RecordStore.Same(DirectoryLocatorID, row(2))
        End Function

        Private Function MatchesSearch(ByVal row As String()) As Boolean
            If Not (MatchesKey(row) AndAlso RecordStore.Same(DisplayName, row(3)) AndAlso RecordStore.Same(MailAddress, row(4)) AndAlso
                    RecordStore.SameNumber(EntryType, row(5))) Then Return False
            If String.IsNullOrEmpty(Filter) Then Return True
            Return row(3).IndexOf(Filter, StringComparison.OrdinalIgnoreCase) >= 0 OrElse row(4).IndexOf(Filter, StringComparison.OrdinalIgnoreCase) >= 0
        End Function

        Private Sub Load(ByVal row As String())
            Account = row(0)
            DirectoryEntryID = row(1)
            DirectoryLocatorID = row(2)
            DisplayName = row(3)
            MailAddress = row(4)
            EntryType = CInt(RecordStore.ToNumber(row(5)))
        End Sub

        Private Shared Function TablePath(ByVal postoffice As String) As String
            Dim folder As String = RecordStore.PostofficeDirectory(postoffice)
            If folder.Length = 0 Then Return ""
            Return RecordStore.Child(folder, FileName)
        End Function

        Public Function FindFirstDirectory() As Integer
            If Not mLocal Then Return 0
            Dim rows As List(Of String()) = RecordStore.ReadPostofficeTables(Account, FileName, Width)
            Dim column As Integer = Array.IndexOf(New String() {"", "DIRECTORYENTRYID", "", "DISPLAYNAME", "MAILADDRESS"}, If(SortOrder, "").ToUpperInvariant())
            If column > 0 Then rows.Sort(Function(a, b) StringComparer.OrdinalIgnoreCase.Compare(a(column), b(column)))
            mCursor = New FindCursor(rows)
            Return FindNextDirectory()
        End Function

        Public Function FindNextDirectory() As Integer
            If mCursor Is Nothing Then Return 0
            Dim row As String() = mCursor.NextMatch(AddressOf MatchesSearch)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        ''' <summary>Ends the enumeration.</summary>
        Public Sub FindClose()
            mCursor = Nothing
        End Sub

        ''' <summary>Loads the entry of Account given by DirectoryEntryID and/or DirectoryLocatorID; 1 = found.</summary>
        Public Function GetDirectory() As Integer
            If Not mLocal OrElse String.IsNullOrEmpty(Account) OrElse
               (String.IsNullOrEmpty(DirectoryEntryID) AndAlso String.IsNullOrEmpty(DirectoryLocatorID)) Then Return 0
            Dim row As String() = RecordStore.ReadPostofficeTables(Account, FileName, Width).Find(AddressOf MatchesKey)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        ''' <summary>Publishes the entry from the fields (an entry with the same id and locator is replaced); 1 = ok.</summary>
        Public Function AddDirectory() As Long
            If Not mLocal OrElse (String.IsNullOrEmpty(DirectoryEntryID) AndAlso String.IsNullOrEmpty(DirectoryLocatorID)) Then Return 0
            Dim path As String = TablePath(Account)
            If path.Length = 0 Then Return 0
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                rows.RemoveAll(Function(row) String.Equals(row(0), If(DirectoryEntryID, ""), StringComparison.OrdinalIgnoreCase) AndAlso
                                             String.Equals(row(1), If(DirectoryLocatorID, ""), StringComparison.OrdinalIgnoreCase))
                rows.Add(New String() {If(DirectoryEntryID, ""), If(DirectoryLocatorID, ""), If(DisplayName, ""), If(MailAddress, ""),
                                       RecordStore.Stored(EntryType, 0)})
                RecordStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        ''' <summary>
        ''' Withdraws the entries of Account matching DirectoryEntryID and DirectoryLocatorID ("" = any, so
        ''' both empty withdraws every entry of the postoffice); 1 = ok.
        ''' </summary>
        Public Function RemoveDirectory() As Integer
            If Not mLocal Then Return 0
            Dim path As String = TablePath(Account)
            If path.Length = 0 Then Return 0
            SyncLock RecordStore.Gate
                Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                If rows.RemoveAll(Function(row) RecordStore.Same(DirectoryEntryID, row(0)) AndAlso RecordStore.Same(DirectoryLocatorID, row(1))) > 0 Then RecordStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        ''' <summary>The current directory entry's property table (created empty when there is none yet).</summary>
        Private Shared Function CurrentEntry() As IDictionary(Of String, String)
            SyncLock RecordStore.Gate
                Dim entry As IDictionary(Of String, String) = TryCast(AppDomain.CurrentDomain.GetData(EntrySlot), IDictionary(Of String, String))
                If entry Is Nothing Then
                    entry = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    AppDomain.CurrentDomain.SetData(EntrySlot, entry)
                End If
                Return entry
            End SyncLock
        End Function

        ''' <summary>Sets a property of the current directory entry (entry "" = the current one).</summary>
        Public Shared Sub VB_DirectoryEntry_SetProperty(ByVal entry As String, ByVal propertyName As String, ByVal value As String)
            If String.IsNullOrEmpty(propertyName) Then Return
            CurrentEntry()(propertyName) = If(value, "")
        End Sub

        ''' <summary>A property of the current directory entry ("" when it has none).</summary>
        Public Shared Function VB_DirectoryEntry_GetProperty(ByVal entry As String, ByVal propertyName As String) As String
            If String.IsNullOrEmpty(propertyName) Then Return ""
            Dim value As String = Nothing
            If CurrentEntry().TryGetValue(propertyName, value) Then Return value
            Return ""
        End Function

        ''' <summary>Sets an identifying property (POSTOFFICE, MAILBOX, DIRECTORYID, DLID) of the current entry.</summary>
        Public Shared Sub DirectoryEntry_SetProperty(ByVal entry As String, ByVal propertyName As String, ByVal value As String)
            VB_DirectoryEntry_SetProperty(entry, propertyName, value)
        End Sub

        ''' <summary>
        ''' Deletes the current entry (the one the last directory lookup found): its card file
        ''' &lt;mail root&gt;\&lt;po&gt;\VCFROOT\&lt;id&gt; and its published directory lines; the current entry is then empty.
        ''' </summary>
        Public Shared Sub Directory_DeleteEntry()
            Dim entry As IDictionary(Of String, String) = CurrentEntry()
            Dim postoffice As String = VB_DirectoryEntry_GetProperty("", "POSTOFFICE")
            Dim locator As String = VB_DirectoryEntry_GetProperty("", "DLID")
            Dim entryId As String = VB_DirectoryEntry_GetProperty("", "DIRECTORYID")
            If entryId.Length = 0 AndAlso locator.Length > 0 Then entryId = locator.Substring(locator.LastIndexOf("/"c) + 1)
            If locator.Length > 0 AndAlso postoffice.Length = 0 AndAlso locator.StartsWith("VCF://", StringComparison.OrdinalIgnoreCase) Then
                postoffice = locator.Substring(6).Split("/"c)(0)
            End If
            If postoffice.Length = 0 OrElse (entryId.Length = 0 AndAlso locator.Length = 0) Then Return
            Dim path As String = TablePath(postoffice)
            If path.Length > 0 Then
                SyncLock RecordStore.Gate
                    Dim rows As List(Of String()) = RecordStore.ReadTable(path, Width)
                    Dim removed As Integer = rows.RemoveAll(Function(row) (locator.Length > 0 AndAlso String.Equals(row(1), locator, StringComparison.OrdinalIgnoreCase)) OrElse
                                                                          (locator.Length = 0 AndAlso String.Equals(row(0), entryId, StringComparison.OrdinalIgnoreCase)))
                    If removed > 0 Then RecordStore.WriteTable(path, rows)
                End SyncLock
            End If
            If entryId.Length > 0 Then
                Dim card As String = RecordStore.MailRootPath(postoffice, "VCFROOT", entryId)
                If card.Length > 0 AndAlso File.Exists(card) Then File.Delete(card)
            End If
            entry.Clear()
        End Sub

        ''' <summary>System.IO.Directory.Exists (src reaches it through this class's name).</summary>
        Public Shared Function Exists(ByVal path As String) As Boolean
            Return System.IO.Directory.Exists(path)
        End Function

        ''' <summary>System.IO.Directory.CreateDirectory (src reaches it through this class's name).</summary>
        Public Shared Function CreateDirectory(ByVal path As String) As DirectoryInfo
            Return System.IO.Directory.CreateDirectory(path)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mCursor = Nothing
        End Sub

    End Class

End Namespace
