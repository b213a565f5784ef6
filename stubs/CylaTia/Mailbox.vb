' Stand-in for the mail server's core library (namespace CylaTia): the mailbox record of the store library,
' the per-mailbox black and white lists and the folder statistics of a mailbox.
Imports System.Data
Imports System.IO

Namespace CylaTia

    ''' <summary>
    ''' Mailbox record: display name and default sender of Postoffice/Mailbox, kept as the mailbox's
    ''' options (DisplayName, DefaultAddress) in the administration library's option store.
    ''' </summary>
    Public Class Mailbox
        Implements IDisposable

        Public Property Host As String = ""
        Public Property Postoffice As String = ""
        Public Property Mailbox As String = ""

        Private BoundHost As String = ""

        Public Sub SetHost()
            BoundHost = If(Host, "")
        End Sub

        Private ReadOnly Property Query As String
            Get
                Return Postoffice & "/" & Mailbox
            End Get
        End Property

        Public Function GetDisplayName() As String
            Return PriraTo.TransferEncoding.DecodeMIMEHeader(AdministrationObjects.GetOption(2, Query, "DisplayName", BoundHost), "UTF-8", False, False)
        End Function

        Public Sub SetDisplayName(ByVal name As String)
            AdministrationObjects.SetOption(2, Query, "DisplayName", PriraTo.TransferEncoding.EncodeMIMEHeader(If(name, ""), "UTF-8", False, False), BoundHost)
        End Sub

        ''' <summary>
        ''' The mailbox's default sender address: its DefaultAddress option, otherwise the first SMTP address
        ''' mapped to it. "" when it has none.
        ''' </summary>
        Public Shared Function GetDefaultSender(ByVal postoffice As String, ByVal mailbox As String, ByVal flags As Integer) As String
            Dim address As String = AdministrationObjects.GetOption(2, postoffice & "/" & mailbox, "DefaultAddress", "")
            If Not String.IsNullOrEmpty(address) Then Return address
            Return FirstMappedAddress(postoffice, mailbox, "")
        End Function

        ''' <summary>First [SMTP:...] source address whose mapping points at [SF:po/mailbox].</summary>
        Friend Shared Function FirstMappedAddress(ByVal postoffice As String, ByVal mailbox As String, ByVal host As String) As String
            Dim map As Object = AdministrationObjects.CreateBound("AddressMap", host)
            Try
                Dim destination As String = "[SF:" & postoffice & "/" & mailbox & "]"
                map.Account = postoffice
                map.SourceAddress = ""
                map.DestinationAddress = destination
                map.Scope = ""
                map.Status = -1
                If CInt(map.FindFirstAddressMap()) = 1 Then
                    Do
                        Dim source As String = CStr(map.SourceAddress)
                        If source.StartsWith("[SMTP:", StringComparison.OrdinalIgnoreCase) AndAlso source.EndsWith("]") Then
                            Return source.Substring(6, source.Length - 7)
                        End If
                        map.Account = postoffice
                        map.SourceAddress = ""
                        map.DestinationAddress = destination
                        map.Scope = ""
                        map.Status = -1
                    Loop While CInt(map.FindNextAddressMap()) = 1
                End If
                Return ""
            Finally
                AdministrationObjects.Dispose(map)
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    ''' <summary>
    ''' Entries of a block or allow list kept in a tab-delimited file of the configuration directory, one
    ''' line per entry: Account, User, Mode, Value. Account and User "" is the server-wide list.
    ''' </summary>
    Public MustInherit Class MailboxListBase

        Public Property Account As String = ""
        Public Property User As String = ""
        ''' <summary>Entry kind (BlacklistMode); 0 when listing or deleting means any kind.</summary>
        Public Property Mode As Integer = 0
        Public Property Value As String = ""

        Friend MustOverride ReadOnly Property FileName As String

        Private ReadOnly Property StorePath As String
            Get
                Return Path.Combine(ServerPaths.ConfigDirectory(), FileName)
            End Get
        End Property

        Private Function ReadEntries() As List(Of String())
            Dim entries As New List(Of String())
            If File.Exists(StorePath) Then
                For Each line As String In File.ReadAllLines(StorePath)
                    Dim fields() As String = line.Split(ControlChars.Tab)
                    If fields.Length >= 4 Then entries.Add(fields)
                Next
            End If
            Return entries
        End Function

        Private Sub WriteEntries(ByVal entries As List(Of String()))
            Directory.CreateDirectory(Path.GetDirectoryName(StorePath))
            File.WriteAllLines(StorePath, entries.ConvertAll(Function(f) String.Join(ControlChars.Tab, f)).ToArray())
        End Sub

        Private Function IsOwn(ByVal fields() As String) As Boolean
            Return String.Equals(fields(0), If(Account, ""), StringComparison.OrdinalIgnoreCase) AndAlso
                String.Equals(fields(1), If(User, ""), StringComparison.OrdinalIgnoreCase) AndAlso
                (Mode = 0 OrElse fields(2) = CStr(Mode))
        End Function

        ''' <summary>Adds Value to the list of Account/User; an entry already there is not added twice.</summary>
        Public Function Add() As Integer
            If String.IsNullOrEmpty(Value) OrElse Value.IndexOfAny({ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}) >= 0 Then Return 0
            Dim entries As List(Of String()) = ReadEntries()
            For Each fields In entries
                If IsOwn(fields) AndAlso String.Equals(fields(3), Value, StringComparison.OrdinalIgnoreCase) Then Return 1
            Next
            entries.Add({If(Account, ""), If(User, ""), CStr(Mode), Value})
            WriteEntries(entries)
            Return 1
        End Function

        ''' <summary>Removes Value from the list of Account/User; 1 when an entry was removed, 0 otherwise.</summary>
        Public Function Delete() As Integer
            Dim entries As List(Of String()) = ReadEntries()
            Dim removed As Integer = entries.RemoveAll(Function(f) IsOwn(f) AndAlso String.Equals(f(3), Value, StringComparison.OrdinalIgnoreCase))
            If removed = 0 Then Return 0
            WriteEntries(entries)
            Return 1
        End Function

        ''' <summary>Entries of Account/User as rows with the columns Account, User, Mode and Value.</summary>
        Public Function ListItems() As DataTable
            Dim table As New DataTable("Entries")
            table.Columns.Add("Account", GetType(String))
            table.Columns.Add("User", GetType(String))
            table.Columns.Add("Mode", GetType(Integer))
            table.Columns.Add("Value", GetType(String))
            For Each fields In ReadEntries()
                If IsOwn(fields) Then
                    Dim kind As Integer
                    Integer.TryParse(fields(2), kind)
                    table.Rows.Add(fields(0), fields(1), kind, fields(3))
                End If
            Next
            Return table
        End Function

    End Class

    Public Class MailboxBlacklist
        Inherits MailboxListBase

        Friend Overrides ReadOnly Property FileName As String
            Get
                Return "MAILBOXBLACKLIST.TAB"
            End Get
        End Property
    End Class

    Public Class MailboxWhitelist
        Inherits MailboxListBase

        Friend Overrides ReadOnly Property FileName As String
            Get
                Return "MAILBOXWHITELIST.TAB"
            End Get
        End Property
    End Class

    ''' <summary>Folder statistics of a mailbox, read from the folder under the mail root.</summary>
    Public NotInheritable Class MailFolders

        Public Structure IFOLDERSTATUSTYPE
            Public NumMessages As Integer
        End Structure

        Private Sub New()
        End Sub

        ''' <summary>Counts the messages (*.MAI) of the folder; 1 when the folder exists, 0 otherwise.</summary>
        Public Shared Function GetCachedStatus(ByVal postoffice As String, ByVal mailbox As String, ByVal folder As String, ByRef status As IFOLDERSTATUSTYPE) As Integer
            Dim mailboxDir As New DirectoryInfo(ServerPaths.MailboxDirectory(postoffice, mailbox))
            If Not mailboxDir.Exists Then Return 0
            For Each candidate As DirectoryInfo In mailboxDir.GetDirectories()
                If String.Equals(candidate.Name, folder, StringComparison.OrdinalIgnoreCase) Then
                    Dim count As Integer = 0
                    For Each message As FileInfo In candidate.GetFiles()
                        If message.Extension.Equals(".MAI", StringComparison.OrdinalIgnoreCase) Then count += 1
                    Next
                    status.NumMessages = count
                    Return 1
                End If
            Next
            Return 0
        End Function

    End Class

End Namespace
