' Stand-in for the mail server's mailbox search library (CylaTia.MailboxSearching): the search index a
' mailbox keeps in its folder, and the requests left for the indexing service.
Imports System.IO

Namespace CylaTia.MailboxSearching

    ''' <summary>
    ''' The search index of a mailbox is the folder SEARCHINDEX of the mailbox under the mail root. A reindex
    ''' is marked by the file REINDEX in it; a running index operation holds INDEX.LCK there. Requests for
    ''' the indexing service are lines "postoffice/mailbox" in the folder Requests of the
    ''' MailboxSearchIndexing folder of the configuration directory (IMMEDIATE.REQ or QUEUED.REQ).
    ''' </summary>
    Public NotInheritable Class MailboxSearch

        Private Sub New()
        End Sub

        Private Shared Function IndexFolder(ByVal postoffice As String, ByVal mailbox As String) As String
            Return Path.Combine(ServerPaths.MailboxDirectory(postoffice, mailbox), "SEARCHINDEX")
        End Function

        Public Shared Sub DeleteSearchIndex(ByVal postoffice As String, ByVal mailbox As String)
            Dim folder As String = IndexFolder(postoffice, mailbox)
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        End Sub

        ''' <summary>Marks the index for rebuilding; fails while an index operation holds the index.</summary>
        Public Shared Sub MarkMailboxForReindex(ByVal postoffice As String, ByVal mailbox As String)
            Dim folder As String = IndexFolder(postoffice, mailbox)
            If File.Exists(Path.Combine(folder, "INDEX.LCK")) Then
                Throw New IOException("The search index of " & postoffice & "/" & mailbox & " is in use by an index operation.")
            End If
            Directory.CreateDirectory(folder)
            File.WriteAllText(Path.Combine(folder, "REINDEX"), Date.UtcNow.ToString("o"))
        End Sub

        ''' <summary>Asks the indexing service to update the mailbox's index, at once or with its next pass.</summary>
        Public Shared Sub RequestIndexingServiceUpdate(ByVal postoffice As String, ByVal mailbox As String, ByVal immediate As Boolean)
            Dim folder As String = Path.Combine(Path.Combine(ServerPaths.ConfigDirectory(), "MailboxSearchIndexing"), "Requests")
            Directory.CreateDirectory(folder)
            Dim requestFile As String = Path.Combine(folder, If(immediate, "IMMEDIATE.REQ", "QUEUED.REQ"))
            Dim request As String = postoffice & "/" & mailbox
            If File.Exists(requestFile) AndAlso Array.IndexOf(File.ReadAllLines(requestFile), request) >= 0 Then Return
            File.AppendAllText(requestFile, request & Environment.NewLine)
        End Sub

    End Class

End Namespace
