' Provides a management console form view control that lets the user pick a log date, search for
' messages by sender or recipient, and inspect a selected result. Initialize fills the date list
' from GetAvailableDates and sets the button states. The Search button runs PerformSearch, which
' takes results from LocateOrigin and loads them into ResultsList, storing each row's message ID
' in its Tag. The trace and transaction actions read the selected date and that Tag, pass them to
' GetMessageTrace or GetTransaction, and show the returned text in a TextMessageDialog.
' SetControlsState is rerun after each selection change, so buttons are enabled only when a date
' or a result is selected.
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration
Imports System.IO
Imports CylaTia.Forms
Imports System.Text
Imports System.Globalization

Public Class TrackMessageViewControl
    Implements Microsoft.ManagementConsole.IFormViewControl

    ''' <summary>
    ''' Makes the control fill the host view and loads the dates for the SMTP connector before
    ''' computing button states, so Search starts enabled only if at least one date was found.
    ''' </summary>
    Public Sub Initialize(ByVal view As FormView) Implements Microsoft.ManagementConsole.IFormViewControl.Initialize

        Me.Dock = DockStyle.Fill
        ListAvailableDates("SMTP")

        SetControlsState()

    End Sub

    'List all available dates in the logs folder
    Private Sub ListAvailableDates(ByRef sConnector As String)

        ' Any failure while listing dates is swallowed, which leaves the combo box empty or partly
        ' filled and Search disabled.
        Try
            Dim dates As List(Of String)
            Dim sDate As String

            DateInput.Items.Clear()
            dates = GetAvailableDates(sConnector)
            For Each sDate In dates

                ' Inserting each date at index 0 reverses the order returned by GetAvailableDates,
                ' so the last date returned ends up at the top and is the one selected below.
                DateInput.Items.Insert(0, sDate)

            Next

            If DateInput.Items.Count > 0 Then
                DateInput.SelectedIndex = 0
            End If


        Catch ex As Exception
            'Dont care
        End Try

    End Sub

    'Loads the state of all controls - according to selection etc. 
    Private Sub SetControlsState()
        ' Search needs a date, while the trace and transaction actions need a selected result,
        ' because both read the first selected item's Tag.
        SearchButton.Enabled = (DateInput.SelectedIndex >= 0)
        ShowTransactionButton.Enabled = ResultsList.SelectedItems.Count > 0
        TraceMessageButton.Enabled = ResultsList.SelectedItems.Count > 0
    End Sub

    ''' <summary>
    ''' The name is the connector's log prefix, the log type and the date as two-digit year, month
    ''' and day, joined by hyphens and ending in ".log", for example prefix-Debug-yyMMdd.log.
    ''' </summary>
    Private Function GetFilenameFromDate(ByVal ConnectorName As String, ByVal LogType As String, ByVal LogDate As Date) As String

        Return String.Format("{0}-{1}-{2}.log", _
                             GetLogPrefixFromConnectorCode(ConnectorName), _
                             LogType, _
                             LogDate.ToString("yyMMdd"))

    End Function

    ''' <summary>
    ''' Tag holds the message ID so later handlers can read it back, and the two sub-items fill the
    ''' second and third columns; returns Nothing if building the item fails, and callers skip it.
    ''' </summary>
    Private Function AddItemToSourceList(ByVal LogTime As String, ByVal MessageID As String, ByVal sData As String) As ListViewItem

        Dim SourceItem As ListViewItem = Nothing

        Try
            SourceItem = New ListViewItem(LogTime)
            SourceItem.Tag = MessageID
            SourceItem.SubItems.Add(MessageID)
            SourceItem.SubItems.Add(sData)

        Catch ex As Exception
            SourceItem = Nothing
        End Try

        Return SourceItem

    End Function

    'Attempts to locate originating messages, based on the criteria specified
    Private Function PerformSearch(ByVal sConnectorCode As String, ByVal StartDate As Date, ByVal Sender As String, ByVal Recipient As String, _
        Optional ByVal BacktraceMessage As Boolean = False) As Integer

        ' LocateOrigin does the log scanning, and this method only turns its results into list
        ' rows.
        Dim SourceList As List(Of TrackMessageResult) = LocateOrigin(sConnectorCode, StartDate, Sender, Recipient, BacktraceMessage)
        Dim msgLocation As TrackMessageResult
        Dim Item As ListViewItem

        ResultsList.Items.Clear()
        ' Rows are collected first and added with a single AddRange between BeginUpdate and
        ' EndUpdate, so the list redraws once instead of once per row.
        ResultsList.BeginUpdate()

        Dim listViewItems As New List(Of ListViewItem)

        'Insert all source messages in the list
        For Each msgLocation In SourceList

            Item = AddItemToSourceList(msgLocation.LogTime, msgLocation.MessageID, msgLocation.Data)
            If Item IsNot Nothing Then listViewItems.Add(Item)

        Next

        If listViewItems.Count > 0 Then ResultsList.Items.AddRange(listViewItems.ToArray())

        ResultsList.EndUpdate()

        ' When no rows were added, the function falls through and returns the Integer default of
        ' 0, which SearchButton_Click treats as no matches.
        If ResultsList.Items.Count > 0 Then
            'One or more items were inserted, return success
            Return 1
        End If

    End Function

    ''' <summary>
    ''' Scans the SMTP Debug log for the given date for a line saying a message was requeued as
    ''' SourceMessageID, then takes the bracketed ID after the "ME-I0018: [" marker on that line;
    ''' the loop stops at the first match, and any I/O error yields an empty string.
    ''' </summary>
    Private Function GetSourceMsgIDFromSMTPLogs(ByVal StartDate As Date, ByVal SourceMessageID As String) As String

        Dim Line As String
        Dim Filename As String = CylaTia.Administration.modConfig.GetLoggingDirectory("SMTP", "Debug") & "\" & GetFilenameFromDate("SMTP", "Debug", StartDate)
        Dim Position As Integer, EndPosition As Integer
        Dim TargetMessageID As String = ""

        ' Opening with FileShare.ReadWrite allows reading a log that another process still has
        ' open for writing.
        Try
            'Open the file stream
            Using FileReader As New StreamReader(File.Open(Filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))

                'Attempt to locate the started line
                Do While FileReader.EndOfStream = False _
                    AndAlso String.IsNullOrEmpty(TargetMessageID)

                    Line = FileReader.ReadLine

                    'Is this is the line we are looking for ?
                    If InStr(1, Line, "requeued as [" & SourceMessageID & "]") Then

                        'This is the message ID of the source message - retrieve it
                        Position = InStr(1, Line, "ME-I0018: [")
                        If Position > 1 Then
                            ' InStr is 1-based, so if the marker starts at column 10, Position
                            ' becomes 21, the first character of the ID; with "]" at column 29,
                            ' Mid takes 29 - 21 = 8 characters.
                            Position += Len("ME-I0018: [")
                            EndPosition = InStr(Position + 1, Line, "]")
                            If EndPosition > 1 Then
                                TargetMessageID = Mid(Line, Position, EndPosition - Position)
                            End If
                        End If
                    End If
                Loop

            End Using

        Catch ex As Exception
            TargetMessageID = ""
        End Try

        Return TargetMessageID

    End Function

    Private Function GetSelectedDate() As Date

        ' Dates are listed as yyMMdd strings, so ParseExact with the invariant culture turns the
        ' selected one back into a Date; it throws if nothing is selected or the text does not
        ' match.
        Return DateTime.ParseExact(DateInput.SelectedItem, "yyMMdd", CultureInfo.InvariantCulture)

    End Function

    Private Sub SearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click

        ' At least one criterion is required, and a blank field is passed on unchanged.
        If String.IsNullOrEmpty(SenderInput.Text) AndAlso String.IsNullOrEmpty(RecipientInput.Text) Then
            'Cannot track message because neither sender nor recipient have a value
            MessageBox.Show("You must enter either a sender or recipient in order to track a message.", "Search Criteria Required", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Search is disabled while the synchronous search runs; afterwards it is re-enabled and
        ' SetControlsState reapplies the selection rules.
        SearchButton.Enabled = False
        Cursor.Current = Cursors.WaitCursor

        If PerformSearch("SMTP", GetSelectedDate(), SenderInput.Text, RecipientInput.Text, BacktraceCheckBox.Checked) = 0 Then

            'Could not find messages matching the criteria specified
            MessageBox.Show("Could not find messages matching the criteria specified", "No Matching Messages", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

        Cursor.Current = Cursors.Default
        SearchButton.Enabled = True
        SetControlsState()

    End Sub

    Private Sub DateInput_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateInput.SelectedIndexChanged

        SetControlsState()

    End Sub

    Private Sub TraceSelectedMessage()

        Dim Location As String, SelectedDate As Date
        Dim sData As String = ""

        If ResultsList.SelectedItems.Count > 0 Then

            Cursor.Current = Cursors.WaitCursor

            ' With On Error Resume Next, failures from GetSelectedDate or from reading the Tag are
            ' caught by the Err.Number check below instead of being thrown.
            On Error Resume Next

            Dim Result As Integer, TraceMessageResults As StringBuilder

            TraceMessageResults = New StringBuilder()
            SelectedDate = GetSelectedDate()
            Location = ResultsList.SelectedItems(0).Tag

            If Err.Number = 0 Then

                Dim NoMessageTraceFound As Boolean = False

                ' GetMessageTrace fills TraceMessageResults and sets NoMessageTraceFound by
                ' reference; a result of 0 means the message could not be traced.
                Result = GetMessageTrace(SelectedDate, Location, BacktraceCheckBox.Checked, TraceMessageResults, NoMessageTraceFound)

                If Result = 0 Then
                    MessageBox.Show("Unable to trace message. Message does not seem to have been routed through CylaTia queues.", "Unable To Trace Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf NoMessageTraceFound = True Then

                    Dim dlg As New TextMessageDialog With {.DialogTitle = "Message Trace", .TextMessage = TraceMessageResults.ToString()}

                    dlg.ShowDialog()

                End If

                Cursor.Current = Cursors.Default

            Else
                Cursor.Current = Cursors.Default
                ' Err.Number and Err.Description report the error raised while reading the
                ' selected date or Tag.
                MsgBox("Unable to process selected origin. Error (" & Err.Number & ") " & Err.Description, MsgBoxStyle.Information, "CylaTia Message Tracking Utility")
            End If

        End If

    End Sub

    Private Sub TraceMessageButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TraceMessageButton.Click

        TraceSelectedMessage()

    End Sub

    Private Sub ResultsList_ItemActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResultsList.ItemActivate

        ' Activating a row, such as by double-clicking it, does the same as the Trace button.
        TraceSelectedMessage()

    End Sub

    Private Sub ResultsList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResultsList.SelectedIndexChanged

        SetControlsState()

    End Sub

    Private Sub ShowTransactionButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowTransactionButton.Click

        Dim Location As String, SelectedDate As Date, sData As String = ""

        If ResultsList.SelectedItems.Count > 0 Then

            Try

                Dim sb As StringBuilder

                sb = New StringBuilder()

                Cursor.Current = Cursors.WaitCursor


                SelectedDate = GetSelectedDate()
                Location = ResultsList.SelectedItems(0).Tag

                ' GetTransaction returns the transaction text for the message ID in the row's Tag
                ' on the selected date; an empty result means nothing was found.
                sData = modTrackMessage.GetTransaction(SelectedDate, Location)

                If String.IsNullOrEmpty(sData) Then

                    MessageBox.Show("Unable to locate message details in from selected origin.", "Unable To Locate Message", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Else

                    sb.Append(sData & vbNewLine)

                    Dim dlg As New TextMessageDialog With {.DialogTitle = "Message Trace", .TextMessage = sb.ToString()}

                    dlg.ShowDialog()

                End If

                Cursor.Current = Cursors.Default


            Catch ex As Exception
                ' Exceptions from date parsing or GetTransaction are shown with their message
                ' instead of being passed on to the console host.
                MessageBox.Show("Unable to process selected origin. Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

    End Sub

End Class
