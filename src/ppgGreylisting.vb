' Property page for the SMTP greylisting settings: the on/off switch and its scope, the retry
' delay, the entry lifetime, the IP mask granularity, an exception list and two bypass checkboxes.
' Initialise fills the combo boxes and reads the bypass checkboxes, then SetFormValues loads
' registry values and exception files, and SetFormStatus enables controls to match. ApplyChanges
' writes everything back through SetSystemValues. Exceptions are not saved on apply: cmdAdd and
' cmdRemove change them at once through SMTPAccess. Change handlers set Dirty, and some also set
' mbServiceRestartNeeded, which Initialise clears after loading so that load-time control changes
' don't trigger the restart warning.
Option Strict Off
Option Explicit On
Friend Class ppgGreylisting
	Inherits CylaTia.Administration.Console.GenericPropertyPageControl
	
	' Set when a change requires a restart of the SMTP service
	Private mbServiceRestartNeeded As Boolean
	Private mbRelayWarning As Boolean
	Private mnAuthenticationMethod As Integer
    Private msUsername As String
    Private msPassword As String
    ''' <summary>
    ''' Host passed to the edition, enterprise and product version checks.
    ''' </summary>
    Private msHost As String
	
    Private Sub cboBlockingMethod_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBlockingMethod.SelectedIndexChanged
		Dirty = True
	End Sub

    Private Sub cboGreyList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboGreyList.SelectedIndexChanged
		Dirty = True
	End Sub
	
	Private Sub chkExceptions_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkExceptions.CheckStateChanged
		Dirty = True
		mbServiceRestartNeeded = True
		
		lstExceptions.Enabled = chkExceptions.Checked
		cmdAdd.Enabled = chkExceptions.Checked
		cmdRemove.Enabled = chkExceptions.Checked
	End Sub
	
	Private Sub chkGreylist_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGreylist.CheckStateChanged
		' Enable form components based on greylisting status
		Dirty = True
		SetFormStatus()
	End Sub
	
	Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim sIPorDomain As String
        Dim sCaption As String
        Dim sDialogText As String
        Dim bIsDomainAllowed As Boolean = False

        ' A domain can be entered when the edition number is above 100 or the installed product
        ' version is 8 or later; otherwise only IP addresses are accepted.
        If modLicense.GetCylaTiaEdition(msHost) > 100 Or _
            modLicense.GetInstalledProductVersion >= 8 Then
            sDialogText = "Enter the IP address or domain name you wish to add. Partial entries allowed (e.g. 192.168):"
            sCaption = "Add IP Address or Domain (Validated by SPF)"
            bIsDomainAllowed = True
        Else
            sDialogText = "Enter the IP address you wish to add. Partial entries allowed (e.g. 192.168):"
            sCaption = "Add IP Address"
        End If

        Dim bCancelled As Boolean = False
        sIPorDomain = frmAddIP.GetIP(bCancelled, sDialogText, sCaption, True, GetIPv6SupportEnabled("SMTP"), bIsDomainAllowed, False)

        ' An empty result covers both a cancelled dialog and a blank entry; nothing is added in
        ' either case.
        If Len(sIPorDomain) = 0 Then
            Exit Sub
        End If

        Dim s As String = ""
        ' An entry containing a colon is treated as IPv6 and expanded to eight four-digit groups
        ' joined by underscores, matching the exception file names that SetFormValues and the
        ' double-click handler turn back into colons. Entries without a colon are stored exactly
        ' as typed.
        If sIPorDomain.Contains(":") Then
            s = sIPorDomain.Replace("::", ":*:")

            'convert that structure to the full IPv6 address
            'replace the * with "0000"
            Dim elements() As String = Split(s, ":")
            Dim count As Integer = 0
            Dim full_ip As String = ""
            Dim zeroes As String() = New String() {"0000", "0000", "0000", "0000", "0000", "0000", "0000", "0000"}
            Dim numzeros As Integer

            'Count how many 0 sections are missing
            numzeros = 9 - elements.Length

            For Each element In elements
                'Add a '_' everytime there is a new octet
                If full_ip.Length > 0 Then
                    full_ip = full_ip + "_"
                End If

                'If it is the placeholder, manually add the 0000 sections
                If element = "*" Then
                    ' Worked through for "fe80::1", the result is
                    ' "fe80_0000_0000_0000_0000_0000_0000_0001". A leading "::" yields an empty
                    ' first element, which the PadLeft branch turns into "0000".
                    full_ip = full_ip + String.Join("_", zeroes, 0, numzeros)
                Else
                    ' Pads short groups such as "1" to "0001", so every address produces one
                    ' canonical name.
                    full_ip = full_ip + element.PadLeft(4, "0")
                End If
            Next

            sIPorDomain = full_ip
        End If

        ' Add the address
        Call SMTPAccess.AddIPToGreylistExceptions(sIPorDomain)
        ' The list shows colons, while the stored form keeps the underscores.
        lstExceptions.Items.Add(sIPorDomain.Replace("_", ":"))
	End Sub
	
	Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
		If lstExceptions.SelectedIndex >= 0 Then
            ' Remove the selected item from the exceptions and remove it from the list
            Call SMTPAccess.RemoveIPFromGreylistExceptions(lstExceptions.SelectedItem.ToString)
			lstExceptions.Items.RemoveAt(lstExceptions.SelectedIndex)
		End If
	End Sub
	
    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))
		mbServiceRestartNeeded = False

		' Item order is significant: index 0 stores registry mode 1 and index 1 stores mode 2 in
		' SetSystemValues. The second item exists only when the enterprise check passes.
		cboGreyList.Items.Add("Greylisting enabled for all users")
		
        If IsEnterpriseInstalled(msHost) Then
            cboGreyList.Items.Add("Greylisting status determined by postoffice")
        End If
		
		cboGreyList.SelectedIndex = 0
		
		cboBlockingMethod.Items.Add("Lowest - Class A Mask (e.g. 192.*)")
		cboBlockingMethod.Items.Add("Low - Class B Mask (e.g. 192.168.*)")
		cboBlockingMethod.Items.Add("Medium - Class C Mask (e.g. 192.168.1.*)")
		cboBlockingMethod.Items.Add("High - Class D Mask (e.g. 192.168.1.1)")
		' Defaults to the Class D mask, matching the registry default of 4 in SetFormValues.
		cboBlockingMethod.SelectedIndex = 3

        Settings.GetSettingList(Nothing)

        SettingControls.ReadCheckbox(smtpBypassGreylistingOnSPF, "smtpBypassGreylistingOnSPF", Nothing)
        SettingControls.ReadCheckbox(smtpBypassGreylistingOnIPv6, "smtpBypassGreylistingOnIPv6", Nothing)

		' Set the options on the form
		SetFormValues()
		
		' Set the status of checkboxes
		SetFormStatus()
		' Loading the form changes checkbox states, and those change handlers set the restart
		' flag, so it is cleared again once all values are loaded.
		mbServiceRestartNeeded = False

        ' Only the label changes; the add dialog has its own domain check.
        If GetMMCProductVersion(msHost) > 8 Then
            chkExceptions.Text = "Allow IP and domain exceptions to the greylisting"
        End If

	End Sub
	
	Private Sub lstExceptions_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstExceptions.DoubleClick
		Dim sFilePath As String
		Dim sMessage As String
		Dim sFileInfo As String
		
		' Get the detail file
		Try
			If lstExceptions.SelectedIndex >= 0 Then
				
				sFilePath = lstExceptions.SelectedItem.ToString
                sFileInfo = ""
				' Build the file path
                If sFilePath.Contains(":") Then
                    Dim sMailRoot As String = ""
                    sFileInfo = IO.Path.Combine(GetMailConfigDirectory(sMailRoot), "Connections\Greylist\Exceptions\" & sFilePath.Replace(":", "_") & ".tab")
                Else
                    Dim sMailRoot As String = ""
                    sFileInfo = IO.Path.Combine(GetMailConfigDirectory(sMailRoot), "Connections\Greylist\Exceptions\" & sFilePath & ".tab")
                End If

                ' Open the file and read the contents

                If IO.File.Exists(sFileInfo) Then
                    Dim fsFileStream As New IO.StreamReader(sFileInfo)
                    sMessage = fsFileStream.ReadToEnd
                    fsFileStream.Close()


                    ' The file is shown only when it contains more than whitespace and line
                    ' breaks. Any error while locating or reading it is silently ignored.
                    If Not String.IsNullOrEmpty(sMessage.Trim.Replace(vbNewLine, "")) Then
                        ' Show the information
                        MessageBox.Show(sMessage, "IP Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
			End If
		Catch ex As Exception
		End Try
	End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try

            SetSystemValues()

            ' Only show this message box if the service restart is needed
            If mbServiceRestartNeeded Then
                ' Shown only when a change to the exceptions checkbox or a bypass checkbox has set
                ' the flag since Initialise. Edits to the text boxes and combo boxes don't set it.
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the SMTP service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Errors from saving are reported through the snap-in instead of propagating to the
            ' console.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
	
	Private Sub SetFormStatus()
        ' The master greylisting checkbox gates every option. The exception list and its buttons
        ' also need chkExceptions to be ticked.
        cboGreyList.Enabled = chkGreylist.Checked
		txtRetry.Enabled = chkGreylist.Checked
		txtRemember.Enabled = chkGreylist.Checked
		cboBlockingMethod.Enabled = chkGreylist.Checked
		chkExceptions.Enabled = chkGreylist.Checked
		lstExceptions.Enabled = chkGreylist.Checked And chkExceptions.Checked
		cmdAdd.Enabled = chkGreylist.Checked And chkExceptions.Checked
		cmdRemove.Enabled = chkGreylist.Checked And chkExceptions.Checked
        smtpBypassGreylistingOnSPF.Enabled = chkGreylist.Checked
	End Sub
	
	
	Private Sub SetFormValues()
		
		Dim objDir As IO.DirectoryInfo
        Dim lGreylistValue As Integer = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Greylist IPAddresses", 0, "")
		
		' Registry value 0 means disabled, 1 means all users and 2 means per postoffice.
		chkGreylist.Checked = (lGreylistValue > 0)
		
		If chkGreylist.Checked Then
			' Set the greylisting option
			Select Case lGreylistValue
				Case 1
					cboGreyList.SelectedIndex = 0
				Case 2
					' If mode 2 is stored but the postoffice item wasn't added, the combo box
					' keeps index 0, so the next save writes mode 1.
					If cboGreyList.Items.Count > 1 Then cboGreyList.SelectedIndex = 1
			End Select
		End If
		
		' Set the greylist retry options
        Dim lDetailValue As Integer = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Greylist Entry Retry Delay", 4, "")
		txtRetry.Text = CStr(lDetailValue)
		
		' Set the greylist expiration options
		lDetailValue = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Greylist Entry Expiration Time", 1440, "")
		txtRemember.Text = CStr(lDetailValue)
		
		' Blocking rules
        Dim lBlockRules As Integer = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Greylist IPAddress Mode", 4, "")
		
		' Registry modes 1 to 4 map to combo indexes 0 to 3. Any other stored value shows the
		' Class D mask.
		Select Case lBlockRules
			Case 1
				cboBlockingMethod.SelectedIndex = 0
			Case 2
				cboBlockingMethod.SelectedIndex = 1
			Case 3
				cboBlockingMethod.SelectedIndex = 2
			Case 4
				cboBlockingMethod.SelectedIndex = 3
			Case Else
				cboBlockingMethod.SelectedIndex = 3
		End Select
		
        Dim lAllowExceptions As Integer = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Allow Greylist Exceptions", 0, "")
		
		chkExceptions.Checked = lAllowExceptions > 0
		' These enable states are set again by SetFormStatus, which runs after this method in
		' Initialise and also takes the master checkbox into account.
		lstExceptions.Enabled = lAllowExceptions > 0
		cmdAdd.Enabled = lAllowExceptions > 0
		cmdRemove.Enabled = lAllowExceptions > 0
		
		' Now, let's get the registered exceptions
		Dim sException As String
        Dim fsFileStream As IO.FileInfo
        Dim sMailRoot As String = ""
        objDir = New IO.DirectoryInfo(IO.Path.Combine(GetMailConfigDirectory(sMailRoot), "Connections\Greylist\Exceptions"))

        If objDir.Exists Then

            ' Each .tab file name is one exception. Underscores become colons again, so
            ' "fe80_0000_0000_0000_0000_0000_0000_0001.tab" is listed as
            ' "fe80:0000:0000:0000:0000:0000:0000:0001".
            For Each fsFileStream In objDir.GetFiles("*.tab")

                'we need to convert the filename to the IP address
                sException = IO.Path.GetFileNameWithoutExtension(fsFileStream.Name)
                If sException.Contains("_") Then
                    lstExceptions.Items.Add(sException.Replace("_", ":"))
                Else
                    lstExceptions.Items.Add(sException)
                End If
            Next

        End If


    End Sub
	
	Private Sub SetSystemValues()
		
        Dim lEnabledMode As Integer = 0
		
		Dim lDetailValue As Integer
		
		Dim lBlockRules As Integer
		
		' When greylisting is unticked, mode stays 0. An unselected combo box (index -1) also
		' leaves it at 0.
		If chkGreylist.Checked Then
			' Set the greylisting option
			Select Case cboGreyList.SelectedIndex
				Case 0
                    lEnabledMode = 1
				Case 1
                    lEnabledMode = 2
			End Select
		End If
		
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Greylist IPAddresses", lEnabledMode, "")
		
		lDetailValue = 4 ' Default Value
		' TryParse sets the value to 0 on failure, so the default must be assigned again. Blank or
		' non-numeric text is therefore saved as 4.
		If Not Integer.TryParse(txtRetry.Text, lDetailValue) Then lDetailValue = 4 ' Avoid any errors from invalid conversions
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Greylist Entry Retry Delay", lDetailValue, "")
		
		lDetailValue = 1440 ' Default Value
		If Not Integer.TryParse(txtRemember.Text, lDetailValue) Then lDetailValue = 1440 ' Avoid any errors from invalid conversions
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Greylist Entry Expiration Time", lDetailValue, "")
		
		' Blocking rules
		lBlockRules = -1
		
		' The reverse of the mapping in SetFormValues. Without a selection, lBlockRules stays -1
		' and the stored mode is left unchanged.
		Select Case cboBlockingMethod.SelectedIndex
			Case 0
				lBlockRules = 1
			Case 1
				lBlockRules = 2
			Case 2
				lBlockRules = 3
			Case 3
				lBlockRules = 4
		End Select
		
		If lBlockRules > 0 Then
            SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Greylist IPAddress Mode", lBlockRules, "")
		End If
		
        ' Saved as 1 or 0 even when greylisting itself is off, so the choice survives turning
        ' greylisting back on.
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Allow Greylist Exceptions", IIf(chkExceptions.Checked, 1, 0), "")

        SettingControls.WriteCheckbox(smtpBypassGreylistingOnSPF, "smtpBypassGreylistingOnSPF", Nothing)
        SettingControls.WriteCheckbox(smtpBypassGreylistingOnIPv6, "smtpBypassGreylistingOnIPv6", Nothing)

    End Sub
	
    Private Sub txtRemember_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRemember.TextChanged
		' Dirty the property page whenever the options are changed
		Dirty = True
	End Sub
	
	Private Sub txtRemember_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRemember.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Keys.D0 to Keys.D9 equal the character codes of '0' to '9'. Enter (13) and Backspace (8)
        ' also pass; any other key becomes character 0 and is marked handled. Text that reaches
        ' the box by other routes is dealt with by the TryParse fallback in SetSystemValues.
        If ((KeyAscii < Keys.D0) Or (KeyAscii > Keys.D9)) And (KeyAscii <> Keys.Return) And (KeyAscii <> 8) Then
            KeyAscii = 0
        End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

    Private Sub txtRetry_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRetry.TextChanged
        Dirty = True
    End Sub

    Private Sub txtRetry_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRetry.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Same digit filter as txtRemember_KeyPress.
        If ((KeyAscii < Keys.D0) Or (KeyAscii > Keys.D9)) And (KeyAscii <> Keys.Return) And (KeyAscii <> 8) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Frame1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Frame1.Enter

    End Sub

    Private Sub ppgGreylisting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub chkGreylist_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGreylist.CheckedChanged

    End Sub

    Private Sub smtpBypassGreylistingOnSPF_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles smtpBypassGreylistingOnSPF.CheckedChanged

    End Sub
    ''' <summary>
    ''' The SPF bypass is tracked through CheckStateChanged and the IPv6 bypass below through
    ''' CheckedChanged. Both fire when Initialise reads the checkboxes, before the restart flag is
    ''' cleared.
    ''' </summary>
    Private Sub smtpBypassGreylistingOnSPF_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles smtpBypassGreylistingOnSPF.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub smtpBypassGreylistingOnIPv6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles smtpBypassGreylistingOnIPv6.CheckedChanged
        ' A change to the IPv6 bypass also needs an SMTP service restart before it takes effect.
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub
End Class
