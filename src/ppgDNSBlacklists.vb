' A property page for one host that turns DNS blacklist (RBL) and URL blacklist (XBL/SURBL)
' checking on or off, sets the action for matching mail and chooses which blacklists are active.
' Initialise reads the stored settings through helper calls and the subkeys of the "Reverse DNS
' Blacklist" registry key into two checkboxes, two combo boxes and two list boxes. User edits mark
' the page Dirty, and option changes also raise a restart flag. ApplyChanges writes the controls
' back in turn, then repairs the keys and shows warnings.
Imports Microsoft.Win32
Imports CylaTia.Administration

Friend Class ppgDNSBlacklists
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Raised by the checkbox and action-combo handlers but not by adding or removing lists.
    ''' Cleared at the end of Initialise so that handlers fired while loading do not count, and read
    ''' by ApplyChanges.
    ''' </summary>
    Private mbServiceRestartNeeded As Boolean
    ''' <summary>
    ''' Host name taken from the initialisation data and passed to every per-host get/set helper and
    ''' to both blacklist dialogs.
    ''' </summary>
    Private msHost As String
    ''' <summary>
    ''' Raw RBL level read at load, kept so that ApplyChanges can write back a stored level of 2
    ''' instead of reducing it to 1.
    ''' </summary>
    Private mnRBLEnabled As Integer

    Private Sub cboRBLAction_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRBLAction.SelectedIndexChanged
        MyBase.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub cboXBLAction_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboXBLAction.SelectedIndexChanged
        MyBase.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    ''' <summary>
    ''' The Remove button follows the list selection rather than the checkbox state.
    ''' </summary>
    Private Sub chkEnableRBL_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableRBL.CheckStateChanged
        MyBase.Dirty = True
        mbServiceRestartNeeded = True

        Me.cboRBLAction.Enabled = Me.chkEnableRBL.Checked
        Me.lstDNSBlacklist.Enabled = Me.chkEnableRBL.Checked
        Me.cmdAddRBL.Enabled = Me.chkEnableRBL.Checked

        If Me.lstDNSBlacklist.SelectedIndex >= 0 Then
            Me.cmdRemoveRBL.Enabled = True
        Else
            Me.cmdRemoveRBL.Enabled = False
        End If

    End Sub

    Private Sub chkEnableXBL_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableXBL.CheckStateChanged
        MyBase.Dirty = True
        mbServiceRestartNeeded = True

        Me.cboXBLAction.Enabled = Me.chkEnableXBL.Checked
        Me.lstSURBLBlacklist.Enabled = Me.chkEnableXBL.Checked

        If Me.lstSURBLBlacklist.SelectedIndex >= 0 Then
            Me.cmdRemoveSURBL.Enabled = True
        Else
            Me.cmdRemoveSURBL.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' An empty or Nothing result from the selection dialog means nothing was chosen, so nothing
    ''' changes. A name already in the list is not added twice, but the page is still marked dirty.
    ''' </summary>
    Private Sub AddBlackList(ByVal BlackListList As System.Windows.Forms.ListBox)
        Dim BLName As String

        BLName = frmBlacklistSelection.SelectBlacklist(msHost)

        If Not String.IsNullOrEmpty(BLName) Then
            If Not BlackListList.Items.Contains(BLName) Then
                BlackListList.Items.Add(BLName)
            End If

            Dirty = True
        End If
    End Sub

    ''' <summary>
    ''' With no selected row (index -1) this does nothing.
    ''' </summary>
    Private Sub RemoveBlackList(ByVal BlackListList As System.Windows.Forms.ListBox)

        If BlackListList.SelectedIndex >= 0 Then
            BlackListList.Items.RemoveAt(BlackListList.SelectedIndex)
            Dirty = True
        End If

    End Sub

    Private Sub cmdAddRBL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddRBL.Click
        AddBlackList(Me.lstDNSBlacklist)
    End Sub

    Private Sub cmdAddSURBL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddSURBL.Click
        AddBlackList(Me.lstSURBLBlacklist)
    End Sub

    Private Sub cmdConfigure_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConfigure.Click
        ' The list boxes on this page are not reloaded after the edit dialog closes.
        frmBlacklistEdit.EditLists(msHost)
    End Sub

    Private Sub cmdRemoveRBL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveRBL.Click
        RemoveBlackList(Me.lstDNSBlacklist)
    End Sub

    Private Sub cmdRemoveSURBL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveSURBL.Click
        RemoveBlackList(Me.lstSURBLBlacklist)
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        Me.msHost = Data("host")

        ' The item order in both combos must match the index Select Case blocks in ApplyChanges.
        ' RBL index 0 writes DO_NOTHING and index 1 writes DROP_EMAIL; XBL index 0 writes
        ' LOG_SPAM, 1 writes DO_NOTHING and 2 writes REPLACE_LINK.
        Me.cboRBLAction.Items.Add("Don't accept the email")
        Me.cboRBLAction.Items.Add("Mark the email as spam")
        Me.cboRBLAction.SelectedIndex = 0

        Me.cboXBLAction.Items.Add("Mark the email as spam")
        Me.cboXBLAction.Items.Add("Don't accept the email")
        Me.cboXBLAction.Items.Add("Replace the link")
        Me.cboXBLAction.SelectedIndex = 0


        ' showing UCE properties
        mnRBLEnabled = GetRBLEnabled()
        ' Any positive level checks the box. For example, 2 gives checked, and mnRBLEnabled still
        ' holds 2.
        Me.chkEnableRBL.Checked = (mnRBLEnabled > 0)

        ' Only a handling value of 1 selects index 1; every other value keeps the default index 0.
        If (GetRDNSHandling(Me.msHost) = 1) Then
            Me.cboRBLAction.SelectedIndex = 1
        End If

        chkEnableXBL.Checked = GetXBLEnabled()
        ' DROP_EMAIL and any value not listed keep the default index 0.
        Select Case GetXBLHandling(Me.msHost)
            Case URLHANDLINGACTION.URL_HANDLING_DO_NOTHING
                Me.cboXBLAction.SelectedIndex = 1
            Case URLHANDLINGACTION.URL_HANDLING_LOG_SPAM
                Me.cboXBLAction.SelectedIndex = 0
            Case URLHANDLINGACTION.URL_HANDLING_REPLACE_LINK
                Me.cboXBLAction.SelectedIndex = 2
            Case URLHANDLINGACTION.URL_HANDLING_DROP_EMAIL
        End Select

        LoadBLItems(Me.lstDNSBlacklist, "RBL")
        LoadBLItems(Me.lstSURBLBlacklist, "SURBL")
        mbServiceRestartNeeded = False
    End Sub

    ''' <summary>
    ''' This only enables the button; clearing the selection does not disable it here.
    ''' </summary>
    Private Sub lstDNSBlacklist_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstDNSBlacklist.SelectedIndexChanged
        If Me.lstDNSBlacklist.SelectedIndex >= 0 Then
            Me.cmdRemoveRBL.Enabled = True
        End If
    End Sub

    Private Sub lstSURBLBlacklist_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSURBLBlacklist.SelectedIndexChanged
        If Me.lstSURBLBlacklist.SelectedIndex >= 0 Then
            Me.cmdRemoveSURBL.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Any exception is reported and Success is set to False. Settings written before the failing
    ''' step stay written.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        Try

            Dim lRBLEnabled As Integer = 0

            ' set DNS Blacklist checking
            If Me.chkEnableRBL.Checked Then
                ' UCE enabled  - do we want to leave in the extended activity logging?
                If mnRBLEnabled = 2 Then
                    ' Example: a loaded level of 2 with the box still checked writes 2. A loaded
                    ' level of 0 or 1 writes 1 when checked. An unchecked box always writes 0.
                    lRBLEnabled = 2
                Else
                    lRBLEnabled = 1
                End If
            End If

            SetRBLEnabled(lRBLEnabled)

            ' A SelectedIndex of -1 matches no case, so no handling value is written.
            Select Case cboRBLAction.SelectedIndex
                Case 0
                    SetRDNSHandling(RDNSHANDLINGACTION.RDNS_HANDLING_DO_NOTHING, Me.msHost)
                Case 1
                    SetRDNSHandling(RDNSHANDLINGACTION.RDNS_HANDLING_DROP_EMAIL, Me.msHost)
            End Select

            ' IIf returns Object, so CInt turns the result into the Integer the setter takes.
            SetXBLEnabled(CInt(IIf(chkEnableXBL.Checked, 1, 0)))

            Select Case cboXBLAction.SelectedIndex
                Case 0
                    SetXBLHandling(URLHANDLINGACTION.URL_HANDLING_LOG_SPAM, Me.msHost)
                Case 1
                    SetXBLHandling(URLHANDLINGACTION.URL_HANDLING_DO_NOTHING, Me.msHost)
                Case 2
                    SetXBLHandling(URLHANDLINGACTION.URL_HANDLING_REPLACE_LINK, Me.msHost)
            End Select


            ' Both lists are saved before FixRBLKeys runs on the keys.
            SaveBLItems(Me.lstDNSBlacklist, "RBL")
            SaveBLItems(Me.lstSURBLBlacklist, "SURBL")

            ' Fix up metabase.
            FixRBLKeys(Me.msHost)

            ' Only the DNS list is counted, so four entries triggers the warning.
            If lstDNSBlacklist.Items.Count >= 4 Then
                ' Warn the user if these settings mean the  RBL check is going to time out 
                Call ShowMessageboxForPropertyPage(Me.Page, "Configuring four or more blacklists is not recommended and may cause inbound messages to time out.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            If mbServiceRestartNeeded Then
                ' Warn the user if these settings were changed.
                Call ShowMessageboxForPropertyPage(Me.Page, "The changes you have made require a restart of the SMTP service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    ''' <summary>
    ''' Each subkey of the blacklist registry key is one blacklist. A subkey is shown, under its
    ''' name from GetBLName, only when GetBLItemEnabled returns 1 for this type and host. If the key
    ''' is missing, the list stays empty.
    ''' </summary>
    Private Sub LoadBLItems(ByVal BlackListList As System.Windows.Forms.ListBox, ByVal BLType As String)
        Dim KeyNames() As String
        Dim lKeyCount As Integer
        Dim sKeyName As String
        Dim sKeyStr As String

        BlackListList.Items.Clear()

        Using Key As RegistryKey = CylaTiaRegistry.OpenKey("connectors\smtp\Reverse DNS Blacklist", False)

            If Not Key Is Nothing Then

                KeyNames = Key.GetSubKeyNames
                For lKeyCount = 0 To KeyNames.Length - 1
                    sKeyName = KeyNames(lKeyCount)

                    If GetBLItemEnabled(sKeyName, BLType, msHost) = 1 Then

                        sKeyStr = GetBLName(sKeyName)
                        BlackListList.Items.Add(sKeyStr)

                    End If

                Next

                Key.Close()

            End If

        End Using

        ' Only select something if it's available
        If BlackListList.Items.Count > 0 Then
            ' Selecting the first row fires SelectedIndexChanged, which enables the matching
            ' Remove button.
            BlackListList.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Every subkey is written as 1 or 0 for this type and host, so any subkey whose GetBLName
    ''' value is not in the list is disabled. List entries with no matching subkey are never
    ''' written. Matching compares display names, not subkey names.
    ''' </summary>
    Private Sub SaveBLItems(ByVal BlackListList As System.Windows.Forms.ListBox, ByVal BLType As String)
        Dim KeyNames() As String
        Dim lKeyCount As Integer
        Dim sKeyName As String

        Using Key As RegistryKey = CylaTiaRegistry.OpenKey("connectors\smtp\Reverse DNS Blacklist", False)

            If Not Key Is Nothing Then

                KeyNames = Key.GetSubKeyNames
                For lKeyCount = 0 To KeyNames.Length - 1
                    sKeyName = KeyNames(lKeyCount)

                    SetBLItemEnabled(sKeyName, BLType, CInt(IIf(BlackListList.Items.Contains(GetBLName(sKeyName)), 1, 0)), Me.msHost)

                Next

                Key.Close()

            End If

        End Using

    End Sub

End Class
