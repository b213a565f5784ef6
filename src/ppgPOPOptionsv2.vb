' Property page for one host's POP3 service settings: ports, thread count, alternate characters,
' SSL, APOP, NTLM, CRAM-MD5, IPv6 and the local addresses the service binds to. Initialise reads
' each value through modConfig and fills the controls. It then clears the restart flag, because
' filling the controls fires the change handlers. Most handlers set both Dirty and
' mbServiceRestartNeeded, and the APOP and alternate-character handlers set only Dirty.
' CanApplyChanges checks the numeric fields before ApplyChanges writes the values back and shows
' the restart or missing-certificate warnings. LoadIPAddressList rebuilds the address list, and
' SetBindings ticks entries from a stored binding string.
Imports System.Runtime.InteropServices
Imports CylaTia.Administration
Imports System.Net.Sockets
Imports System.Collections.ObjectModel
Imports System.Net


Partial Class ppgPOPOptionsv2
    ''' <summary>
    ''' Set by handlers for settings that need a service restart to take effect; cleared at the end
    ''' of Initialise and read by ApplyChanges to decide whether to show the restart warning.
    ''' </summary>
    Private mbServiceRestartNeeded As Boolean
    ''' <summary>
    ''' Host name taken from the page's Data dictionary and passed to most modConfig calls.
    ''' </summary>
    Private msHost As String
    Private mEnterpriseInstalled As Boolean
    ''' <summary>
    ''' Product version number for the host, compared against 1, 3 and 9 to decide which SSL and
    ''' authentication options are shown.
    ''' </summary>
    Private mVersion As Short

	''' <summary>
	''' The alternate port box and the alternate SSL box can only be edited while alternate
	''' listening is ticked.
	''' </summary>
	Private Sub chkAlternateListen_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAlternateListen.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
        txtAlternatePort.Enabled = chkAlternateListen.Checked
        chkAlternateSSL.Enabled = chkAlternateListen.Checked
	End Sub
	
	
	Private Sub chkAlternateSSL_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAlternateSSL.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True

	End Sub
	
	
	Private Sub chkCRAM_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCRAM.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
	End Sub
	
	
	''' <summary>
	''' APOP only sets Dirty, so changing it alone does not bring up the restart warning.
	''' </summary>
	Private Sub chkEnableAPOP_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableAPOP.CheckStateChanged
        Dirty = True
	End Sub
	
	
	Private Sub chkNTLM_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNTLM.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
	End Sub
	
	
	Private Sub chkSSL_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSSL.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
	End Sub
	
	
    ''' <summary>
    ''' Rebuilding the list adds or drops IPv6 addresses, and the ticks are reloaded from the stored
    ''' bindings, so unsaved tick changes are lost.
    ''' </summary>
    Private Sub chkEnableIPv6_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableIPv6.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
        LoadIPAddressList()
    End Sub

    Private Sub cmdPOPAccessControl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPOPAccessControl.Click
        Dim Service As String

        Service = "POP"

        frmAccessControl.SetAccess(Service, msHost)

    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        'we haven't done much to this page yet

        'assume the host is the collection data
        msHost = Data("host")

        ' CanApplyChanges relies on these restrictions through each box's Validate call.
        txtPOPPort.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
        txtAlternatePort.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)

        mVersion = modConfig.GetCylaTiaProductVersion(msHost)
        mEnterpriseInstalled = modLicense.IsEnterpriseInstalled(msHost)

        ' The address list is built without reference to msHost, so binding controls are hidden
        ' for a remote host.
        If modMain.IsRemote(msHost) Then
            frmeAddressBinding.Visible = False
            optButBindAll.Visible = False
            optButBindSelected.Visible = False
            lstPOPIP.Visible = False
        End If

        Dim eEdition As CylaTiaEdition

        eEdition = modLicense.GetCylaTiaEdition(msHost)

        ' Enterprise or higher with version 2 and the enterprise check true shows SSL, and version
        ' 3 or more shows it for any Enterprise-level edition; the block below then shows SSL for
        ' version 9 or more whatever the edition.
        If eEdition >= CylaTiaEdition.Enterprise AndAlso ((mEnterpriseInstalled And (mVersion > 1)) Or (mVersion >= 3)) Then
            chkSSL.Visible = True
            chkAlternateSSL.Visible = True
        Else
            chkSSL.Visible = False
            chkAlternateSSL.Visible = False

        End If

        If mVersion >= 9 Then
            chkSSL.Visible = True
            chkAlternateSSL.Visible = True
        End If


        ' The NTLM and CRAM-MD5 ticks are read without msHost, unlike the other settings.
        chkNTLM.Visible = (eEdition >= CylaTiaEdition.Enterprise) Or (mVersion >= 9)
        chkNTLM.Checked = CylaTia.Administration.modConfig.POPExtensionEnabled("NTLM")

        chkCRAM.Visible = (eEdition >= CylaTiaEdition.Enterprise) Or (mVersion >= 9)
        chkCRAM.Checked = CylaTia.Administration.modConfig.POPExtensionEnabled("CRAM-MD5")

        ' Setting Checked fires the IPv6 handler when the value changes, which already loads the
        ' list; the explicit call covers the case where it stays unchanged.
        chkEnableIPv6.Checked = modConfig.GetPOPIPv6Status(msHost) = 1
        LoadIPAddressList()

        'populate the options here
        chkEnableAPOP.Checked = (modConfig.GetAPOPSetting(msHost) = 1)
        ' Each Text and Checked assignment here fires its change handler, which sets the restart
        ' flag.
        txtPOPPort.Text = modConfig.GetPOPPort(msHost)
        txtPOPThreads.Text = modConfig.GetPOPThreadCount(msHost)
        txtAltChars.Text = modConfig.GetPOPAlternateCharacters(msHost)
        chkAlternateListen.Checked = (modConfig.GetPOPAlternatePortEnabled(msHost) = 1)
        txtAlternatePort.Enabled = chkAlternateListen.Checked
        chkAlternateSSL.Enabled = chkAlternateListen.Checked
        txtAlternatePort.Text = modConfig.GetPOPAlternatePort(msHost)
        chkSSL.Checked = (modConfig.GetPOPSSLEnabled(msHost) = 1)
        chkAlternateSSL.Checked = (modConfig.GetPOPSSLAlternateEnabled(msHost) = 1)
        ' Clearing the flag here means only edits made after loading lead to the restart warning.
        mbServiceRestartNeeded = False


    End Sub

    Public Sub LoadIPAddressList()
        Dim IPL4 As System.Net.IPAddress()
        lstPOPIP.Items.Clear()

        IPL4 = modMain.GetIPAddresses(IIf(chkEnableIPv6.Checked, 0, 4))

        lstPOPIP.Items.Add("127.0.0.1")
        For Each localIP As System.Net.IPAddress In IPL4
            lstPOPIP.Items.Add(localIP.ToString)
        Next

        ' The list was just cleared, so only the stored addresses end up ticked.
        SetBindings(modConfig.GetPOPBindings(msHost))


    End Sub

	
	''' <summary>
	''' Ticks set by SetBindings also raise this event.
	''' </summary>
	Private Sub lstPOPIP_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lstPOPIP.ItemCheck
        Dirty = True
        mbServiceRestartNeeded = True
	End Sub
	
	
	
	''' <summary>
	''' The two radio handlers set each other; the loop stops because the second assignment matches
	''' the value already there.
	''' </summary>
	Private Sub optButBindAll_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optButBindAll.CheckedChanged
        Dirty = True
        mbServiceRestartNeeded = True
        optButBindSelected.Checked = Not optButBindAll.Checked
        lstPOPIP.Enabled = Not optButBindAll.Checked

        'if the all button is checked then set the indicators to all selected
        'we do this because we use the bound IP addresses to generate the custom access lists
        If optButBindAll.Checked Then SetBindings("(All)")


	End Sub
	
	
	Private Sub optButBindSelected_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optButBindSelected.CheckedChanged
        Dirty = True
        mbServiceRestartNeeded = True
        optButBindAll.Checked = Not optButBindSelected.Checked
        lstPOPIP.Enabled = optButBindSelected.Checked
	End Sub
	
	
	''' <summary>
	''' And does not short-circuit, so each check runs even after an earlier one fails; the
	''' alternate port is only checked while it is enabled, and an empty thread count fails
	''' TryParse.
	''' </summary>
	Protected Overrides Function CanApplyChanges() As Boolean
        CanApplyChanges = True

        CanApplyChanges = CanApplyChanges And txtPOPPort.Validate(Nothing)
        If chkAlternateListen.Checked Then
            CanApplyChanges = CanApplyChanges And txtAlternatePort.Validate(Nothing)
        End If
        Dim iThreads As Integer
        CanApplyChanges = CanApplyChanges And Integer.TryParse(txtPOPThreads.Text, iThreads)

	End Function

    ''' <summary>
    ''' Success is only set here on failure, so the caller's value stands otherwise.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        ' Settings are written one after another. If one throws, it is reported, and the settings
        ' already written stay stored while the rest are skipped.
        Try
            modConfig.SetPOPAPOP(IIf(chkEnableAPOP.Checked, 1, 0), msHost)

            modConfig.SetPOPIPv6Status(IIf(chkEnableIPv6.Checked, 1, 0), msHost)


            If optButBindAll.Checked Then
                modConfig.SetPOPBindings("(All)", msHost)
            Else
                Dim BindingList As New List(Of String)()


                For Each Binding As Object In lstPOPIP.CheckedItems
                    BindingList.Add(Binding.ToString())
                Next

                Dim sIPList As String

                sIPList = String.Join(";", BindingList.ToArray)
                modConfig.SetPOPBindings(sIPList, msHost)
            End If


            ' The texts passed CanApplyChanges, but a number too large for Integer still makes
            ' CInt throw, which the Catch below reports.
            modConfig.SetPOPPort(CInt(txtPOPPort.Text), msHost)
            modConfig.SetPOPThreadcount(CInt(txtPOPThreads.Text), msHost)
            modConfig.SetPOPAlternateCharacters(txtAltChars.Text, msHost)
            CylaTia.Administration.modConfig.SetPOPExtensionEnabled("NTLM", chkNTLM.Checked)
            CylaTia.Administration.modConfig.SetPOPExtensionEnabled("CRAM-MD5", chkCRAM.Checked)


            modConfig.SetPOPAlternatePortEnabled(IIf(chkAlternateListen.Checked, 1, 0), msHost)
            ' With alternate listening off, the stored alternate port is left as it was.
            If chkAlternateListen.Checked Then modConfig.SetPOPAlternatePort(CInt(Trim(txtAlternatePort.Text)), msHost)

            ' SSL values are written only for visible boxes, so a host where they are hidden keeps
            ' its stored values.
            If chkSSL.Visible Then modConfig.SetPOPSSLEnabled(IIf(chkSSL.Checked, 1, 0), msHost)
            If chkAlternateSSL.Visible Then modConfig.SetPOPSSLAlternateEnabled(IIf(chkAlternateSSL.Checked, 1, 0), msHost)

            ' The flag is not cleared after this, so a later apply on the same page shows the
            ' warning again.
            If mbServiceRestartNeeded Then modMain.ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the POP3 service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            If Not modSSL.HasDefaultSSLCertificate Then
                If chkSSL.Checked OrElse chkAlternateSSL.Checked Then
                    modMain.ShowMessageboxForPropertyPage(Page, "Warning: You have enabled SSL, but there is no certificate configured. You must select a certificate on the SSL property page of the server node.", "Certificate Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If


        Catch ex As Exception

            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False

        End Try

    End Sub

	Private Sub txtAltChars_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAltChars.TextChanged
        Dirty = True
	End Sub

	Private Sub txtAlternatePort_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAlternatePort.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True
	End Sub

	Private Sub txtAlternatePort_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAlternatePort.KeyPress
		' Keeps digits (48 to 57), Enter (13) and Backspace (8); for example "a" is 97, so it
		' becomes 0 and Handled stops it from being inserted.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If ((KeyAscii < 48) Or (KeyAscii > 57)) And (KeyAscii <> 13) And (KeyAscii <> 8) Then
			KeyAscii = 0
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtPOPPort_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPOPPort.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True
	End Sub

	Private Sub txtPOPPort_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPOPPort.KeyPress
		' Same digit filter as the alternate port box.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If ((KeyAscii < 48) Or (KeyAscii > 57)) And (KeyAscii <> 13) And (KeyAscii <> 8) Then
			KeyAscii = 0
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	''' <summary>
	''' "(All)" ticks every item; any other value is split on semicolons with empty parts dropped,
	''' and each part ticks the item whose text matches exactly, while parts not in the list are
	''' ignored.
	''' </summary>
	Private Sub SetBindings(ByRef sIP As String)
		Dim i As Integer
        Dim slIP() As String
        Dim iListIndex As Integer

        If sIP = "(All)" Then
            ' Setting the radio buttons fires their handlers, which also set Dirty and the restart
            ' flag.
            optButBindAll.Checked = True
            optButBindSelected.Checked = False
            For i = 0 To lstPOPIP.Items.Count - 1
                lstPOPIP.SetItemChecked(i, True)
            Next i
        Else
            optButBindSelected.Checked = True
            optButBindAll.Checked = False
            'sIP contains the list of IP addresses that are to be bound.
            'We'll break this down into individual IP addresses and then find them in the list.
            'For each IP address found, we'll check the checkbox.
            slIP = sIP.Split(";".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)

            ' Existing ticks are never cleared here, so a correct result depends on the list being
            ' freshly loaded.
            For Each listIP As String In slIP
                iListIndex = lstPOPIP.Items.IndexOf(listIP)
                If iListIndex >= 0 Then
                    lstPOPIP.SetItemChecked(iListIndex, True)
                End If
            Next
        End If

	End Sub
	
	''' <summary>
	''' A thread count change counts as needing a restart, like the port fields.
	''' </summary>
	Private Sub txtPOPThreads_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPOPThreads.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True
	End Sub
	
	Private Sub txtPOPThreads_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPOPThreads.KeyPress
		' Same digit filter as the port boxes.
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		If ((KeyAscii < 48) Or (KeyAscii > 57)) And (KeyAscii <> 13) And (KeyAscii <> 8) Then
			KeyAscii = 0
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
End Class
