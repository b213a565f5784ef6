' Builds a modal dialog that creates a mailbox in a postoffice for each user an operator checks,
' and can also map an SMTP address to each new mailbox. ImportUsers is the entry point: it stores
' the postoffice and host, seeds the source combo with GetLocalHost, fills the mail-domain combo
' from Domain enumeration, then shows the form. Changing the source selection refills the user
' list from local accounts or a directory, depending on mbListLocal. cmdImport validates the quota
' and password options, then walks the checked users.
Imports CylaTia.Administration
Imports ARPDev.NetHelper
Friend Class frmImportUsers
    Dim msPostoffice As String
	Dim msHost As String
	''' <summary>
	''' Starts True in ImportUsers and becomes False once cmdLoadDomains replaces the source list,
	''' so it decides which user enumeration a selection change runs.
	''' </summary>
	Dim mbListLocal As Boolean

    Public Shared Sub ImportUsers(ByRef sPostoffice As String, ByRef sHost As String)
        Try
            Dim frm As New frmImportUsers
            Dim objDomain As New Domain

            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

            frm.msPostoffice = sPostoffice
            frm.msHost = sHost
            frm.mbListLocal = True
            frm.cboDomains.Items.Add(GetLocalHost)
            ' Selecting index 0 raises cboDomains_SelectedIndexChanged, which lists local users
            ' before the dialog appears, so mbListLocal must already be True here.
            frm.cboDomains.SelectedIndex = 0

            With objDomain
                .Host = frm.msHost
                .SetHost()
                .AccountName = sPostoffice
                .DomainName = ""
                .Status = -1
                .DomainRedirectionStatus = -1
                .DomainRedirectionHosts = ""
                ' The loop treats a return of 1 as a found domain and reads its name from
                ' DomainName; the same fields are reset before each FindNextDomain call.
                If .FindFirstDomain = 1 Then
                    Do
                        frm.cboDomain.Items.Add(.DomainName)

                        .AccountName = sPostoffice
                        .DomainName = ""
                        .Status = -1
                        .DomainRedirectionStatus = -1
                        .DomainRedirectionHosts = ""
                    Loop While .FindNextDomain = 1
                End If
            End With

            ' With no mail domains, address creation is switched off and its checkbox disabled, so
            ' chkCreateEmail_CheckStateChanged cannot re-enable cboDomain.
            If frm.cboDomain.Items.Count > 0 Then
                frm.cboDomain.SelectedIndex = 0
            Else
                frm.chkCreateEmail.Checked = False
                frm.chkCreateEmail.Enabled = False
                frm.cboDomain.Enabled = False
            End If

            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "CylaTia", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    
    
    Private Sub cboDomains_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDomains.SelectedIndexChanged
        If mbListLocal = True Then
            ListLocalUsers()
        Else
            ListUsers()
        End If
        
    End Sub
	
	Private Sub chkCreateEmail_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCreateEmail.CheckStateChanged
		cboDomain.Enabled = chkCreateEmail.Checked
	End Sub
	
	Private Sub chkQuota_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkQuota.CheckStateChanged
		' A checked box means an unlimited quota, which cmdImport sends as -1.
		txtQuota.Enabled = Not chkQuota.Checked
	End Sub

    Private Sub chkRandom_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRandom.CheckStateChanged
        txtPassword.Enabled = Not chkRandom.Checked
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
	
	Private Sub cmdImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImport.Click
        Dim lMailboxCount As Integer
        Dim lQuotaLimit As Integer
        Dim sUser As String
        Dim sPassword As String
        Dim sPostoffice As String
        Dim sDomain As String
        Dim sAddress As String

        Try
            ' -1 stays as the limit when unlimited is checked; otherwise txtQuota must parse as an
            ' Integer, so "250" gives 250, while empty text fails TryParse and stops the import.
            lQuotaLimit = -1
            If chkQuota.Checked = False Then
                If Integer.TryParse(txtQuota.Text, lQuotaLimit) Then
                Else
                    MessageBox.Show("You must either enter a quota, or give the users an umlimited quota.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            ' A typed password is required only when random passwords are off.
            If chkRandom.Checked = False And String.IsNullOrEmpty(txtPassword.Text) Then
                MessageBox.Show("You must either enter a password, or gives the users a random password.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Cursor.Current = Windows.Forms.Cursors.WaitCursor

            lMailboxCount = 0

            ' Items were added as strings by ListUsers, so each checked item binds directly to
            ' sUser.
            For Each sUser In lstUsers.CheckedItems
                If modLibrary.ValidDirectoryName(sUser) = False Then
                    ' The cursor is reset around each message box so the prompt shows a normal
                    ' pointer, then the wait cursor is restored for the rest of the loop.
                    Cursor.Current = Windows.Forms.Cursors.Default

                    MessageBox.Show(sUser & " is not a valid name and the mailbox creation will be skipped.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    Cursor.Current = Windows.Forms.Cursors.WaitCursor
                    Continue For
                End If

                sPassword = String.Empty
                If chkRandom.Checked = True Then
                    ' A random password is requested separately for each user, inside the loop.
                    sPassword = RandomPassword(msHost, msPostoffice, "")
                Else
                    sPassword = txtPassword.Text
                End If

                ' The mailbox is created before any address check, so it exists even if the
                ' mapping step below skips this user.
                Call CreateMailbox(msPostoffice, sUser, sPassword, lQuotaLimit, "USER")
				
				If chkCreateEmail.Checked = True Then
                    ' Cleared so SMTPMappingExists can fill in the postoffice and mapping target
                    ' that the message below reports.
                    sPostoffice = String.Empty
                    sDomain = String.Empty

                    ' The address is the user name joined to the selected mail domain with "@".
                    sAddress = sUser & "@" & cboDomain.SelectedItem.ToString
                    ' check the users's email address has not yet been added
                    If AddressMap.SMTPMappingExists(sAddress, sPostoffice, sDomain, "") = True Then
                        Cursor.Current = Windows.Forms.Cursors.Default
                        MessageBox.Show("The email address " & sAddress & " is already being used in postoffice " & sPostoffice & " (mapped to: " & sDomain & ") and cannot be added.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Cursor.Current = Windows.Forms.Cursors.WaitCursor
                        Continue For
                    End If

                    ' Maps the new address to the mailbox just created under msPostoffice.
                    CreateMapping("SF", sAddress, msPostoffice, sUser, "")
				End If
                ' Counted only after the mailbox and any requested mapping are done; a user
                ' skipped at the address check is not counted.
                lMailboxCount = lMailboxCount + 1
			Next 
			
			MessageBox.Show(CStr(lMailboxCount) & " Mailboxes created.", "CylaTia", MessageBoxButtons.OK, MessageBoxIcon.Information)
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			Cursor.Current = Windows.Forms.Cursors.Default
		End Try
	End Sub
	
	Private Sub cmdLoadDomains_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoadDomains.Click
		Cursor.Current = Windows.Forms.Cursors.WaitCursor
		
		' From now on a source selection lists directory users rather than local ones.
		mbListLocal = False
		
		cboDomains.Items.Clear()
		
		LoadDomains()
		
		If cboDomains.Items.Count > 0 Then
			' Setting index 0 fires the selection handler, which refills lstUsers for the first
			' source.
			cboDomains.SelectedIndex = 0
		Else
			' No selection change fires on an empty list, so the stale users are cleared here.
			lstUsers.Items.Clear()
			MessageBox.Show("No domains found.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
		
		Cursor.Current = Windows.Forms.Cursors.Default
	End Sub
	
	
	Private Sub cmdSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectAll.Click
		Dim i As Integer
		
		For i = 0 To lstUsers.Items.Count - 1
			lstUsers.SetItemChecked(i, True)
		Next 
		
		' Selecting the first item gives the list a visible focus row after checking everything.
		If lstUsers.Items.Count > 0 Then lstUsers.SelectedIndex = 0
	End Sub
	
	Private Sub txtQuota_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtQuota.KeyPress
		Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
		' Allows only digits (48 to 57), Enter (13) and Backspace (8); any other key is turned
		' into 0 and marked handled so it never reaches the box. Pasted text is not filtered here,
		' which is why cmdImport still uses TryParse.
		If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 13 And KeyAscii <> 8 Then
			KeyAscii = 0
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub LM_LoadDomains()
		Try
		Catch ex As Exception
			MessageBox.Show("Error loading domains: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub WMI_LoadDomains()
		Dim objContainer As Object
		Dim objDomain As Object
		
		Try
			' Late-bound directory containers: WinNT: entries supply Name and LDAP: entries supply
			' DistinguishedName, both added to the same combo.
			objContainer = GetObject("WinNT:")
			' Errors are reported, and a failing WinNT: or LDAP: lookup can leave cboDomains
			' partly filled or empty.
			For	Each objDomain In CType(objContainer, System.Collections.IEnumerable)
				cboDomains.Items.Add(objDomain.Name)
			Next objDomain
			
			objContainer = GetObject("LDAP:")
			For	Each objDomain In CType(objContainer, System.Collections.IEnumerable)
				cboDomains.Items.Add(objDomain.DistinguishedName)
			Next objDomain
		Catch ex As Exception
			MessageBox.Show("Error loading domains: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub LoadDomains()
		' A stored value of 0 selects WMI_LoadDomains; any other value selects LM_LoadDomains.
		If RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia", "User Import Source", 0, "") = 0 Then
			WMI_LoadDomains()
		Else
			LM_LoadDomains()
		End If
	End Sub
	
	Private Sub ListUsers(Optional ByVal Local As Boolean = False)
		Dim objInterimUser As String
        Dim colUsers As List(Of String)

		Try
            lstUsers.Items.Clear()

			' Local chooses LM_EnumerateUsers; otherwise EnumerateUsers. Both get the source text
			' prefixed with "\\", so a source "SRV1" becomes "\\SRV1".
			If Local = True Then
                colUsers = modUsers.LM_EnumerateUsers("\\" & cboDomains.Text, "")
			Else
                colUsers = modUsers.EnumerateUsers("\\" & cboDomains.Text, "")
            End If

            If colUsers.Count = 0 Then Exit Sub

			For Each objInterimUser In colUsers
                lstUsers.Items.Add(objInterimUser)
			Next
			
		Catch ex As System.Exception
			' Any enumeration failure leaves lstUsers empty, since it was cleared before the call.
			MessageBox.Show("Error listing users: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub ListLocalUsers()
		' Exists so the selection handler can request the local enumeration without passing an
		' argument.
		ListUsers(True)
	End Sub
End Class
