Imports CylaTia.Administration
Imports Microsoft.Win32

''' <summary>
''' A property page that loads, into msKeys, a tProgInfo record for each subkey of the MTA filters
''' registry key that FilterIsAV accepts, and shows each record as a row in lvwApps. Rows and
''' records are appended in the same loop, so a row index also indexes msKeys through msCurrentKey.
''' DisplayKey copies the selected record into the controls, with mbDisplayingKey set so the enable
''' check box handler ignores those changes. Edits change only the records in memory and set Dirty
''' and mbServiceRestartNeeded. ApplyChanges writes every record back, then the page-wide activity
''' log and bypass settings, then warns once about the restart.
''' </summary>
Friend Class ppgAV
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    ''' <summary>
    ''' Holds one filter's settings between Initialise and ApplyChanges; the page treats its Integer
    ''' flags as on only when they equal 1.
    ''' </summary>
    Private Class tProgInfo
        Public sinfo As String
        Public sName As String
        Public sEnabled As Integer
        Public sKey As String
        Public sPath As String
        Public sScratchPath As String
        Public sNotification As String
        Public bSenderNotification As Integer
        Public sNotificationAddress As String
        Public nMessageHandling As Integer
        Public sCommandLine As String 'the options at the end of the exe
        Public nFilterType As Integer '0 = MEAS, 1 = Off box, 2 = smtp sink
        Public sReturnCode As String 'the string we look for
        Public bReturnCode As Integer
        Public nReturnCodeType As Integer
    End Class
    ''' <summary>
    ''' Index into both msKeys and lvwApps rows; it starts at 0 even when the list is empty, so
    ''' every use first checks msKeys.Count &gt; msCurrentKey.
    ''' </summary>
    Private msCurrentKey As Integer
    Private msHost As String
    ''' <summary>
    ''' Set by any edit and cleared once ApplyChanges has shown the restart warning, so a later
    ''' apply with no new edits shows no warning.
    ''' </summary>
    Private mbServiceRestartNeeded As Boolean
    ''' <summary>
    ''' True only while DisplayKey is filling the controls, so setting chkAVEnabled there does not
    ''' mark the page dirty or re-enter DisplayKey.
    ''' </summary>
    Private mbDisplayingKey As Boolean
    Private msKeys As New List(Of tProgInfo)

    Private Sub chkActivityLog_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _
    chkActivityLog.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True

        ' The path box, browse button and label follow the check box, so a path can only be chosen
        ' while logging is on.
        txtActivityLogPath.Enabled = chkActivityLog.Checked
        cmdBrowseActivity.Enabled = chkActivityLog.Checked
        lblActivityPath.Enabled = chkActivityLog.Checked
    End Sub

    Private Sub chkAVEnabled_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _
    chkAVEnabled.CheckStateChanged
        'remember changes if they are made
        If mbDisplayingKey Then Exit Sub

        Dirty = True
        mbServiceRestartNeeded = True

        ' Guards against an empty list or a stale index before touching the record and its row.
        If msKeys.Count > msCurrentKey Then
            msKeys(msCurrentKey).sEnabled = CType(IIf(chkAVEnabled.Checked, 1, 0), Integer)

            ' Updates the row in place by index, which relies on row order matching msKeys order.
            lvwApps.Items(msCurrentKey).SubItems(1).Text = CType(IIf(chkAVEnabled.Checked, "Enabled", "Disabled"),
                                                                 String)

            cmdOptions.Enabled = chkAVEnabled.Checked
            ' Redisplaying reapplies the message handling rule, so a record with nMessageHandling
            ' 3 gets cmdOptions disabled again straight after it was enabled above.
            DisplayKey(msCurrentKey)
        End If
    End Sub

    Private Sub cmdBrowseActivity_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _
    cmdBrowseActivity.Click
        ' The dialog starts at the current path; cancelling leaves the text and the dirty state
        ' unchanged.
        Dim fdlg As New FolderBrowserDialog
        fdlg.SelectedPath = txtActivityLogPath.Text
        If fdlg.ShowDialog() = DialogResult.OK Then
            Dirty = True
            mbServiceRestartNeeded = True

            txtActivityLogPath.Text = fdlg.SelectedPath
        End If
    End Sub

    Private Sub cmdOptions_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOptions.Click
        'show options dialog, let them be toggled
        Dim sPath As String
        Dim sScratchPath As String = ""
        Dim sRejectMessage As String
        Dim sCommandOptions As String = ""
        Dim bReturnCode As Integer
        Dim sReturnCode As String
        Dim nReturnCodeType As Integer

        ' The fields are copied into locals and passed to frmAVHandling.GetOptions, and the locals
        ' are copied back only when it returns True, so a cancelled dialog leaves the record
        ' untouched.
        If msKeys.Count > msCurrentKey Then
            'prepare arguments
            sPath = msKeys(msCurrentKey).sPath
            sScratchPath = msKeys(msCurrentKey).sScratchPath
            sRejectMessage = msKeys(msCurrentKey).sNotification
            sCommandOptions = msKeys(msCurrentKey).sCommandLine
            bReturnCode = msKeys(msCurrentKey).bReturnCode
            sReturnCode = msKeys(msCurrentKey).sReturnCode
            nReturnCodeType = msKeys(msCurrentKey).nReturnCodeType


            If frmAVHandling.GetOptions(msKeys(msCurrentKey).sKey, sPath, sScratchPath, sRejectMessage, sCommandOptions,
                                        msHost, bReturnCode, sReturnCode, nReturnCodeType) Then
                msKeys(msCurrentKey).sPath = sPath
                msKeys(msCurrentKey).sScratchPath = sScratchPath
                msKeys(msCurrentKey).sNotification = sRejectMessage
                msKeys(msCurrentKey).sCommandLine = sCommandOptions
                msKeys(msCurrentKey).bReturnCode = bReturnCode
                msKeys(msCurrentKey).sReturnCode = sReturnCode
                msKeys(msCurrentKey).nReturnCodeType = nReturnCodeType

                Dirty = True
                mbServiceRestartNeeded = True
            End If

        End If
    End Sub

    Private Sub cmdTest_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdTest.Click
        'test the filter 
        If msKeys.Count > msCurrentKey Then
            ' Only a result of 1 counts as success; any other value shows the error message.
            If CheckAntivirusSupport(msKeys(msCurrentKey).sKey, msHost) = 1 Then
                MessageBox.Show("The configuration for this antivirus module appears to be correct.", "Success",
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(
                    "There appears to be an error with the antivirus configuration. Please check your settings and make sure no resident scanner is active.",
                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub

    Private Sub lblInfo_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblInfo.Click
        'open browser with info on current antivirus module

        If msKeys.Count > msCurrentKey Then
            ' Opens the system's default handler for a help address built by appending the current
            ' filter's key.
            Call Process.Start("http://www.vendor.example/help/avhelp.asp?av=" & msKeys(msCurrentKey).sKey)
        End If
    End Sub

    Private Sub lvwApps_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
    lvwApps.SelectedIndexChanged
        'get current AVscanner and show it

        If lvwApps.SelectedIndices.Count > 0 Then
            ' Only the first selected row is used; when the selection is cleared, msCurrentKey
            ' keeps its previous value.
            msCurrentKey = lvwApps.SelectedIndices(0)
            DisplayKey(msCurrentKey)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the rows in msKeys order, which keeps the row index equal to the record index.
    ''' </summary>
    Private Sub RefreshList()
        'show all
        lvwApps.Items.Clear()

        For Each k As tProgInfo In msKeys
            lvwApps.Items.Add(k.sName).SubItems.Add(IIf(k.sEnabled = 1, "Enabled", "Disabled"))
        Next
    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean
        Dim bResult As Boolean
        bResult = True

        If chkActivityLog.Checked Then
            ' The path is validated only while logging is on; And evaluates both sides, so bResult
            ' becomes False when the path fails.
            bResult = txtActivityLogPath.Validate(Nothing) And bResult
        End If

        Return bResult
    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        'set up the AV filter extensibility point
        Try

            ' Every record is written in full, whether or not it changed.
            For Each k As tProgInfo In msKeys
                SetProgramEnabled(k.sKey, k.sEnabled, msHost)
                SetAgent(k.sKey, k.sPath)
                SetScratchDir(k.sKey, k.sScratchPath)
                SetNotificationMessage(k.sKey, k.sNotification)

                'and notification details
                SetReturnNotificationEnabled(k.sKey, k.bSenderNotification, msHost)
                SetNotificationEmail(k.sKey, k.sNotificationAddress)

                'set the message handling
                SetMessageHandling(k.sKey, k.nMessageHandling, msHost)
                SetCommandLine(k.sKey, k.sCommandLine)
                SetReturnCodeEnabled(k.sKey, k.bReturnCode, msHost)
                SetReturnCodeType(k.sKey, k.nReturnCodeType, msHost)
                SetReturnCode(k.sKey, k.sReturnCode)
            Next

            'do the activation code
            SetAVActivityLogEnabled(CType(IIf(chkActivityLog.Checked, 1, 0), Integer), msHost)
            If chkActivityLog.Checked Then _
                SetAVActivityLogPath(txtActivityLogPath.Text, msHost)
            SetAVBypass(chkBypass.Checked, msHost)

            ' Called after all per-filter and page-wide settings are written.
            FixAVKeys()

            If mbServiceRestartNeeded Then
                ' The flag is cleared before the message box is shown.
                mbServiceRestartNeeded = False
                ShowMessageboxForPropertyPage(Page,
                                              "The changes you have made require a restart of the MTA service before they become active.",
                                              "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch ex As Exception
            ' Any exception stops the remaining writes, but the settings already written stay.
            ' Success is only ever set to False here; otherwise it keeps the caller's value.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        Dim sKeyName As String


        ' Restricts the path box to existing directories and reports failures through
        ' ErrorProvider, which CanApplyChanges checks.
        txtActivityLogPath.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.ExistingDirectory,
                                                          ErrorProvider)

        ' Data must contain a "host" entry, or the Dictionary indexer throws.
        msHost = CType(Data("host"), String)

        'load all monitors
        msKeys.Clear()
        'if this is a remote server, then disable the "test" button
        cmdTest.Visible = Not IsRemote(msHost)
        'get the AV pluggables
        Try
            ' Any failure while reading, including a missing filters key, ends up in the Catch
            ' below, and msKeys keeps whatever records were added before the failure.
            Using k As RegistryKey = CylaTiaRegistry.OpenKey("Agents\MTA\Filters", False)

                For Each sKeyName In k.GetSubKeyNames()
                    If FilterIsAV(sKeyName, msHost) Then
                        Dim info As New tProgInfo

                        ' Always 1 here, so DisplayKey takes its first branch for every loaded
                        ' filter.
                        info.nFilterType = 1
                        info.sKey = sKeyName
                        info.sPath = modConfig.GetAgent(info.sKey)
                        info.sinfo = modConfig.GetProgramInfo(info.sKey)
                        info.sEnabled = GetProgramEnabled(info.sKey, msHost)
                        info.sScratchPath = GetScratchDir(info.sKey)
                        info.sNotification = GetNotificationMessage(info.sKey)
                        info.sNotificationAddress = GetNotificationEmail(info.sKey)
                        info.nMessageHandling = GetMessageHandling(info.sKey, msHost)
                        info.bSenderNotification = GetReturnNotificationEnabled(info.sKey, msHost)
                        info.sCommandLine = GetCommandLine(info.sKey)
                        info.bReturnCode = GetReturnCodeEnabled(info.sKey, msHost)
                        info.sReturnCode = GetReturnCode(info.sKey)
                        info.nReturnCodeType = GetReturnCodeType(info.sKey, msHost)

                        ' The row is added in the same iteration as msKeys.Add, which keeps row
                        ' and record indices aligned.
                        Dim li As ListViewItem = lvwApps.Items.Add(GetProgramName(info.sKey))

                        li.SubItems.Add(IIf(info.sEnabled = 1, "Enabled", "Disabled"))
                        msKeys.Add(info)
                    End If
                Next
                k.Close()
            End Using
        Catch ex As Exception
            MessageBox.Show("Your server is not configured for antivirus.", "Error", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try


        'set up the activity logging
        chkActivityLog.Checked = (GetAVActivityLogEnabled(msHost) = 1)
        txtActivityLogPath.Enabled = chkActivityLog.Checked
        cmdBrowseActivity.Enabled = chkActivityLog.Checked

        txtActivityLogPath.Text = GetAVActivityLogPath(msHost)
        chkBypass.Checked = GetAVBypass(msHost)

        ' Shows the first record; DisplayKey does nothing when no filter was loaded.
        msCurrentKey = 0
        DisplayKey(0)
    End Sub

    Private Sub DisplayKey(ByRef sKey As Integer)
        'show the selected key information
        mbDisplayingKey = True
        If msKeys.Count > sKey Then
            Dim k As tProgInfo
            k = msKeys(sKey)

            ' Types 0 and 1 also set the info label and the option and test buttons; type 2 sets
            ' only the check box.
            If (k.nFilterType = 0) Or (k.nFilterType = 1) Then
                chkAVEnabled.Checked = (k.sEnabled = 1)
                lblProgramInfo.Text = k.sinfo

                cmdOptions.Enabled = (k.sEnabled = 1)
                cmdTest.Enabled = (k.sEnabled = 1)

            ElseIf (k.nFilterType = 2) Then
                chkAVEnabled.Checked = (k.sEnabled = 1)
            End If
            ' Message handling 3 disables options and test even when the filter is enabled.
            If (k.nMessageHandling = 3) Then
                cmdOptions.Enabled = False
                cmdTest.Enabled = False
            End If
        End If
        mbDisplayingKey = False
    End Sub

    Private Sub chkActivityLog_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
    chkActivityLog.CheckedChanged

    End Sub

    ''' <summary>
    ''' Bypass is page-wide, so changing it marks the page dirty and needing a restart without
    ''' touching any record.
    ''' </summary>
    Private Sub chkBypass_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkBypass.CheckedChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub
End Class
