' Stand-in for the mail server's store library (CylaTia.StoreLibrary, a wrapper over the native store DLL):
' the directory-entry API of the message store, done over files in the post office folders of the mail root.
Imports System.IO
Imports System.Text

Namespace CylaTia

    ''' <summary>
    ''' Directory (address-book) entries of the message store. Each entry is a vCard file
    ''' &lt;MailRoot&gt;\&lt;postoffice&gt;\VCFROOT\&lt;DIRECTORYID&gt; whose X-CYLATIA-&lt;NAME&gt; lines hold the entry's
    ''' properties (POSTOFFICE, MAILBOX, DIRECTORYID, DLID, DISPLAYNAME, PR_...), plus FN, N and EMAIL so the
    ''' file is an ordinary card too. One entry at a time is "current": Directory_GetEntry / Directory_OpenEntry
    ''' load it, the administration library's Directory.VB_DirectoryEntry_GetProperty/SetProperty read and
    ''' change it, DirectoryEntry_Commit / Directory_CreateEntry write it.
    ''' The current entry is shared in the process, with the administration library's Directory class, as the
    ''' AppDomain data slot "CylaTia.DirectoryEntry": an IDictionary(Of String, String) (keys case-insensitive)
    ''' whose key "$ENTRYFILE" is the file the entry was loaded from ("" = not yet stored).
    ''' </summary>
    Public NotInheritable Class StoreLibrary

        Private Const CurrentEntrySlot As String = "CylaTia.DirectoryEntry"
        Private Const EntryFileKey As String = "$ENTRYFILE"
        Private Const PropertyPrefix As String = "X-CYLATIA-"

        Private Shared ReadOnly FilterTerms As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly SyncRoot As New Object

        Private Sub New()
        End Sub

        Private Shared Function CurrentEntry() As IDictionary(Of String, String)
            SyncLock SyncRoot
                Dim entry As IDictionary(Of String, String) = TryCast(AppDomain.CurrentDomain.GetData(CurrentEntrySlot), IDictionary(Of String, String))
                If entry Is Nothing Then
                    entry = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    entry(EntryFileKey) = ""
                    AppDomain.CurrentDomain.SetData(CurrentEntrySlot, entry)
                End If
                Return entry
            End SyncLock
        End Function

        Private Shared Function Prop(ByVal entry As IDictionary(Of String, String), ByVal name As String) As String
            Dim value As String = Nothing
            If entry.TryGetValue(name, value) Then Return If(value, "")
            Return ""
        End Function

        ''' <summary>Empties the current entry; it is then a new, unstored entry.</summary>
        Public Shared Sub DirectoryEntry_Clear()
            Dim entry As IDictionary(Of String, String) = CurrentEntry()
            entry.Clear()
            entry(EntryFileKey) = ""
        End Sub

        Friend Shared Sub SetEntryProperty(ByVal name As String, ByVal value As String)
            CurrentEntry()(name) = If(value, "")
        End Sub

        Public Shared Sub Directory_ClearFilter()
            FilterTerms.Clear()
        End Sub

        ''' <summary>Adds a search term (POSTOFFICE, MAILBOX, DLID, DIRECTORYID ...); an empty value matches any.</summary>
        Public Shared Sub Directory_SetFilterProperty(ByVal name As String, ByVal value As String)
            FilterTerms(name) = If(value, "")
        End Sub

        ''' <summary>
        ''' Loads the first stored entry of the filter's POSTOFFICE that matches every non-empty term. 1 when
        ''' found, 0 otherwise (the current entry is then empty).
        ''' </summary>
        Public Shared Function Directory_GetEntry() As Integer
            Dim entry As IDictionary(Of String, String) = CurrentEntry()
            Dim postoffice As String = Nothing
            If FilterTerms.TryGetValue("POSTOFFICE", postoffice) AndAlso Not String.IsNullOrEmpty(postoffice) Then
                Dim folder As New DirectoryInfo(EntryFolder(postoffice))
                If folder.Exists Then
                    For Each candidate As FileInfo In folder.GetFiles()
                        Dim properties As Dictionary(Of String, String) = ReadEntry(candidate.FullName, False)
                        If properties Is Nothing Then Continue For
                        Dim matches As Boolean = True
                        For Each term In FilterTerms
                            If term.Value.Length > 0 AndAlso Not String.Equals(Prop(properties, term.Key), term.Value, StringComparison.OrdinalIgnoreCase) Then
                                matches = False
                                Exit For
                            End If
                        Next
                        If matches Then
                            LoadInto(entry, properties, candidate.FullName)
                            Return 1
                        End If
                    Next
                End If
            End If
            entry.Clear()
            entry(EntryFileKey) = ""
            Return 0
        End Function

        ''' <summary>
        ''' Opens the entry stored at a locator "VCF://postoffice/mailbox-or-$SYSTEM/$VCFROOT/id" (an ordinary
        ''' card there is read too). 1 when it exists; otherwise 0 and the current entry becomes a new entry
        ''' for that locator.
        ''' </summary>
        Public Shared Function Directory_OpenEntry(ByVal locator As String, ByVal unused As String) As Integer
            Dim entry As IDictionary(Of String, String) = CurrentEntry()
            Dim parts() As String = ParseLocator(locator)
            If parts Is Nothing Then Return 0
            Dim filePath As String = Path.Combine(EntryFolder(parts(0)), ServerPaths.SafeFileName(parts(2)))
            Dim properties As Dictionary(Of String, String) = Nothing
            If File.Exists(filePath) Then properties = ReadEntry(filePath, True)
            Dim found As Boolean = properties IsNot Nothing
            If Not found Then
                properties = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            End If
            If Prop(properties, "POSTOFFICE").Length = 0 Then properties("POSTOFFICE") = parts(0)
            If Prop(properties, "MAILBOX").Length = 0 AndAlso parts(1) <> "$SYSTEM" Then properties("MAILBOX") = parts(1)
            If Prop(properties, "DIRECTORYID").Length = 0 Then properties("DIRECTORYID") = parts(2)
            If Prop(properties, "DLID").Length = 0 Then properties("DLID") = locator
            LoadInto(entry, properties, filePath)
            Return If(found, 1, 0)
        End Function

        ''' <summary>Writes the current entry back to where it was loaded from, or stores it as a new entry.</summary>
        Public Shared Sub DirectoryEntry_Commit()
            WriteCurrentEntry(False)
        End Sub

        ''' <summary>Stores the current entry as a new entry and lists it in its postoffice's directory.</summary>
        Public Shared Sub Directory_CreateEntry()
            WriteCurrentEntry(True)
            Dim entry As IDictionary(Of String, String) = CurrentEntry()
            Dim record As Object = AdministrationObjects.CreateBound("Directory", "")
            Try
                record.Account = Prop(entry, "POSTOFFICE")
                record.DirectoryEntryID = Prop(entry, "DIRECTORYID")
                record.DirectoryLocatorID = Prop(entry, "DLID")
                record.DisplayName = Prop(entry, "DISPLAYNAME")
                record.MailAddress = "[SMTP:" & Prop(entry, "PR_EMAIL_ADDRESS") & "]"
                record.EntryType = 0
                record.AddDirectory()
            Finally
                AdministrationObjects.Dispose(record)
            End Try
        End Sub

        Private Shared Sub WriteCurrentEntry(ByVal asNew As Boolean)
            Dim entry As IDictionary(Of String, String) = CurrentEntry()
            Dim filePath As String = Prop(entry, EntryFileKey)
            If asNew OrElse filePath.Length = 0 Then
                Dim postoffice As String = Prop(entry, "POSTOFFICE")
                If postoffice.Length = 0 Then Throw New InvalidOperationException("The directory entry has no POSTOFFICE.")
                Dim id As String = Prop(entry, "DIRECTORYID")
                If id.Length = 0 Then
                    id = Guid.NewGuid().ToString().ToUpperInvariant() & ".VCF"
                    entry("DIRECTORYID") = id
                End If
                filePath = Path.Combine(EntryFolder(postoffice), ServerPaths.SafeFileName(id))
                If asNew AndAlso File.Exists(filePath) AndAlso ReadEntry(filePath, False) IsNot Nothing Then
                    Throw New IOException("A directory entry " & id & " already exists.")
                End If
            End If
            If Prop(entry, "DLID").Length = 0 Then
                Dim mailbox As String = Prop(entry, "MAILBOX")
                entry("DLID") = String.Format("VCF://{0}/{1}/$VCFROOT/{2}", Prop(entry, "POSTOFFICE"), If(mailbox.Length = 0, "$SYSTEM", mailbox), Prop(entry, "DIRECTORYID"))
            End If
            Directory.CreateDirectory(Path.GetDirectoryName(filePath))
            File.WriteAllText(filePath, FormatEntry(entry), Encoding.UTF8)
            entry(EntryFileKey) = filePath
        End Sub

        Private Shared Function EntryFolder(ByVal postoffice As String) As String
            Return Path.Combine(Path.Combine(ServerPaths.MailRoot(), postoffice), "VCFROOT")
        End Function

        ''' <summary>{postoffice, mailbox or $SYSTEM, id} of a locator, Nothing when it is not one.</summary>
        Private Shared Function ParseLocator(ByVal locator As String) As String()
            Const Scheme As String = "VCF://"
            If locator Is Nothing OrElse Not locator.StartsWith(Scheme, StringComparison.OrdinalIgnoreCase) Then Return Nothing
            Dim parts() As String = locator.Substring(Scheme.Length).Split("/"c)
            If parts.Length < 4 OrElse parts(0).Length = 0 OrElse parts(3).Length = 0 Then Return Nothing
            Return {parts(0), parts(1), String.Join("/", parts, 3, parts.Length - 3)}
        End Function

        Private Shared Sub LoadInto(ByVal entry As IDictionary(Of String, String), ByVal properties As Dictionary(Of String, String), ByVal filePath As String)
            entry.Clear()
            For Each p In properties
                entry(p.Key) = p.Value
            Next
            entry(EntryFileKey) = filePath
        End Sub

        ''' <summary>
        ''' The properties of an entry file; Nothing for a file that is no directory entry. With
        ''' acceptPlainCard an ordinary vCard gives its name, e-mail, organisation and title properties.
        ''' </summary>
        Private Shared Function ReadEntry(ByVal filePath As String, ByVal acceptPlainCard As Boolean) As Dictionary(Of String, String)
            Dim text As String
            Try
                text = File.ReadAllText(filePath, Encoding.UTF8)
            Catch ex As IOException
                Return Nothing
            End Try
            Dim properties As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each line As String In text.Split({ControlChars.CrLf, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                If line.StartsWith(PropertyPrefix, StringComparison.OrdinalIgnoreCase) Then
                    Dim colon As Integer = line.IndexOf(":"c)
                    If colon > PropertyPrefix.Length Then
                        properties(line.Substring(PropertyPrefix.Length, colon - PropertyPrefix.Length)) = Unescape(line.Substring(colon + 1))
                    End If
                End If
            Next
            If properties.ContainsKey("DLID") Then Return properties
            If Not acceptPlainCard OrElse text.IndexOf("BEGIN:VCARD", StringComparison.OrdinalIgnoreCase) < 0 Then Return Nothing

            Dim card As New ARPDev.DAVLIB.VCard
            card.Load(text)
            Dim displayName As String = card.GetStringValue("FN", Nothing, Nothing, True)
            Dim email As String = card.GetStringValue("EMAIL", Nothing, Nothing, False)
            properties("DISPLAYNAME") = MimeWord(displayName)
            properties("PR_DISPLAY_NAME") = MimeWord(displayName)
            properties("EMAIL") = MimeWord(email)
            properties("PR_EMAIL_ADDRESS") = MimeWord(email)
            Dim names() As String = If(card.GetStringValue("N", Nothing, Nothing, True), "").Split(";"c)
            If names.Length > 0 Then properties("PR_SURNAME") = MimeWord(names(0))
            If names.Length > 1 Then properties("PR_GIVEN_NAME") = MimeWord(names(1))
            If names.Length > 2 Then properties("PR_MIDDLE_NAME") = MimeWord(names(2))
            If names.Length > 3 Then properties("PR_DISPLAY_NAME_PREFIX") = MimeWord(names(3))
            properties("PR_NICKNAME") = MimeWord(card.GetStringValue("NICKNAME", Nothing, Nothing, True))
            properties("PR_COMPANY_NAME") = MimeWord(card.GetStringValue("ORG", Nothing, Nothing, True))
            properties("PR_TITLE") = MimeWord(card.GetStringValue("TITLE", Nothing, Nothing, True))
            Return properties
        End Function

        ' Entry properties hold MIME header words, as the callers write them.
        Private Shared Function MimeWord(ByVal value As String) As String
            Return PriraTo.TransferEncoding.EncodeMIMEHeader(If(value, ""), "UTF-8", False, False)
        End Function

        Private Shared Function Plain(ByVal entry As IDictionary(Of String, String), ByVal name As String) As String
            Return CardEscape(PriraTo.TransferEncoding.DecodeMIMEHeader(Prop(entry, name), "UTF-8", False, False))
        End Function

        Private Shared Function FormatEntry(ByVal entry As IDictionary(Of String, String)) As String
            Dim card As New StringBuilder
            card.Append("BEGIN:VCARD").Append(ControlChars.CrLf)
            card.Append("VERSION:3.0").Append(ControlChars.CrLf)
            card.Append("FN:").Append(Plain(entry, "DISPLAYNAME")).Append(ControlChars.CrLf)
            card.Append("N:").Append(Plain(entry, "PR_SURNAME")).Append(";").Append(Plain(entry, "PR_GIVEN_NAME")).Append(";").
                Append(Plain(entry, "PR_MIDDLE_NAME")).Append(";").Append(Plain(entry, "PR_DISPLAY_NAME_PREFIX")).Append(";").Append(ControlChars.CrLf)
            If Prop(entry, "PR_EMAIL_ADDRESS").Length > 0 Then card.Append("EMAIL:").Append(Plain(entry, "PR_EMAIL_ADDRESS")).Append(ControlChars.CrLf)
            For Each p In entry
                If p.Key = EntryFileKey Then Continue For
                card.Append(PropertyPrefix).Append(p.Key.ToUpperInvariant()).Append(":").Append(Escape(p.Value)).Append(ControlChars.CrLf)
            Next
            card.Append("END:VCARD").Append(ControlChars.CrLf)
            Return card.ToString()
        End Function

        Private Shared Function CardEscape(ByVal value As String) As String
            Return Escape(value).Replace(",", "\,").Replace(";", "\;")
        End Function

        Private Shared Function Escape(ByVal value As String) As String
            Return If(value, "").Replace("\", "\\").Replace(ControlChars.CrLf, "\n").Replace(ControlChars.Lf, "\n").Replace(ControlChars.Cr, "\n")
        End Function

        Private Shared Function Unescape(ByVal value As String) As String
            Dim result As New StringBuilder
            Dim i As Integer = 0
            While i < value.Length
                Dim c As Char = value(i)
                If c = "\"c AndAlso i + 1 < value.Length Then
                    i += 1
                    Select Case value(i)
                        Case "n"c, "N"c
                            result.Append(ControlChars.CrLf)
                        Case Else
                            result.Append(value(i))
                    End Select
                Else
                    result.Append(c)
                End If
                i += 1
            End While
            Return result.ToString()
        End Function

    End Class

    ''' <summary>An item of the message store.</summary>
    Public Class StoreItem
    End Class

End Namespace
