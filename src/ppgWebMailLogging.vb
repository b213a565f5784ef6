''' <summary>
''' Shows and edits one host's webmail logging settings on a property page. Initialise reads the
''' host from its Data dictionary and loads the logging status into a combo box and a checkbox. It
''' also turns a comma-separated level string into twelve checkboxes. ApplyChanges writes the status
''' and the level string back through modConfig for the same host, so Initialise must run first to
''' set msHost. Every checkbox change handler marks the page dirty and raises a restart flag, and
''' ApplyChanges uses that flag to decide whether to warn that websites must be restarted.
''' </summary>
Friend Class ppgWebMailLogging
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Raised by each checkbox handler, cleared at the end of Initialise, and read by ApplyChanges
    ''' to decide whether the restart warning is shown.
    ''' </summary>
    Private mbIISRestartNeeded As Boolean
    ''' <summary>
    ''' Host key taken from Initialise's Data and passed to every modConfig read and write, so the
    ''' page only touches that host's settings.
    ''' </summary>
    Private msHost As String

    ''' <summary>
    ''' Appends a level, adding a comma only when the string already has content, so there is never
    ''' a leading comma. For example, "" plus "3" gives "3", and then plus "7" gives "3,7". The
    ''' string is passed ByRef so the caller's string grows in place.
    ''' </summary>
    Private Sub AddLogLevel(ByRef sIn As String, ByVal sLevel As String)
        If sIn.Length > 0 Then
            sIn &= "," & sLevel
        Else
            sIn &= sLevel
        End If

    End Sub
    ''' <summary>
    ''' Success is only changed in the Catch, where it is set to False. On the normal path it keeps
    ''' whatever value the caller passed in.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        Try
            ' The combo's index is written as the status value: 0 is Disabled, 1 is the activity
            ' log file and 2 is the Windows Event Log, matching the item order set up in
            ' Initialise.
            modConfig.SetLoggingEnabled(cboLoggingStatus.SelectedIndex, msHost)
            ' Levels are collected in ascending order from 1 to 12. With boxes 2 and 10 ticked the
            ' result is "2,10", and with no boxes ticked an empty string is written.
            Dim sLoggingLevel As String = String.Empty
            If chkLogItem1.Checked Then
                AddLogLevel(sLoggingLevel, "1")
            End If

            If chkLogItem2.Checked Then
                AddLogLevel(sLoggingLevel, "2")
            End If

            If chkLogItem3.Checked Then
                AddLogLevel(sLoggingLevel, "3")
            End If

            If chkLogItem4.Checked Then
                AddLogLevel(sLoggingLevel, "4")
            End If

            If chkLogItem5.Checked Then
                AddLogLevel(sLoggingLevel, "5")
            End If

            If chkLogItem6.Checked Then
                AddLogLevel(sLoggingLevel, "6")
            End If

            If chkLogItem7.Checked Then
                AddLogLevel(sLoggingLevel, "7")
            End If

            If chkLogItem8.Checked Then
                AddLogLevel(sLoggingLevel, "8")
            End If

            If chkLogItem9.Checked Then
                AddLogLevel(sLoggingLevel, "9")
            End If

            If chkLogItem10.Checked Then
                AddLogLevel(sLoggingLevel, "10")
            End If

            If chkLogItem11.Checked Then
                AddLogLevel(sLoggingLevel, "11")
            End If
            If chkLogItem12.Checked Then
                AddLogLevel(sLoggingLevel, "12")
            End If

            ' If the status write above throws, this line is skipped and the level string is not
            ' saved.
            modConfig.SetLoggingLevel(sLoggingLevel, msHost)

            ' The warning only appears after both writes have succeeded, because an exception
            ' jumps straight to the Catch.
            If mbIISRestartNeeded Then
                modMain.ShowMessageboxForPropertyPage(Page, "The changes you have made require any website using webmail to be stopped and started before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            ' Reports the error and marks the apply as failed. The restart flag is left unchanged.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try

    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))

        ' The Dictionary indexer throws KeyNotFoundException if Data has no "host" entry.
        msHost = CType(Data("host"), String)

        ' The list is cleared first so a repeated Initialise does not add the items twice. Their
        ' positions 0 to 2 are the status values.
        cboLoggingStatus.Items.Clear()
        cboLoggingStatus.Items.Add("Disabled")
        cboLoggingStatus.Items.Add("Log to Activity Log file")
        cboLoggingStatus.Items.Add("Log to Windows Event Log")

        ' A status of 1 or 2 selects the matching item and ticks chkLogging. Any other value,
        ' including 0, falls back to Disabled with the box unticked.
        Dim nLogging As Integer = modConfig.GetLoggingStatus(msHost)
        If nLogging = 1 Then
            chkLogging.Checked = True
            cboLoggingStatus.SelectedIndex = 1
        ElseIf nLogging = 2 Then
            cboLoggingStatus.SelectedIndex = 2
            chkLogging.Checked = True
        Else
            cboLoggingStatus.SelectedIndex = 0
            chkLogging.Checked = False
        End If

        Dim sLoggingLevel As String = modConfig.GetLoggingLevel(msHost)

        ' Default
        chkLogItem1.Checked = False
        ' Every box is cleared before parsing, so a level missing from the stored string leaves
        ' its box unticked.
        chkLogItem2.Checked = False
        chkLogItem3.Checked = False
        chkLogItem4.Checked = False
        chkLogItem5.Checked = False
        chkLogItem6.Checked = False
        chkLogItem7.Checked = False
        chkLogItem8.Checked = False
        chkLogItem9.Checked = False
        chkLogItem10.Checked = False
        chkLogItem11.Checked = False
        chkLogItem12.Checked = False

        ' A null or empty level string leaves all twelve boxes cleared.
        If Not String.IsNullOrEmpty(sLoggingLevel) Then

            ' Tokens are not trimmed, so "1, 4" ticks box 1 but not box 4, because " 4" matches no
            ' Case. Unknown tokens are ignored, and a duplicate just ticks the same box again. For
            ' example, "1,4,12" ticks boxes 1, 4 and 12.
            Dim sLevels() As String = sLoggingLevel.Split(New Char() {","c})

            For Each sLogLevel As String In sLevels

                Select Case sLogLevel

                    Case "1"
                        chkLogItem1.Checked = True
                    Case "2"
                        chkLogItem2.Checked = True
                    Case "3"
                        chkLogItem3.Checked = True
                    Case "4"
                        chkLogItem4.Checked = True
                    Case "5"
                        chkLogItem5.Checked = True
                    Case "6"
                        chkLogItem6.Checked = True
                    Case "7"
                        chkLogItem7.Checked = True
                    Case "8"
                        chkLogItem8.Checked = True
                    Case "9"
                        chkLogItem9.Checked = True
                    Case "10"
                        chkLogItem10.Checked = True
                    Case "11"
                        chkLogItem11.Checked = True
                    Case "12"
                        chkLogItem12.Checked = True

                End Select

            Next sLogLevel

        End If

        ' The log directory is only displayed. This page never writes it back.
        lblLogPath.Text = modConfig.GetWebLogDirectory(msHost)

        ' Setting the boxes above fires their change handlers, so the restart flag is cleared here.
        mbIISRestartNeeded = False

    End Sub

    ''' <summary>
    ''' Like each handler below, this also runs when Initialise sets the control's state, not only
    ''' on user edits.
    ''' </summary>
    Private Sub chkLogging_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkLogging.CheckStateChanged
        Dirty = True
        mbIISRestartNeeded = True
    End Sub

    ''' <summary>
    ''' All twelve level handlers are identical: any tick or untick marks the page for apply and
    ''' requires a restart.
    ''' </summary>
    Private Sub chkLogItem1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogItem1.CheckedChanged
        Dirty = True
        mbIISRestartNeeded = True
    End Sub
    Private Sub chkLogItem2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogItem2.CheckedChanged
        Dirty = True
        mbIISRestartNeeded = True
    End Sub
    Private Sub chkLogItem3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogItem3.CheckedChanged
        Dirty = True
        mbIISRestartNeeded = True
    End Sub
    Private Sub chkLogItem4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogItem4.CheckedChanged
        Dirty = True
        mbIISRestartNeeded = True
    End Sub
    Private Sub chkLogItem5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogItem5.CheckedChanged
        Dirty = True
        mbIISRestartNeeded = True
    End Sub
    Private Sub chkLogItem6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogItem6.CheckedChanged
        Dirty = True
        mbIISRestartNeeded = True
    End Sub
    Private Sub chkLogItem7_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogItem7.CheckedChanged
        Dirty = True
        mbIISRestartNeeded = True
    End Sub
    Private Sub chkLogItem8_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogItem8.CheckedChanged
        Dirty = True
        mbIISRestartNeeded = True
    End Sub
    Private Sub chkLogItem9_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogItem9.CheckedChanged
        Dirty = True
        mbIISRestartNeeded = True
    End Sub

    Private Sub chkLogItem10_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogItem10.CheckedChanged
        Dirty = True
        mbIISRestartNeeded = True
    End Sub

    Private Sub chkLogItem11_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogItem11.CheckedChanged
        Dirty = True
        mbIISRestartNeeded = True

    End Sub


    ''' <summary>
    ''' Level 12 is the highest level that is both parsed and saved. A stored value above 12 has no
    ''' box and would be dropped on the next apply.
    ''' </summary>
    Private Sub chkLogItem12_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogItem12.CheckedChanged
        Dirty = True
        mbIISRestartNeeded = True
    End Sub
End Class
