' Fetches a remote RSS feed on a background thread and shows up to eight of its items in the
' NewsView grid, where a click on column 1 opens the item's link. OnLoad starts DownloadNews.
' DownloadNews parses the feed, fills a three-column DataTable and passes it to SetNewsSource on
' the UI thread through Invoke. On any failure it binds a one-row table instead, whose title holds
' the error text and whose link is empty, so a click shows that text rather than opening anything.
Imports System.Threading
Imports System.Windows.Forms
Imports System.IO
Imports System.Xml
Imports System.Net
Imports System.ComponentModel
Imports System.Security.Authentication

Public Class CorporateNewsView
    Private Delegate Sub SetNewsSourceSignature(ByVal Source As Object)
    Private Delegate Sub ShowErrorSignature(ByVal Message As String)

    Protected Overrides Sub OnLoad(e As System.EventArgs)
        MyBase.OnLoad(e)
        ' The download runs on its own thread so the form can finish loading without waiting on
        ' the network; the thread is never joined or cancelled.
        Dim p As New System.Threading.Thread(AddressOf DownloadNews)
        p.Start()

    End Sub

    Private Sub DownloadNews()
        Dim sNewsMessage As String
        Dim sHyperLink As String
        Dim sDate As String
        Dim dtNews As DataTable
        Dim drNews As DataRow
        Dim dtEmpty As DataTable
        Dim drEmpty As DataRow

        Dim i As Integer
        Dim oNodes As XmlNodeList
        Dim oNode As XmlNode

        ' With automatic generation off, the grid creates no columns from the bound table and
        ' shows only the columns it already defines.
        NewsView.AutoGenerateColumns = False
        Try
            Dim Default2 As SslProtocols = SslProtocols.Default
            ' Adds TLS 1.1 and 1.2 to the default flags and, through the cast, sets them on
            ' ServicePointManager, which applies to every later request in the process.
            Default2 = SslProtocols.Tls11 Or SslProtocols.Tls12 Or SslProtocols.Default
            ServicePointManager.SecurityProtocol = CType(Default2, SecurityProtocolType)

            Dim apiRequest As WebRequest = WebRequest.Create("https://www.vendor-news.example/rss")
            Using feedResponse As WebResponse = apiRequest.GetResponse
            Dim stream As Stream = feedResponse.GetResponseStream

            Dim serviceFeedSettings As XmlReaderSettings = New XmlReaderSettings()
            Dim serviceFeedDoc As XmlDocument = New XmlDocument()
            ' A feed containing a DTD makes Load throw, which ends in the Catch below as an error
            ' row; entity expansion is capped at 6000 characters.
            serviceFeedSettings.ProhibitDtd = True
            serviceFeedSettings.MaxCharactersFromEntities = 6000
            Dim serviceFeedReader As XmlReader = System.Xml.XmlReader.Create(stream, serviceFeedSettings)
            serviceFeedDoc.Load(serviceFeedReader)

            ' The node list stays usable after the Using block closes the response because the
            ' whole document is already held in memory.
            oNodes = serviceFeedDoc.SelectNodes("rss/channel/item")
            End Using

            sNewsMessage = ""
            sHyperLink = ""
            sDate = ""

            dtNews = New DataTable
            Dim dtCol1a As DataColumn = New DataColumn("Title", Type.GetType("System.String"))
            Dim dtCol2a As DataColumn = New DataColumn("PublicationDate", Type.GetType("System.String"))
            Dim dtCol3a As DataColumn = New DataColumn("link", Type.GetType("System.String"))
            dtNews.Columns.Add(dtCol1a)
            dtNews.Columns.Add(dtCol2a)
            dtNews.Columns.Add(dtCol3a)

            i = 0
            ' The bound is the last index capped at 7, so at most eight items are read: 12 items
            ' give 11, capped to 7, rows 0 to 7; an empty feed gives -1 and no rows.
            i = oNodes.Count - 1
            If i > 7 Then
                i = 7
            End If
            ' The end value is read from i before the loop resets i to 0, so reusing the variable
            ' does not change the bound.
            For i = 0 To i

                'now read each items title, link and description
                oNode = oNodes.Item(i).SelectSingleNode("title")
                If Not oNode Is Nothing Then
                    sNewsMessage = oNode.InnerText
                Else
                    sNewsMessage = ""
                End If
                oNode = oNodes.Item(i).SelectSingleNode("link")
                If Not oNode Is Nothing Then
                    sHyperLink = oNode.InnerText
                Else
                    sHyperLink = ""
                End If
                oNode = oNodes.Item(i).SelectSingleNode("pubDate")
                If Not oNode Is Nothing Then
                    sDate = oNode.InnerText
                Else
                    sDate = ""
                End If

                ' Missing title, link or pubDate elements become empty strings, so every item read
                ' yields a row.
                drNews = dtNews.NewRow()
                drNews.Item("Title") = sNewsMessage
                drNews.Item("link") = sHyperLink
                drNews.Item("PublicationDate") = sDate
                dtNews.Rows.Add(drNews)
            Next i
            ' Invoke blocks this thread until SetNewsSource has bound the table on the UI thread.
            Me.Invoke(New SetNewsSourceSignature(AddressOf SetNewsSource), dtNews)
        Catch ex As Exception
            ' The error table has the same columns as the news table so the grid binds it the same
            ' way; its empty link makes a click show the message.
            dtEmpty = New DataTable
            Dim dtColE1 As DataColumn = New DataColumn("Title", Type.GetType("System.String"))
            Dim dtColE2 As DataColumn = New DataColumn("PublicationDate", Type.GetType("System.String"))
            Dim dtColE3 As DataColumn = New DataColumn("link", Type.GetType("System.String"))

            dtEmpty.Columns.Add(dtColE1)
            dtEmpty.Columns.Add(dtColE2)
            dtEmpty.Columns.Add(dtColE3)
            drEmpty = dtEmpty.NewRow()
            drEmpty.Item("Title") = "Error: " & ex.Message
            drEmpty.Item("link") = ""
            drEmpty.Item("PublicationDate") = ""
            dtEmpty.Rows.Add(drEmpty)
            ' If the form is already gone, Invoke throws, and that exception is dropped so the
            ' thread simply ends.
            Try
                Me.Invoke(New SetNewsSourceSignature(AddressOf SetNewsSource), dtEmpty)
            Catch exx As Exception
                '' Ignore
            End Try
        End Try
    End Sub

    Private Sub SetNewsSource(ByVal Source As Object)
        NewsView.DataSource = Source
    End Sub

    ''' <summary>
    ''' Adds an unbound row with the message in column 1 and styles the first row's link cell grey
    ''' and never underlined; the ErrorText it sets is what makes the click handler ignore that
    ''' cell.
    ''' </summary>
    Private Sub ShowError(ByVal Message As String)
        Dim CellLink As DataGridViewLinkCell

        NewsView.Rows.Add(Nothing, Message, Nothing)
        CellLink = CType(NewsView.Rows.Item(0).Cells(1), DataGridViewLinkCell)
        CellLink.ErrorText = Message
        CellLink.LinkBehavior = LinkBehavior.NeverUnderline
        CellLink.LinkColor = Color.Gray
        CellLink.TrackVisitedState = False
        CellLink.VisitedLinkColor = CellLink.LinkColor
        CellLink.ActiveLinkColor = CellLink.LinkColor
    End Sub

    Private Sub NewsView_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles NewsView.CellContentClick
        Dim sLink As String
        Dim oLinkUri As Uri = Nothing

        Try
            ' Acts only on clicks in column 1 of a data row, with a bound source, whose cell has
            ' no ErrorText.
            If e.ColumnIndex = 1 AndAlso e.RowIndex >= 0 AndAlso _
            NewsView.DataSource IsNot Nothing AndAlso _
            String.IsNullOrEmpty(NewsView.Rows(e.RowIndex).Cells(1).ErrorText) Then
                sLink = CType(NewsView.Rows(e.RowIndex).DataBoundItem, DataRowView)("link")
                ' An empty link marks the error row from DownloadNews, so its title, which holds
                ' the error text, is shown instead.
                If sLink.Length = 0 Then
                    MsgBox(CType(NewsView.Rows(e.RowIndex).DataBoundItem, DataRowView)("title"), MsgBoxStyle.Critical, "Error")
                Else
                    ' Only absolute http or https URIs reach Process.Start, which hands them to
                    ' the shell; any other link is ignored without a message.
                    If Uri.TryCreate(sLink, UriKind.Absolute, oLinkUri) AndAlso _
                    (oLinkUri.Scheme = Uri.UriSchemeHttp OrElse oLinkUri.Scheme = Uri.UriSchemeHttps) Then
                        Process.Start(sLink)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub
End Class
