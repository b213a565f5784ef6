' Edits the reverse DNS blacklist services for one host in a modal dialog opened through
' EditLists, which loads the entries into msKeys and the lstRBLs list box in the same order.
' Selecting a row sets msCurrentKey, and DisplayKey copies that entry into the controls. The
' change handlers write edits back into the same in-memory entry. Save writes every entry through
' the SetBL calls. Adding a service writes its settings at once, and removing one applies pending
' edits, deletes its registry key and reloads the list.
Imports CylaTia.Administration

Friend Class frmBlacklistEdit

    ''' <summary>
    ''' Index shared by msKeys and lstRBLs; every handler reads or writes the entry at this
    ''' position.
    ''' </summary>
    Private msCurrentKey As Integer
    Private msHost As String
    ''' <summary>
    ''' True while Load fills the combo boxes, so their selection events leave the current entry's
    ''' path and record type alone.
    ''' </summary>
    Private mbDontLoad As Boolean
    Private msKeys As List(Of frmBlacklistSelection.tProgInfo)

    Private Sub cboPath_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPath.SelectedIndexChanged

        ' Index 1 maps to DNS path 1, and any other index, including -1, maps to path 0.
        Select Case cboPath.SelectedIndex
            Case 1
                lblPathLabel.Text = "Name server:"
                If (Not mbDontLoad) Then
                    msKeys(msCurrentKey).sDNSPath = 1
                End If
            Case Else
                lblPathLabel.Text = "Zone:"
                If (Not mbDontLoad) Then
                    msKeys(msCurrentKey).sDNSPath = 0
                End If
        End Select

    End Sub


    Private Sub cboType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboType.SelectedIndexChanged

        If (Not mbDontLoad) Then
            ' Combo indices 0 to 3 map to the DNS record type codes A=1, NS=2, PTR=12 and MX=15;
            ' DisplayKey reverses this mapping.
            Select Case cboType.SelectedIndex
                Case 0
                    msKeys(msCurrentKey).sRecordType = 1
                Case 1
                    msKeys(msCurrentKey).sRecordType = 2
                Case 2
                    msKeys(msCurrentKey).sRecordType = 12
                Case 3
                    msKeys(msCurrentKey).sRecordType = 15
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Turns spaces, colons, commas and semicolons into underscores and keeps at most ten
    ''' characters, so "My List: one" gives "My_List__o". Names whose first ten converted characters
    ''' match give the same key.
    ''' </summary>
    Private Function GetBlackListKeyName(ByVal Description As String) As String
        Dim sKey As String

        sKey = Description
        sKey = Replace(sKey, " ", "_")
        sKey = Replace(sKey, ":", "_")
        sKey = Replace(sKey, ",", "_")
        sKey = Replace(sKey, ";", "_")

        If (sKey.Length > 10) Then
            sKey = sKey.Substring(0, 10)
        End If

        GetBlackListKeyName = sKey

    End Function

    Private Sub cmdAddBlacklist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddBlacklist.Click

        Dim oldBlackList As frmBlacklistSelection.tProgInfo = New frmBlacklistSelection.tProgInfo
        Dim sResult As String

        sResult = Interaction.InputBox("Please enter the name you wish to call this new blacklist service", "Enter blacklist service name")
        If (sResult = "") Then
            Exit Sub
        End If
        Try
            With oldBlackList
                ' The new entry goes at the end of msKeys, matching the row appended to lstRBLs
                ' below.
                msCurrentKey = msKeys.Count
                .sKey = GetBlackListKeyName(sResult)
                .sName = sResult
                .sCustom = 1
                .sEnabled = 0
                .sDNS = ""
                .sDNSPath = 0
                .sRecordType = 1
                .sResponse = ""
                ' Every setting is written now, with the service disabled, so the service exists
                ' even if the dialog closes without saving; name and custom flag are written only
                ' here.
                SetBLName(.sKey, .sName)
                SetBLItemEnabled(.sKey, "RBL", .sEnabled, msHost)
                SetBLNameServer(.sKey, .sDNS)
                SetBLDNSPath(.sKey, .sDNSPath)
                SetBLRecordType(.sKey, .sRecordType)
                SetBLCustom(.sKey, .sCustom)
                SetBLResponse(.sKey, .sResponse)
            End With
            msKeys.Add(oldBlackList)
            Me.lstRBLs.Items.Add(sResult)
            ' Selecting the new row runs lstRBLs_SelectedIndexChanged, which shows the new entry.
            Me.lstRBLs.SelectedIndex = Me.lstRBLs.Items.Count - 1
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
        
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        ' Closes without applying edits, though services added or removed in this session are
        ' already written.
        Me.Close()
    End Sub

    Sub RemoveRegistryKey(ByVal sKeyName As String)
        If System.IntPtr.Size > 4 Then
            ' A 64-bit process must delete under Wow6432Node to reach the 32-bit registry view.
            ' Only the first match is replaced, and the match ignores case, because callers pass
            ' "cylatia\cylatia" in lower case.
            sKeyName = Replace(sKeyName, "CylaTia\CylaTia", "Wow6432Node\CylaTia\CylaTia", , 1, CompareMethod.Text)
        End If
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(sKeyName)
    End Sub

    Private Sub cmdRemoveBlacklist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveBlacklist.Click

        If (MessageBox.Show("Are you sure you wish to delete the custom service " & msKeys(msCurrentKey).sName & "?", "CylaTia", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.Yes) Then
            ' Pending edits are written first because the reload below replaces msKeys and would
            ' drop them.
            PropertyPage_ApplyChanges()

            Try
                ' DeleteSubKeyTree throws when the key is absent; the error is reported and the
                ' list is still reloaded.
                RemoveRegistryKey("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist\" & msKeys(msCurrentKey).sKey)
            Catch ex As Exception
                BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            End Try

            FixRBLKeys(msHost)
            msKeys = frmBlacklistSelection.LoadBLItems(Me.lstRBLs, msHost)
            msCurrentKey = 0
            DisplayKey(msCurrentKey)
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click

        PropertyPage_ApplyChanges()
        Me.Close()

    End Sub

    Public Shared Sub EditLists(ByRef sHost As String)

        Dim pDlg As frmBlacklistEdit
        pDlg = New frmBlacklistEdit()
        pDlg.msHost = sHost
        pDlg.msKeys = frmBlacklistSelection.LoadBLItems(pDlg.lstRBLs, sHost)
        ' If this selection reaches DisplayKey before Load has filled cboPath, DisplayKey returns
        ' at once; Load then shows the entry at msCurrentKey, which starts at 0.
        If (pDlg.lstRBLs.Items.Count > 0) Then
            pDlg.lstRBLs.SelectedIndex = 0
        End If
        pDlg.ShowDialog()

    End Sub

    Private Sub DisplayKey(ByRef sKey As Integer)

        If (Me.cboPath.Items.Count = 0) Then
            Exit Sub
        End If

        ' The stored DNS path value is used directly as the combo index.
        Me.cboPath.SelectedIndex = msKeys(sKey).sDNSPath
        Select Case cboPath.SelectedIndex
            Case 1
                lblPathLabel.Text = "Name server:"
            Case Else
                lblPathLabel.Text = "Zone:"
        End Select
        Me.txtDNS.Text = msKeys(sKey).sDNS
        ' A record type other than 1, 2, 12 or 15 gives index -1, which clears the selection and
        ' writes nothing back.
        Me.cboType.SelectedIndex = Array.IndexOf(New Integer() {1, 2, 12, 15}, msKeys(sKey).sRecordType)
        Me.txtResponse.Text = msKeys(sKey).sResponse
        Me.lblInfo.Text = msKeys(sKey).sInfo
        ' Only custom services can be removed.
        Me.cmdRemoveBlacklist.Enabled = (msKeys(sKey).sCustom = 1)

    End Sub

    Private Sub PropertyPage_ApplyChanges()

        ' Writes five settings for each entry, custom or built-in; the name and custom flag are
        ' not rewritten here.
        For Each oTmpLoop As frmBlacklistSelection.tProgInfo In Me.msKeys
            SetBLItemEnabled(oTmpLoop.sKey, "RBL", oTmpLoop.sEnabled, msHost)
            SetBLNameServer(oTmpLoop.sKey, oTmpLoop.sDNS)
            SetBLDNSPath(oTmpLoop.sKey, oTmpLoop.sDNSPath)
            SetBLRecordType(oTmpLoop.sKey, oTmpLoop.sRecordType)
            SetBLResponse(oTmpLoop.sKey, oTmpLoop.sResponse)
        Next
        FixRBLKeys(msHost)

    End Sub

    Private Sub frmBlacklistEdit_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        mbDontLoad = True

        Me.cboPath.Items.Add("DNSBL (IP) blacklist lookup")
        Me.cboPath.SelectedIndex = 0

        Me.cboType.Items.Add("Address (A)")
        Me.cboType.Items.Add("Name Server (NS)")
        Me.cboType.Items.Add("Pointer (PTR)")
        Me.cboType.Items.Add("Mail Exchanger (MX)")
        Me.cboType.SelectedIndex = 0

        mbDontLoad = False
        ' Shows the entry preselected by EditLists now that the combo boxes have items.
        If Me.lstRBLs.SelectedIndex >= 0 Then DisplayKey(msCurrentKey)

    End Sub

    Private Sub lstRBLs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstRBLs.SelectedIndexChanged

        Me.msCurrentKey = Me.lstRBLs.SelectedIndex
        DisplayKey(msCurrentKey)

    End Sub

    Private Sub txtDNS_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDNS.TextChanged
        ' This also fires when DisplayKey fills the box, writing back the value just read.
        msKeys(msCurrentKey).sDNS = Me.txtDNS.Text
    End Sub

    Private Sub txtResponse_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResponse.TextChanged
        msKeys(msCurrentKey).sResponse = Me.txtResponse.Text
    End Sub

    Private Sub lblInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblInfo.Click

    End Sub
End Class
