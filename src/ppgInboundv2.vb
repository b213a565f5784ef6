' Property page that loads a host's inbound SMTP listener settings, lets the user edit them, and
' writes them back to the host. Initialise reads the settings into private fields and controls,
' the port and advanced dialogs edit copies of those fields, and ApplyChanges writes the fields
' and controls back. Control handlers and accepted dialogs set Dirty and accumulate
' mbServiceRestartNeeded, which ApplyChanges turns into a restart warning. Additional ports are
' stored as a semicolon-separated string of "port,auth,ssl,mode" entries, and bindings as "(All)"
' or a semicolon-separated address list.
Imports System.Text
Imports CylaTia.Administration

Friend Class ppgInboundv2

    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Accumulated with Or by dialogs and control handlers, so one restart-worthy change stays
    ''' flagged; Initialise clears it, and ApplyChanges reads it to decide on the restart warning.
    ''' </summary>
    Private mbServiceRestartNeeded As Boolean
    Private msHost As String

    ''' <summary>
    ''' These hold plain values edited through the dialogs, not controls, despite their prefixes;
    ''' Initialise fills them and ApplyChanges writes them to the host.
    ''' </summary>
    Private m_txtSMTPPort As Integer
    Private m_chkSSL As Boolean
    Private m_chkAuth As Boolean
    Private m_AuthMode As Integer
    Private m_chkAlternateListen As Boolean
    Private m_txtAlternatePort As Integer
    Private m_chkSSLAlternate As Boolean
    Private m_chkAuthAlternate As Boolean
    Private m_AlternateAuthMode As Integer
    ''' <summary>
    ''' Filled by Initialise and passed by reference to the port dialog, so that dialog can change
    ''' it in place without going through the restart comparison below.
    ''' </summary>
    Private m_AdditionalPorts As New List(Of frmPortSettings.PortSettings)
    ''' <summary>
    ''' The raw string as loaded, kept as the baseline that ApplyChanges compares the re-serialized
    ''' list against to detect a change.
    ''' </summary>
    Private AdditionalPortsSetting As String

    Private m_txtMaxReceiveThreads As Integer
    Private m_txtMaxMessageSize As Integer
    Private m_chkEnforceSize As Boolean

    ''' <summary>
    ''' Initialise sets exactly one of these three, checking Enterprise before Professional; only
    ''' Professional and Enterprise feed the TLS version gate.
    ''' </summary>
    Private EnterpriseInstalled As Boolean = False
    Private ProfessionalInstalled As Boolean = False
    Private StandardInstalled As Boolean = False

    Private Sub cmdAdvancedSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdvancedSettings.Click
        On Error Resume Next
        Dim MaxReceiveThreads As Integer
        Dim MaxMessageSize As Integer
        Dim EnforceSize As Boolean

        MaxReceiveThreads = m_txtMaxReceiveThreads
        ' The dialog edits the size divided by 1024 and returns it in bytes again; for example,
        ' 10485760 is shown as 10240. Integer assignment rounds the quotient.
        MaxMessageSize = m_txtMaxMessageSize / 1024
        EnforceSize = m_chkEnforceSize

        If frmAdvancedSettings.GetSettings(MaxReceiveThreads, MaxMessageSize, EnforceSize) Then
            Me.Dirty = True
            ' Only a changed size or enforce flag calls for a restart; a new thread count alone
            ' does not.
            mbServiceRestartNeeded = mbServiceRestartNeeded Or ((MaxMessageSize <> m_txtMaxMessageSize) Or (EnforceSize <> m_chkEnforceSize))
            m_txtMaxReceiveThreads = MaxReceiveThreads
            m_txtMaxMessageSize = MaxMessageSize
            m_chkEnforceSize = EnforceSize
        End If

    End Sub

    Private Sub cmdPortSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPortSettings.Click

        Dim bAuthAlternate As Boolean
        Dim AuthModeAlternate As Integer
        Dim bAlternateListen As Boolean
        Dim txtAlternatePort As Integer
        Dim chkSSLAlternate As Boolean

        Dim txtSMTPPort As Integer
        Dim chkSSL As Boolean
        Dim chkAuth As Boolean
        ' This local shadows the field of the same name, so inside this method the field is
        ' reached only through Me.
        Dim m_AuthMode As Integer

        txtSMTPPort = Me.m_txtSMTPPort
        chkSSL = Me.m_chkSSL
        chkAuth = Me.m_chkAuth
        m_AuthMode = Me.m_AuthMode
        bAlternateListen = Me.m_chkAlternateListen
        txtAlternatePort = Me.m_txtAlternatePort
        chkSSLAlternate = Me.m_chkSSLAlternate
        bAuthAlternate = Me.m_chkAuthAlternate
        AuthModeAlternate = Me.m_AlternateAuthMode

        ' The dialog edits the locals in place and returns True on acceptance; nothing is copied
        ' back when it returns False.
        If frmPortSettings.GetSettings(txtSMTPPort, chkSSL, chkAuth, m_AuthMode, bAlternateListen, txtAlternatePort, chkSSLAlternate, bAuthAlternate, AuthModeAlternate, m_AdditionalPorts) Then
            Me.Dirty = True
            ' The additional port list is left out of this comparison; ApplyChanges catches
            ' changes to it by comparing serialized strings.
            mbServiceRestartNeeded = mbServiceRestartNeeded Or ((txtSMTPPort <> m_txtSMTPPort) Or _
                (chkSSL <> m_chkSSL) Or _
                (chkAuth <> m_chkAuth) Or _
                (m_AuthMode <> Me.m_AuthMode) Or _
                (bAlternateListen <> Me.m_chkAlternateListen) Or _
                (txtAlternatePort <> Me.m_txtAlternatePort) Or _
                (chkSSLAlternate <> Me.m_chkSSLAlternate) Or _
                (bAuthAlternate <> Me.m_chkAuthAlternate) Or _
                (AuthModeAlternate <> Me.m_AlternateAuthMode))
            m_txtSMTPPort = txtSMTPPort
            m_chkSSL = chkSSL
            m_chkAuth = chkAuth
            Me.m_AuthMode = m_AuthMode
            Me.m_chkAlternateListen = bAlternateListen
            Me.m_txtAlternatePort = txtAlternatePort
            Me.m_chkSSLAlternate = chkSSLAlternate
            m_chkAuthAlternate = bAuthAlternate
            m_AlternateAuthMode = AuthModeAlternate
        End If


    End Sub

    Private Sub chkEnableIPv6_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableIPv6.CheckStateChanged
        ' The list is rebuilt for the new address family and the stored bindings are re-applied to
        ' it.
        Me.LoadIPAddressList()
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))

        Dim sValue As String
        Dim additionalPortPairs() As String
        Dim additionalPortPair As String
        Dim portSettings() As String
        Dim portSetting As frmPortSettings.PortSettings

        ' Setting controls below fires their change handlers, which set this flag, so it is
        ' cleared again at the end.
        mbServiceRestartNeeded = False

        msHost = CStr(Data.Item("host"))

        If IsEnterpriseInstalled(msHost) Then
            EnterpriseInstalled = True
        ElseIf IsProfessionalInstalled(msHost) Then
            ProfessionalInstalled = True
        Else
            StandardInstalled = True
        End If


        m_txtMaxReceiveThreads = GetSMTPMaxReceiveThreads(msHost)

        ' For a remote host the binding controls are hidden, and ApplyChanges skips writing
        ' bindings.
        If IsRemote(msHost) Then
            optButBindSelected.Visible = False
            optButBindAll.Visible = False
            lstSMTPIP.Visible = False
        End If

        ' ApplyChanges uses the same edition rule but takes the version from
        ' GetCylaTiaProductVersion(msHost).
        If GetMMCProductVersion("") >= 2 AndAlso (ProfessionalInstalled Or EnterpriseInstalled Or GetMMCProductVersion("") >= 9) Then
            chkTLS.Checked = (GetTLSEnabled(msHost) = 1)
        End If


        sValue = GetSMTPMaxMessageSize(msHost)
        ' A stored "-1" or an unset value loads as 0, and any other value is converted to Integer,
        ' so "20480" becomes 20480. IIf evaluates both branches.
        m_txtMaxMessageSize = IIf(sValue = "-1" OrElse sValue = "", 0, sValue)
        ' Only a stored value of exactly 1 counts as enabled; any other value loads as False.
        m_chkEnforceSize = (GetEnforceInboundSize(msHost) = 1)
        m_chkAlternateListen = (GetSMTPAlternatePortEnabled(msHost) = 1)
        m_txtAlternatePort = GetSMTPAlternatePort(msHost)

        ' Changing this check fires chkEnableIPv6_CheckStateChanged, which already loads the
        ' address list once here.
        chkEnableIPv6.Checked = (GetSMTPIPv6Status(msHost) = 1)

        m_chkSSL = (GetSMTPSSLEnabled(msHost) = 1)
        m_chkSSLAlternate = (GetSMTPSSLAlternateEnabled(msHost) = 1)
        m_chkAuth = (GetPortAuth(msHost) = 1)
        m_chkAuthAlternate = (GetAlternatePortAuth(msHost) = 1)
        m_txtSMTPPort = GetSMTPPort(msHost)
        m_AuthMode = GetSMTPAuthenticationMode(msHost)
        Me.m_AlternateAuthMode = GetSMTPAlternateAuthenticationMode(msHost)
        AdditionalPortsSetting = GetSMTPAdditionalPorts(msHost)

        ' An empty setting splits into one empty entry that fails the port parse, so the list
        ' stays empty. An entry of "2525,1,0,3" gives port 2525, authentication on, SSL off and
        ' mode 3. Entries whose first field is not an integer are dropped, and missing trailing
        ' fields keep whatever a new PortSettings holds.
        additionalPortPairs = AdditionalPortsSetting.Split(";".ToCharArray)
        For Each additionalPortPair In additionalPortPairs
            portSettings = additionalPortPair.Split(",".ToCharArray)
            portSetting = New frmPortSettings.PortSettings()
            If portSettings.Length > 0 AndAlso Integer.TryParse(portSettings(0), portSetting.Port) Then
                If portSettings.Length > 1 Then
                    portSetting.RequiresAuthentication = (portSettings(1) = "1")
                End If
                If portSettings.Length > 2 Then
                    portSetting.RequiresSSL = (portSettings(2) = "1")
                End If
                If portSettings.Length > 3 Then
                    ' TryParse leaves 0 in the mode when the fourth field is not a number.
                    Integer.TryParse(portSettings(3), portSetting.AuthenticationMode)
                End If
                m_AdditionalPorts.Add(portSetting)
            End If
        Next

        LoadIPAddressList()
        ' Cleared again because the check-state and binding changes above raised it, even though
        ' nothing was edited by the user.
        mbServiceRestartNeeded = False

    End Sub

    Public Sub LoadIPAddressList()

        ' The loopback address is always listed first, then the interface addresses; clearing the
        ' list drops all checks, so the stored bindings are re-read from the host rather than kept
        ' from the screen. Stored addresses no longer in the list stay unchecked.
        Dim aInterfaces As System.Net.IPAddress() = GetIPAddresses(IIf(chkEnableIPv6.Checked, 0, 4))

        lstSMTPIP.Items.Clear()

        lstSMTPIP.Items.Add("127.0.0.1")

        For Each interfaceIP As System.Net.IPAddress In aInterfaces
            lstSMTPIP.Items.Add(interfaceIP.ToString)
        Next

        SetBindings(GetSMTPBindings(msHost))

    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try

            Dim newPortsSetting As String
            Dim bindedAddresses As List(Of String)
            Dim portSetting As frmPortSettings.PortSettings

            SetSMTPMaxReceiveThreads(m_txtMaxReceiveThreads, msHost)
            SetSMTPPort(Trim(m_txtSMTPPort), msHost)
            SetSMTPMaxMessageSize(m_txtMaxMessageSize, msHost)
            SetSMTPAlternatePortEnabled(IIf(m_chkAlternateListen, 1, 0), msHost)
            ' With the alternate listener off, its port, authentication and mode keep their old
            ' host values; the alternate SSL flag below is written either way.
            If (m_chkAlternateListen = True) Then
                SetSMTPAlternatePort(m_txtAlternatePort, msHost)
                SetSMTPAlternatePortAuth(IIf(m_chkAuthAlternate, 1, 0), msHost)
                SetSMTPAlternateAuthenticationMode(Me.m_AlternateAuthMode, msHost)
            End If

            SetSMTPSSLEnabled(IIf(m_chkSSL, 1, 0), msHost)
            SetSMTPSSLAlternateEnabled(IIf(m_chkSSLAlternate, 1, 0), msHost)

            SetEnforceInboundSize(IIf(m_chkEnforceSize, 1, 0), msHost)
            SetPortAuth(IIf(m_chkAuth, 1, 0), msHost)
            SetSMTPAuthenticationMode(Me.m_AuthMode, msHost)
            SetSMTPIPv6Status(IIf(chkEnableIPv6.Checked, 1, 0), msHost)

            Dim verion As Integer = GetCylaTiaProductVersion(msHost)
            ' For example, version 5 with only the Standard edition skips the TLS write, while
            ' version 9 writes it for any edition.
            If (verion >= 2) AndAlso (ProfessionalInstalled Or EnterpriseInstalled Or verion >= 9) Then
                SetTLSEnabled(IIf(chkTLS.Checked = True, 1, 0), msHost)
            End If


            ' Additional ports
            Dim sb As StringBuilder = New StringBuilder
            For Each portSetting In m_AdditionalPorts
                If sb.Length > 0 Then
                    sb.Append(";")
                End If
                ' A port 465 entry with authentication and SSL on and mode 2 becomes "465,1,1,2";
                ' this matches the format Initialise parses.
                sb.Append(String.Format("{0},{1},{2},{3}", _
                      portSetting.Port, _
                      IIf(portSetting.RequiresAuthentication, 1, 0), _
                      IIf(portSetting.RequiresSSL, 1, 0), _
                      portSetting.AuthenticationMode))
            Next
            newPortsSetting = sb.ToString
            ' The comparison is textual, so a stored entry with missing or malformed fields
            ' re-serializes differently and flags a restart even without an edit.
            mbServiceRestartNeeded = mbServiceRestartNeeded Or (newPortsSetting <> AdditionalPortsSetting)
            SetSMTPAdditionalPorts(newPortsSetting, msHost)

            If Not IsRemote(msHost) Then
                If (optButBindAll.Checked = True) Then
                    SetSMTPBindings("(All)", msHost)
                Else
                    bindedAddresses = New List(Of String)
                    For Each temp As Object In lstSMTPIP.CheckedItems
                        bindedAddresses.Add(temp.ToString)
                    Next

                    Dim setting As String = String.Join(";", bindedAddresses.ToArray)
                    SetSMTPBindings(setting, msHost)
                End If
            End If

            If mbServiceRestartNeeded Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the SMTP service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If

            ' If SSL is enabled for any port, but there is no certificate, warn the user
            If Not HasDefaultSSLCertificate() Then
                ' The alternate port counts here even when the alternate listener is disabled, as
                ' do all additional ports.
                Dim requiresSSL As Boolean = (m_chkSSL OrElse m_chkSSLAlternate)
                For Each portSetting In m_AdditionalPorts
                    requiresSSL = requiresSSL OrElse portSetting.RequiresSSL
                Next
                If requiresSSL Then
                    MessageBox.Show("Warning: You have enabled SSL, but there is no certificate configured. You must select a certificate on the SSL property page of the server node.", "Certificate Required", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

        Catch ex As Exception
            ' Settings written before the exception stay on the host; Success is only ever set
            ' here, to False.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try

    End Sub

    Private Sub txtOutboundMessageSize_Change()
        Me.Dirty = True
        ' Unlike the queue time and timeout handlers, this one also flags a restart.
        Me.mbServiceRestartNeeded = True
    End Sub

    Private Sub txtOutboundMessageSize_KeyPress(ByRef KeyAscii As Short)
        ' Keys.Enter and Keys.Back equal the ASCII codes 13 and 8, so only digits, Enter and
        ' Backspace pass; any other key is cancelled by zeroing KeyAscii.
        If ((KeyAscii < Asc("0")) Or (KeyAscii > Asc("9"))) And (KeyAscii <> System.Windows.Forms.Keys.Enter) And (KeyAscii <> System.Windows.Forms.Keys.Back) Then
            KeyAscii = 0
            Exit Sub
        End If
    End Sub

    Private Sub txtQueueTime_Change()
        Me.Dirty = True
    End Sub

    Private Sub txtQueueTime_KeyPress(ByRef KeyAscii As Short)
        If ((KeyAscii < Asc("0")) Or (KeyAscii > Asc("9"))) And (KeyAscii <> System.Windows.Forms.Keys.Enter) And (KeyAscii <> System.Windows.Forms.Keys.Back) Then
            KeyAscii = 0
            Exit Sub
        End If
    End Sub

    Private Sub txtSMTPTimeout_Change()
        Me.Dirty = True
    End Sub

    Private Sub txtSMTPTimeout_KeyPress(ByRef KeyAscii As Short)
        If ((KeyAscii < Asc("0")) Or (KeyAscii > Asc("9"))) And (KeyAscii <> System.Windows.Forms.Keys.Enter) And (KeyAscii <> System.Windows.Forms.Keys.Back) Then
            KeyAscii = 0
            Exit Sub
        End If
    End Sub

    Private Sub optButBindAll_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optButBindAll.CheckedChanged
        Me.Dirty = True
        Me.mbServiceRestartNeeded = True
        If optButBindAll.Checked = True Then
            ' All items are checked so that switching back to selected binding starts from the
            ' full list; the list is enabled only while binding to selected addresses.
            SetBindings("(All)")
        End If
        lstSMTPIP.Enabled = optButBindAll.Checked = False
    End Sub

    Private Sub optButBindSelected_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optButBindSelected.CheckedChanged
        Me.Dirty = True
        Me.mbServiceRestartNeeded = True
        lstSMTPIP.Enabled = optButBindSelected.Checked
    End Sub

    ''' <summary>
    ''' This only ever adds checks and never clears existing ones, so callers rely on the list being
    ''' freshly cleared. Setting the buttons and checks here fires their change handlers, marking
    ''' the page dirty. An address not present in the list is skipped.
    ''' </summary>
    Private Sub SetBindings(ByRef sIP As String)
        Dim nCount As Integer
        Dim sIPNo As List(Of String)
        Dim sIPEntry As String
        Dim nIndex As Integer

        ' The match is exact and case-sensitive, so only the literal "(All)" selects all
        ' addresses.
        If sIP = "(All)" Then
            optButBindAll.Checked = True
            optButBindSelected.Checked = False
            For nCount = 0 To lstSMTPIP.Items.Count - 1
                lstSMTPIP.SetItemChecked(nCount, True)
            Next nCount
        Else
            optButBindAll.Checked = False
            optButBindSelected.Checked = True
            sIPNo = New List(Of String)(sIP.Split(";".ToCharArray, StringSplitOptions.RemoveEmptyEntries))
            For Each sIPEntry In sIPNo
                nIndex = lstSMTPIP.Items.IndexOf(sIPEntry)
                If nIndex >= 0 Then
                    lstSMTPIP.SetItemChecked(nIndex, True)
                End If
            Next
        End If

    End Sub

    Private Sub cmdSMTPAccessControl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSMTPAccessControl.Click
        ' This opens the access control editor for SMTP on the same host and does not mark the
        ' page dirty or flag a restart.
        frmAccessControl.SetAccess("SMTP", msHost)
    End Sub

    Private Sub lstSMTPIP_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lstSMTPIP.ItemCheck
        ' This fires for checks made in code as well, such as those from SetBindings.
        Me.Dirty = True
        Me.mbServiceRestartNeeded = True
    End Sub

    Private Sub chkTLS_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTLS.CheckStateChanged
        ' Initialise also triggers this when it loads the stored TLS value, which is why it clears
        ' the restart flag at the end.
        Me.Dirty = True
        Me.mbServiceRestartNeeded = True
    End Sub

End Class
