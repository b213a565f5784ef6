''' <summary>
''' Property page for the IMAP service's ports, SSL, connection limit, idle timeout, IPv6 and IP
''' bindings. All reads and writes go through msHost.
''' </summary>
Friend Class ppgGeneralv2
	Inherits GenericPropertyPageControl

	Private mbServiceRestartNeeded As Boolean
	Private msHost As String
	''' <summary>
	''' Stored for the SSL visibility test in Initialise.
	''' </summary>
	Private mEnterpriseInstalled As Boolean
	Private mVersion As Short

	'------------------------------------------------------------------------------
	' NAME:	chkAlternateListen_CheckStateChanged
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub chkAlternateListen_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAlternateListen.CheckStateChanged
        Dirty = True
        ' The alternate port and its SSL option apply only while alternate listening is on.
        txtAlternatePort.Enabled = chkAlternateListen.Checked
        chkAlternateSSL.Enabled = chkAlternateListen.Checked
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	chkAlternateSSL_CheckStateChanged
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub chkAlternateSSL_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAlternateSSL.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	chkCRAM_CheckStateChanged
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub chkCRAM_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	chkEnableIPv6_CheckStateChanged
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub chkEnableIPv6_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableIPv6.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True

        ' Update the IP binding list.
        LoadIPAddresses()
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	chkLimitConnections_CheckedChanged
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub chkLimitConnections_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLimitConnections.CheckedChanged
        ' Both radio buttons raise CheckedChanged on every switch. Acting only on the one that
        ' becomes checked stops the second event from undoing the first.
        If chkLimitConnections.Checked Then
            Dirty = True
            txtMaxReceiveThreads.Enabled = True
        End If
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	chkNTLM_CheckStateChanged
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub chkNTLM_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	chkPublicFolders_CheckStateChanged
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub chkPublicFolders_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dirty = True
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	chkSSL_CheckStateChanged
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub chkSSL_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSSL.CheckStateChanged
        Dirty = True
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	chkUnlimitedConnections_CheckedChanged
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub chkUnlimitedConnections_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUnlimitedConnections.CheckedChanged
        ' Only the newly checked button acts. See chkLimitConnections_CheckedChanged.
        If chkUnlimitedConnections.Checked Then
            Dirty = True
            txtMaxReceiveThreads.Enabled = False
        End If
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	Initialise (see GenericPropertyPageControl.Initialise)
	' DESC:	Initialisation occurs in three steps:
	' 1) Initalise our error provider. The error provider is shared among the other users
	'    of the control so that we appear to the user to be just one control. This is purely
	'    for the user's benefit. The actual decision regarding the clean-ness of the control
	'    still rests with the individual controls.
	' 2) Restrict input to positive integers only
	' 3) Initialise data values.
	'------------------------------------------------------------------------------
    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' Cleared before any values are loaded and again once they are all loaded, so handlers
        ' that fire while the controls are filled leave it unset.
        mbServiceRestartNeeded = False

        ' Get machine name
        msHost = Data("host")

        ' Set up the restricted input boxes
        txtMaxReceiveThreads.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
        txtPort.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
        txtAlternatePort.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)

        ' Only support binding if we are local
        If IsRemote(msHost) Then
            frBinding.Visible = False
        End If

        txtMaxReceiveThreads.Text = GetThreadCount(msHost)

        ' The restart flag is reset above, and text assignments here can raise TextChanged.
        txtPort.Text = GetIMAPPort(msHost)

        ' To work out if we should be displaying SSL options, basically we need
        ' to know the edition and version of the installation.
        mVersion = GetCylaTiaProductVersion(msHost)

        mEnterpriseInstalled = IsEnterpriseInstalled(msHost)

        Dim iEdition As CylaTia.CylaTiaEdition = GetCylaTiaEdition(msHost)

        ' SSL options show when the product version is 9 or later. Otherwise the edition must be
        ' at least Standard, together with either version 2 or later with the enterprise component
        ' installed, or version 3 or later. For example, version 2 Standard with enterprise shows
        ' them, while version 2 Standard without enterprise hides them.
        If (mVersion >= 9) Or _
           ((iEdition >= CylaTiaEdition.CylaTiaStandard) AndAlso _
           ((mEnterpriseInstalled = True And mVersion > 1) Or (mVersion >= 3))) Then
            chkSSL.Visible = True
            chkAlternateSSL.Visible = True
        Else
            chkSSL.Visible = False
            chkAlternateSSL.Visible = False
        End If

        chkAlternateListen.Checked = (GetIMAPAlternatePortEnabled(msHost) = 1)
        ' Assigning Checked above raises the handler only when the value changes. An unchanged box
        ' would leave these controls in their designer state, so they are set explicitly.
        txtAlternatePort.Enabled = chkAlternateListen.Checked
        chkAlternateSSL.Enabled = chkAlternateListen.Checked

        txtAlternatePort.Text = GetIMAPAlternatePort(msHost)

        chkSSL.Checked = (GetIMAPSSLEnabled(msHost) = 1)

        chkAlternateSSL.Checked = (GetIMAPAlternateSSLEnabled(msHost) = 1)

        chkEnableIPv6.Checked = (GetIMAPIPv6Status(msHost) = 1)


        chkLimitConnections.Checked = (GetLimitReceiveThreadsEnabled(msHost) = 1)
        ' Exactly one of the two radio buttons is left checked.
        chkUnlimitedConnections.Checked = Not chkLimitConnections.Checked

        ' Same reason as for the alternate port: the radio handlers only act on the button that
        ' becomes checked, so the enabled state is set directly here.
        txtMaxReceiveThreads.Enabled = chkLimitConnections.Checked

        txtIdleTimeOut.Text = GetIdleConnectionTimeout(msHost)

        LoadIPAddresses()

        mbServiceRestartNeeded = False

    End Sub

    ''' <summary>
    ''' Rebuilds lstIP from the machine's addresses, filtered by the IPv6 setting, and then
    ''' re-applies the stored bindings. This runs from Initialise and whenever chkEnableIPv6
    ''' changes.
    ''' </summary>
    Public Sub LoadIPAddresses()
        ' Get all IP addresses on the system.
        Dim ipAddresses() As Net.IPAddress = modMain.GetIPAddresses(IIf(chkEnableIPv6.Checked, 0, 4))

        lstIP.Items.Clear()
        ' The loopback address is always the first entry, whatever the system returns.
        lstIP.Items.Add("127.0.0.1")
        For Each ip As Net.IPAddress In ipAddresses
            lstIP.Items.Add(ip.ToString)
        Next

        ' Checks are restored from the bindings stored on the server, not from the list's current
        ' state. Rebuilding therefore replaces any unsaved ticks in lstIP.
        SetBindings(GetIMAPBindings(msHost))
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	lstIP_ItemCheck
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub lstIP_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lstIP.ItemCheck
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	optButBindAll_CheckedChanged
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub optButBindAll_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optButBindAll.CheckedChanged

        Dirty = True
        mbServiceRestartNeeded = True

        ' The list is editable only in selected-address mode.
        lstIP.Enabled = Not optButBindAll.Checked

        ' All entries are checked so the list matches bind-all mode.
        If optButBindAll.Checked Then
            SetBindings("(All)")
        End If
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	optButBindSelected_CheckedChanged
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub optButBindSelected_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optButBindSelected.CheckedChanged
        Dirty = True
        mbServiceRestartNeeded = True

        lstIP.Enabled = optButBindSelected.Checked
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	CanApplyChanges (see GenericPropertyPageControl.CanApplyChanges)
	' DESC:	Check the validity of input values within the control. Any conditions
	'       outlined in Initialise should be checked here and appropriate messages
	'       given to the user.
	'------------------------------------------------------------------------------
    Protected Overrides Function CanApplyChanges() As Boolean
        Dim bCanApply As Boolean = True

        ' And rather than AndAlso makes every box run Validate and show its own error, even after
        ' an earlier one has failed.
        bCanApply = (txtMaxReceiveThreads.Validate(Nothing) And txtPort.Validate(Nothing) And bCanApply)
        ' The alternate port is validated only while alternate listening is on.
        If (chkAlternateListen.Checked) Then
            bCanApply = (txtAlternatePort.Validate(Nothing) And bCanApply)
        End If

        Return bCanApply
    End Function

	'------------------------------------------------------------------------------
	' NAME:	ApplyChanges (see GenericPropertyPageControl.ApplyChanges)
	' DESC:	This is called to actually commit the changes you have made in the control.
	'       If your control is valid, you are obliged to commit your changes in order that
	'       subsequent use of the control is correctly updated
	'------------------------------------------------------------------------------
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        ' Any failure is reported and ends the method. Settings already written before the failing
        ' call stay written, and the warnings below are not shown.
        Try
			' Set the settings
            SetThreadcount(CInt(txtMaxReceiveThreads.Text), msHost)
            SetIMAPPort(CInt(txtPort.Text), msHost)
            SetIMAPAlternatePortEnabled(IIf(chkAlternateListen.Checked, 1, 0), msHost)
            If chkAlternateListen.Checked Then
                SetIMAPAlternatePort(CInt(txtAlternatePort.Text), msHost)
            End If
            SetIMAPIPv6Status(IIf(chkEnableIPv6.Checked, 1, 0), msHost)
            SetLimitReceiveThreadsEnabled(IIf(chkLimitConnections.Checked, 1, 0), msHost)

            SetIMAPSSLEnabled(IIf(chkSSL.Checked, 1, 0), msHost)
            SetIMAPAlternateSSLEnabled(IIf(chkAlternateSSL.Checked, 1, 0), msHost)

            If txtIdleTimeOut.Text <> "" Then
                SetIdleConnectionTimeout(CInt(txtIdleTimeOut.Text), msHost)
            End If

            ' Process IP bindings list.
            If Not IsRemote(msHost) Then
                If optButBindAll.Checked Then
                    SetIMAPBindings("(All)", msHost)
                Else
                    Dim oCheckedItems As New List(Of String)
                    For Each oCheckedItem In lstIP.CheckedItems
                        oCheckedItems.Add(oCheckedItem.ToString)
                    Next

                    ' Concatenate all checked items with delimiter.
                    Dim cSelectedBindings As String = String.Join(";", oCheckedItems.ToArray)
                    SetIMAPBindings(cSelectedBindings, msHost)
                End If

            End If

            ' Set by the handlers of settings that need a service restart. The SSL checkbox and
            ' the limit radio buttons mark the page dirty without setting it.
            If mbServiceRestartNeeded Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the IMAP service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            ' The certificate warning is independent of the restart warning, so both may be shown.
            If HasDefaultSSLCertificate() = False Then
                If (chkSSL.Checked OrElse chkAlternateSSL.Checked) Then
                    ShowMessageboxForPropertyPage(Page, "Warning: You have enabled SSL, but there is no certificate configured. You must select a certificate on the SSL property page of the server node.", "Certificate Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

        Catch ex As Exception
            ' Errors go to the snap-in's reporter instead of propagating to the property sheet.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	txtAlternatePort_TextChanged
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub txtAlternatePort_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAlternatePort.TextChanged
        mbServiceRestartNeeded = True
        Dirty = True
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	txtAlternatePort_KeyPress
	' DESC:	When a key is pressed the key is checked for validity (ie. 0-9)
	'------------------------------------------------------------------------------
    Private Sub txtAlternatePort_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAlternatePort.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Keys.D0 to Keys.D9 are 48 to 57, the same codes as the characters '0' to '9'.
        ' Keys.Return (13) and Keys.Back (8) match carriage return and backspace. Any other
        ' character, such as '-' (45), is replaced with Chr(0) and marked handled, so it never
        ' reaches the box.
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Return And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	txtIdleTimeOut_TextChanged
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub txtIdleTimeOut_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdleTimeOut.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	txtIdleTimeOut_KeyPress
	' DESC:	When a key is pressed the key is checked for validity (ie. 0-9)
	'------------------------------------------------------------------------------
    Private Sub txtIdleTimeOut_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdleTimeOut.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Return And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	txtMaxReceiveThreads_TextChanged
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub txtMaxReceiveThreads_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxReceiveThreads.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	txtMaxReceiveThreads_KeyPress
	' DESC:	When a key is pressed the key is checked for validity (ie. 0-9)
	'------------------------------------------------------------------------------
    Private Sub txtMaxReceiveThreads_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxReceiveThreads.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Return And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	txtPort_TextChanged
	' DESC:	Triggers the dirty flag and enables appropriate controls
	'------------------------------------------------------------------------------
    Private Sub txtPort_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPort.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

	'------------------------------------------------------------------------------
	' NAME:	txtPort_KeyPress
	' DESC:	When a key is pressed the key is checked for validity (ie. 0-9)
	'------------------------------------------------------------------------------
    Private Sub txtPort_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPort.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Return And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub SetBindings(ByRef sIP As String)

        Dim iIndex As Integer
        If (sIP = "(All)") Then

            ' Checking this raises optButBindAll_CheckedChanged, which calls back into
            ' SetBindings("(All)"). The nested call finds the button already checked, so no
            ' further event fires and the recursion stops after one level.
            optButBindAll.Checked = True
            For iIndex = 0 To lstIP.Items.Count - 1
                lstIP.SetItemChecked(iIndex, True)

            Next
        Else
            optButBindSelected.Checked = True

            Dim asIP() As String
            asIP = sIP.Split(";".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)

            For Each cIP As String In asIP
                Dim iFoundIndex As Integer
                ' IndexOf matches the stored text exactly against the entries added in
                ' LoadIPAddresses.
                iFoundIndex = lstIP.Items.IndexOf(cIP)
                If iFoundIndex >= 0 Then
                    lstIP.SetItemChecked(iFoundIndex, True)
                End If
            Next
        End If

    End Sub
    Private Sub chkXLIST_CheckedChanged(sender As Object, e As EventArgs)
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub
End Class
