' Edits the SMTP IP whitelist of one host, along with the outbound and authorized-recipient
' whitelist settings. Initialise takes the host from the data dictionary, loads the enabled flag
' and the addresses, and shows the newer controls only when the server's product version supports
' them. Control handlers set Dirty so that ApplyChanges is later invoked, and it rewrites the
' stored address list in full. The outbound add/remove buttons act on the server at once instead
' of waiting for ApplyChanges.
Imports CylaTia.Administration
Imports Microsoft.Win32

Friend Class ppgWhitelist
	Inherits CylaTia.Administration.Console.GenericPropertyPageControl
	''' <summary>
	''' Host name set by Initialise and passed to every get/set call, so reads and writes target the
	''' same server.
	''' </summary>
	Dim msHost As String

	Private Sub chkEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnabled.CheckStateChanged
		Me.Dirty = True
		' Same enabling rule that Initialise applies after loading.
		lstAddresses.Enabled = chkEnabled.Checked
		cmdAdd.Enabled = chkEnabled.Checked
		cmdRemove.Enabled = chkEnabled.Checked
	End Sub

	Private Sub chkOutboundWhitelist_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOutboundWhitelist.CheckStateChanged
		Me.Dirty = True
		Me.SetFormStatus()
	End Sub

	Private Sub chkWhitelistAuthorizedRecipients_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkWhitelistAuthorizedRecipients.CheckStateChanged
		Me.Dirty = True
		Me.SetFormStatus()
	End Sub
	Private Sub cboWhitelist_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboWhitelistKnownRecipients.SelectedIndexChanged
		Me.Dirty = True
		Me.SetFormStatus()
	End Sub
	Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click

		Dim bRequireValidIP As Boolean = True
		' A valid IP is required here, unlike the outbound buttons. An empty result adds nothing,
		' and duplicates are not checked.
		Dim sIP As String = frmAddIP.GetIP(bRequireValidIP, "", "", False, GetIPv6SupportEnabled("SMTP"), False, False)
		If Not String.IsNullOrEmpty(sIP) Then
			lstAddresses.Items.Add(sIP)
			Me.Dirty = True
		End If

	End Sub

	Private Sub cmdAddIP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddIP.Click

		Dim bRequireValidIP As Boolean = False
		Dim sIP As String = frmAddIP.GetIP(bRequireValidIP, "", "", False, GetIPv6SupportEnabled("SMTP"), False, False)
		If Not String.IsNullOrEmpty(sIP) Then
			' Written to the outbound whitelist immediately rather than kept on the page until
			' ApplyChanges.
			SMTPAccess.AddIPToOutboundWhitelist(sIP)
			Me.Dirty = True
		End If

	End Sub

	Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
		If lstAddresses.SelectedItems.Count > 0 Then
			If lstAddresses.SelectedItems.Count > 1 Then
				' Only a multi-item removal asks for confirmation; a single selected item is
				' removed at once.
				If MsgBox("Are you sure you wish to remove these " & lstAddresses.SelectedItems.Count & " items?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
					Exit Sub
				End If
			End If
			' Always removes the first selected item, because SelectedItems shrinks after each
			' removal until the loop ends.
			Do While lstAddresses.SelectedItems.Count > 0
				lstAddresses.Items.Remove(lstAddresses.SelectedItems(0))
				Me.Dirty = True
			Loop
		End If
	End Sub

	Private Sub cmdRemoveIP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveIP.Click

		Dim bRequireValidIP As Boolean = False
		Dim sIP As String = frmAddIP.GetIP(bRequireValidIP, "Enter the IP address to remove below:", "Remove IP", False, GetIPv6SupportEnabled("SMTP"), False, False)
		If Not String.IsNullOrEmpty(sIP) Then
			' Takes effect immediately and does not set Dirty.
			SMTPAccess.RemoveIPFromOutboundWhitelist(sIP)
		End If

	End Sub

	Protected Overloads Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))

		' Indexing the dictionary throws if the "host" key is absent.
		msHost = Data("host")

		lblInfo.Text = "Whitelisted IP addresses are not checked for reverse DNS blacklisting, PTR records or SPF and will not be auto-banned."

		' Only a stored value of 1 counts as enabled.
		chkEnabled.Checked = (GetWhiteListEnabled(msHost) = 1)
		lstAddresses.Enabled = chkEnabled.Checked
		cmdAdd.Enabled = chkEnabled.Checked
		cmdRemove.Enabled = chkEnabled.Checked

		' Each address is stored as a value name under this key. If the key does not exist, the
		' list stays empty.
		Using RK As RegistryKey = CylaTiaRegistry.OpenKey("Connectors\SMTP\White List", False)
			If Not RK Is Nothing Then
				For Each ValueToBeRead As String In RK.GetValueNames
					lstAddresses.Items.Add(ValueToBeRead)
				Next
				RK.Close()
			End If
		End Using

		Dim cylaTiaProductVersion As Integer = GetCylaTiaProductVersion(msHost)
		' Version 3 adds greylisting to the info text and the outbound whitelist frame.
		If cylaTiaProductVersion >= 3 Then
			lblInfo.Text = "Whitelisted IP addresses are not checked for reverse DNS blacklisting, PTR records, Greylisting or SPF and will not be auto-banned."
			frOutboundWhitelist.Visible = True
			chkOutboundWhitelist.Checked = (GetOutboundWhiteListEnabled(msHost) = 1)
		Else
			frOutboundWhitelist.Visible = False
		End If
		If cylaTiaProductVersion >= 11 Then
			grpWhitelistAuthorizedRecipients.Visible = True
			cboWhitelistKnownRecipients.Items.Clear()
			cboWhitelistKnownRecipients.Items.Add("Enabled for all users")
			cboWhitelistKnownRecipients.Items.Add("Configured per postoffice")
			' Index 0 is a default; SetWhitelistKnownRecipientValues then overrides it from the
			' stored setting when that setting is 1 or 2.
			cboWhitelistKnownRecipients.SelectedIndex = 0
			SetWhitelistKnownRecipientValues()
		Else
			grpWhitelistAuthorizedRecipients.Visible = False
		End If

	End Sub
	Public Sub SetFormStatus()
		' The mode choice only matters while the checkbox is ticked.
		cboWhitelistKnownRecipients.Enabled = chkWhitelistAuthorizedRecipients.Checked
	End Sub
	Protected Overloads Overrides Sub ApplyChanges(ByRef Success As Boolean)
		Dim sRK As String
		Dim sDir As String
		Dim Value As String

		Try

			SetWhiteListEnabled(IIf(chkEnabled.Checked, 1, 0), msHost)

			sDir = "Connectors\SMTP\White List"
			' SetRegistryLong takes this full path, while CreateKey takes the relative sDir.
			sRK = "SOFTWARE\CylaTia\CylaTia\" & sDir
			' Deleting every existing value name first makes addresses removed from the list
			' disappear from storage. Each list item is then rewritten as a value name holding 0.
			Using RK As RegistryKey = CylaTiaRegistry.CreateKey(sDir)
				If Not RK Is Nothing Then
					For Each ValueToBeRead As String In RK.GetValueNames
						RK.DeleteValue(ValueToBeRead)
					Next
					RK.Close()
				End If
			End Using

			For Each Value In lstAddresses.Items
				SetRegistryLong(sRK, Value, 0, msHost)
			Next

			' The product version checks of Initialise, so older servers never receive settings they
			' do not support.
			If GetCylaTiaProductVersion(msHost) >= 3 Then
				SetOutboundWhiteListEnabled(IIf(chkOutboundWhitelist.Checked, 1, 0), msHost)
			End If
			If GetCylaTiaProductVersion(msHost) >= 11 Then
				Me.ApplyWhitelistAuthorizedRecipientValues()
			End If

		Catch ex As Exception
			' Writes made before the exception are not undone, so a failure can leave a partial
			' save.
			BrateTecSnapIn.ReportSnapInException(ex, Nothing)
			Success = False
		End Try

	End Sub
	Private Sub ApplyWhitelistAuthorizedRecipientValues()
		' Unchecked stores 0, "Enabled for all users" stores 1, and "Configured per postoffice"
		' stores 2. With no selection (index -1), 0 is stored.
		Dim lValue As Integer = 0
		If chkWhitelistAuthorizedRecipients.Checked Then
			Select Case cboWhitelistKnownRecipients.SelectedIndex
				Case 0
					lValue = 1
				Case 1
					lValue = 2
			End Select
		End If
		SetWhitelistAuthorizedRecipients(lValue, msHost)
	End Sub

	Private Sub SetWhitelistKnownRecipientValues()
		Dim lValue As Integer

		If GetCylaTiaProductVersion(msHost) >= 3 Then
			grpWhitelistAuthorizedRecipients.Visible = True
			lValue = GetWhitelistAuthorizedRecipients(msHost)
			' A stored value above 2 ticks the checkbox but leaves the combo box unchanged.
			chkWhitelistAuthorizedRecipients.Checked = lValue > 0
			If chkWhitelistAuthorizedRecipients.Checked Then
				Select Case lValue
					Case 1
						cboWhitelistKnownRecipients.SelectedIndex = 0
					Case 2
						cboWhitelistKnownRecipients.SelectedIndex = 1
				End Select
			End If
		Else
			grpWhitelistAuthorizedRecipients.Visible = False
		End If

	End Sub

	Private Sub lstAddresses_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAddresses.SelectedIndexChanged

	End Sub

	Private Sub lstAddresses_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstAddresses.KeyUp

		' Fires only for Ctrl+V with no other modifier held.
		If e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.V Then
			Dim copiedIPs As String = Clipboard.GetText
			copiedIPs = copiedIPs.Replace(vbCrLf, " ")
			copiedIPs = copiedIPs.Replace(",", " ")
			copiedIPs = copiedIPs.Replace(vbTab, " ")
			Dim newIPs() As String = copiedIPs.Split(" "c)
			For Each newIP As String In newIPs
				If Domain.ValidIP(newIP, False, False, True) Then
					lstAddresses.Items.Add(newIP)
					Me.Dirty = True
				End If
			Next
		End If

	End Sub

End Class
