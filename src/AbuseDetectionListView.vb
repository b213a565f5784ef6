' Lists abuse-detection entries read from three tab-delimited files in the activity log directory,
' one each for SMTP, IMAP and POP. OnInitialize adds the columns and starts asynchronous
' population. PopulateImplementation then walks the three files in turn, and AddFile parses each
' row and queues it to AddEntry through the snap-in's BeginInvoke. One key counter runs across all
' three files, so every row gets a distinct item key.
Imports Microsoft.VisualBasic.FileIO
Imports System.IO

Public Class AbuseDetectionListView
    Inherits MmcDoubleClickListView

    Public Sub New()
        Me.ItemStatusControlEnabled = False
        Me.EnabledIconIndex = -1
        Me.DisabledIconIndex = -1
        Me.NotApplicableIconIndex = -1
    End Sub

    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)

        Me.AddColumn("Service", 200, False, HorizontalAlignment.Left)
        Me.AddColumn("IP", 200, False, HorizontalAlignment.Left)
        Me.AddColumn("Created (secs)", 200, False, HorizontalAlignment.Left)
        Me.AddColumn("Last abuse (secs)", 200, False, HorizontalAlignment.Left)
        Me.AddColumn("Last Postoffice attempt", 200, False, HorizontalAlignment.Left)
        Me.AddColumn("Last Mailbox attempt", 200, False, HorizontalAlignment.Left)
        Me.AddColumn("Details", 200, False, HorizontalAlignment.Left)

        SaveAbuseDetectionItems()

        Me.PopulateAsynchronously(status)
    End Sub

    Protected Overrides Sub OnSelectionChanged()
        MyBase.OnSelectionChanged()
    End Sub

    Protected Overrides Sub PopulateImplementation()
        Me.Progress.Initialise("Loading...", -1, "")

        SaveAbuseDetectionItems()

        Dim detailsFolder As String = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia", "Activity Log Directory", "", Me.HostAddress)
        ' This counter is passed ByRef into each AddFile call, so numbering carries on from file
        ' to file: with 3 SMTP rows and 2 IMAP rows, SMTP gets keys 0–2, IMAP gets 3–4, and POP
        ' starts at 5.
        Dim key As Integer = 0

        Dim detailsFile As String = Path.Combine(detailsFolder, "AD-SMTP.TXT")
        AddFile(detailsFile, key, "SMTP")

        detailsFile = Path.Combine(detailsFolder, "AD-IMAP.TXT")
        AddFile(detailsFile, key, "IMAP")

        detailsFile = Path.Combine(detailsFolder, "AD-POP.TXT")
        AddFile(detailsFile, key, "POP")

        Me.Progress.Complete("")
    End Sub

    Private Sub AddFile(ByVal sFile As String, ByRef nKey As Integer, ByVal sService As String)
        ' A missing file is skipped, because TextFieldParser throws from its constructor otherwise.
        If Not File.Exists(sFile) Then Return
        Using parser As New TextFieldParser(sFile)
            parser.TextFieldType = FieldType.Delimited
            parser.SetDelimiters(ControlChars.Tab)

            Dim RowData As List(Of Object)
            While Not parser.EndOfData

                ' A line that ReadFields can't parse throws MalformedLineException and is skipped.
                ' Because the increment comes after the read, such a line uses up no key.
                Try
                    ' Read entry

                    Dim currentRow As String() = parser.ReadFields()
                    ' A new list is built for each row because the queued AddEntry call still
                    ' holds the previous one after the loop moves on.
                    RowData = New List(Of Object)
                    ' The service name goes first so that it lines up with the Service column,
                    ' ahead of the file's own fields.
                    RowData.Add(sService)

                    For Each field As String In currentRow
                        RowData.Add(field)
                    Next

                    ' The key is boxed as an argument at this point, so the increment below
                    ' doesn't change what the queued AddEntry receives.
                    SnapIn.BeginInvoke(New AddEntrySignature(AddressOf AddEntry), nKey, RowData)
                    nKey = nKey + 1
                Catch ex As MalformedLineException
                End Try
            End While
        End Using
    End Sub

    Public Sub AddEntry(ByVal nKey As Integer, ByVal RowData As List(Of Object))
        Me.AddItem(CStr(nKey), RowData, Nothing)
    End Sub

    Private Delegate Sub AddEntrySignature(nKey As Integer, ByVal RowData As List(Of Object))


End Class
