' Creates or edits a mapping that routes mail sent to an email address (a mailbox at one of the
' postoffice's domains) to an SMS phone number. Initialise reads the postoffice from the data
' dictionary, and also the existing phone number, mailbox and domain when editing. It then fills
' the domain list and wires the validators. After CanApplyChanges has validated both text boxes,
' ApplyChanges calls AddSMSAddress or EditSMSAddress, and both first refuse an address that
' EmailAddressInUse finds already mapped. msPhoneNumber and msEmailAddress hold the last saved
' mapping, which EditSMSAddress uses to find the record it replaces.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports CylaTia.Administration
Friend Class ppgSMSAddress
	Inherits CylaTia.Administration.Console.GenericPropertyPageControl

	''' <summary>
	''' True while no mapping exists yet; it is cleared after a successful add, so a later apply
	''' edits that mapping instead of adding a second one.
	''' </summary>
	Dim mbNew As Boolean
	Dim msPostoffice As String
	Dim msPhoneNumber As String
	Dim msEmailAddress As String
	''' <summary>
	''' Set by KeyPress when the mailbox text equals the phone text before a key lands, so
	''' TextChanged copies the phone into the mailbox. For example, with both showing "123", typing
	''' 4 makes both "1234".
	''' </summary>
	Dim mCopyPhoneNumberToMailbox As Boolean

	Private Sub cmbDomains_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDomains.SelectedIndexChanged
		Me.Dirty = True
    End Sub

	Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))
        lblSMSAddressExplanation.Text = "Enter the phone number you wish to associate with an email address. SMS messages sent to the email address will be routed to the phone number. Email addresses must not be assigned to a mailbox already."
		' Read without a ContainsKey check, so the caller must always supply "postoffice".
		msPostoffice = CStr(Data("postoffice"))
		mbNew = True
		If Data.ContainsKey("phonenumber") Then
			mbNew = False
			msPhoneNumber = CStr(Data("phonenumber"))
		End If
        txtPhoneNumber.RestrictionFunction = AddressOf ValidatePhoneNumber
		txtPhoneNumber.ErrorProvider = Me.ErrorProvider

        txtMailbox.RestrictionFunction = AddressOf ValidateMailboxName
		txtMailbox.ErrorProvider = Me.ErrorProvider

		' The list must be filled before SelectedItem is set below, because a domain that is not
		' in the items cannot be selected.
		PopulateDomainsList(msPostoffice)

		If Not String.IsNullOrEmpty(msPhoneNumber) Then
			Dim sMailbox As String
			Dim sDomain As String

			sMailbox = String.Empty
			If Data.ContainsKey("mailbox") Then
				sMailbox = CStr(Data("mailbox"))
			End If

			sDomain = String.Empty
			If Data.ContainsKey("domain") Then
				sDomain = CStr(Data("domain"))
			End If

			' The fields are filled only when both parts are present; otherwise msEmailAddress
			' stays Nothing and the boxes stay empty.
			If Not String.IsNullOrEmpty(sMailbox) And Not String.IsNullOrEmpty(sDomain) Then
				msEmailAddress = sMailbox & "@" & sDomain
				txtPhoneNumber.Text = msPhoneNumber
				txtMailbox.Text = sMailbox
				cmbDomains.SelectedItem = sDomain
			End If
		Else
			txtPhoneNumber.Focus()
		End If
	End Sub

	Private Function ValidatePhoneNumber(ByVal Text As String) As RestrictedInputTextBox.ValidationResult
		Dim Result As New RestrictedInputTextBox.ValidationResult

		' The anchors make empty text and any non-digit fail, so "0123" passes but "" or "+44"
		' does not.
		Result.Valid = System.Text.RegularExpressions.Regex.IsMatch(Text, "^\d+$")
		If Not Result.Valid Then
            Result.Message = "You must enter a valid phone number (digits only)."
		End If

		Return Result
	End Function

    Private Function ValidateMailboxName(ByVal Text As String) As RestrictedInputTextBox.ValidationResult
        Dim Result As New RestrictedInputTextBox.ValidationResult

		Result.Valid = Not String.IsNullOrEmpty(Text) And modMain.ValidName(Text)
		If Not Result.Valid Then
			Result.Message = "Must be a valid mailbox name."
		End If

		Return Result
	End Function

	Protected Overrides Function CanApplyChanges() As Boolean
		Dim Valid As Boolean = True

		' And, not AndAlso, runs both Validate calls, so each box shows its own error even when
		' the first one fails.
		Valid = txtPhoneNumber.Validate(Nothing) And txtMailbox.Validate(Nothing) And Valid

		Return Valid
	End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            Dim EmailAddress As String = txtMailbox.Text & "@" & cmbDomains.Text
            Dim bFormatLoadListView As Boolean = False

            If mbNew Then
                If AddSMSAddress(msPostoffice, txtPhoneNumber.Text, EmailAddress) = 0 Then
                    MessageBox.Show("Failed to add SMS address.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Success = False
                Else
                    msPhoneNumber = txtPhoneNumber.Text
                    msEmailAddress = EmailAddress
                    bFormatLoadListView = True
                    mbNew = False
                End If
            Else
                ' When neither value changed, nothing is saved and Success keeps the value the
                ' caller passed in.
                If txtPhoneNumber.Text <> msPhoneNumber Or EmailAddress <> msEmailAddress Then
                    If EditSMSAddress(msPostoffice, txtPhoneNumber.Text, EmailAddress) <> 0 Then
                        bFormatLoadListView = True
                        msPhoneNumber = txtPhoneNumber.Text
                        msEmailAddress = EmailAddress
                    Else
                        MessageBox.Show("Failed to edit SMS address.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Success = False
                    End If
                End If
            End If
            If bFormatLoadListView Then
                RefreshSubject()
                bFormatLoadListView = False
            End If
        Catch Ex As Exception
            Call BrateTecSnapIn.ReportSnapInException(Ex, Nothing)
            Success = False
        End Try
    End Sub

	Private Sub PopulateDomainsList(ByVal sPostoffice As String)
		' The find calls overwrite these fields with the found record, as the DomainName read
		' below shows, so the same filter values are set before the first search and again after
		' each result.
		Dim objMEDomainDS As New Domain
		With objMEDomainDS
			.Host = gHost
			.SetHost()
			.AccountName = sPostoffice
			.DomainName = ""
			.Status = -1
			.DomainRedirectionStatus = -1
			.DomainRedirectionHosts = ""
		End With

		If objMEDomainDS.FindFirstDomain() = 1 Then
			Do
				Me.cmbDomains.Items.Add(objMEDomainDS.DomainName)
				With objMEDomainDS
					.AccountName = sPostoffice
					.DomainName = ""
					.Status = -1
					.DomainRedirectionStatus = -1
					.DomainRedirectionHosts = ""
				End With
			Loop While objMEDomainDS.FindNextDomain() = 1
			' The first domain is preselected; if none is found the combo stays empty and the
			' built address ends in "@".
			Me.cmbDomains.SelectedIndex = 0
		End If
	End Sub

	''' <summary>
	''' Looks up a map whose source is this SMTP address, with Account and Scope left blank. If one
	''' exists, it warns the user with either the phone number or the account and destination it
	''' uses, and returns True.
	''' </summary>
	Private Function EmailAddressInUse(ByVal EmailAddress As String) As Boolean
		Dim objAddressMap As New AddressMap
		Dim sPhoneNumber As String

		With objAddressMap
			.Host = gHost
			.SetHost()
			.Account = ""
			.Scope = ""
			.DestinationAddress = ""
			.SourceAddress = "[SMTP:" & EmailAddress & "]"
		End With

		EmailAddressInUse = False
		If objAddressMap.GetAddressMap Then
            If objAddressMap.DestinationAddress.StartsWith("[SMS:") Then
                ' Strips the wrapper, for example "[SMS:12345]" becomes "12345".
                sPhoneNumber = objAddressMap.DestinationAddress.Replace("[SMS:", "").Replace("]", "")
                MessageBox.Show("The email address already exists and is being sent to " & sPhoneNumber, "Email Address In Use", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("The email address " & EmailAddress & " is already being used in postoffice " & objAddressMap.Account & " (mapped to: " & objAddressMap.DestinationAddress & ") and cannot be added.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        EmailAddressInUse = True
		End If
	End Function

	''' <summary>
	''' Returns 0 when the address is already in use or the add fails; otherwise it returns what
	''' AddAddressMap returns.
	''' </summary>
	Private Function AddSMSAddress(ByVal sPostoffice As String, ByVal PhoneNumber As String, ByVal EmailAddress As String) As Integer

        AddSMSAddress = 0
        If Not EmailAddressInUse(EmailAddress) Then
		Dim AddressMap As New AddressMap

		With AddressMap
			.Host = gHost
			.SetHost()
			.Account = sPostoffice
			.Scope = ""
			.DestinationAddress = "[SMS:" & PhoneNumber & "]"
			.SourceAddress = "[SMTP:" & EmailAddress & "]"
			AddSMSAddress = .AddAddressMap()
		End With
        End If
    End Function

    Private Function EditSMSAddress(ByVal sPostoffice As String, ByVal PhoneNumber As String, ByVal EmailAddress As String) As Integer
        EditSMSAddress = 0
        ' The check runs only when the email changes; otherwise this mapping's own existing record
        ' would be found and reported as in use.
        If Not msEmailAddress = EmailAddress Then
            If EmailAddressInUse(EmailAddress) Then
                Exit Function
            End If
        End If

        Dim AddressMap As New AddressMap

        With AddressMap
            .Host = gHost
            .SetHost()
            .Account = sPostoffice
            .Scope = ""
            ' The old record is located by the last saved phone and email, not the new ones, and
            ' EditAddressMap then rewrites it with the new pair while reusing the found Scope and
            ' Status.
            .DestinationAddress = "[SMS:" & msPhoneNumber & "]"
            .SourceAddress = "[SMTP:" & msEmailAddress & "]"
            EditSMSAddress = .GetAddressMap()
            If EditSMSAddress Then
                EditSMSAddress = .EditAddressMap(sPostoffice, "[SMTP:" & EmailAddress & "]", "[SMS:" & PhoneNumber & "]", .Scope, .Status)
            End If
        End With

    End Function

	Private Sub txtMailbox_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMailbox.TextChanged
		Me.Dirty = True
	End Sub

	Private Sub txtPhoneNumber_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPhoneNumber.TextChanged
		' Copies once per keystroke, then clears the flag so that only key-driven changes are
		' mirrored.
		If mCopyPhoneNumberToMailbox Then
			txtMailbox.Text = txtPhoneNumber.Text
			mCopyPhoneNumberToMailbox = False
		End If
		Me.Dirty = True
	End Sub

	Private Sub txtPhoneNumber_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPhoneNumber.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Only accepted keys update the copy flag. Pasted text is not filtered here, so
		' ValidatePhoneNumber catches any non-digits it brings in.
		If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 13 And KeyAscii <> 8 And KeyAscii <> 22 Then		'0-9 CR Backspace paste
			KeyAscii = 0
		Else
			If txtMailbox.Text = txtPhoneNumber.Text Then
				mCopyPhoneNumberToMailbox = True
			Else
				mCopyPhoneNumberToMailbox = False
			End If
		End If

		' A rejected key becomes Chr(0) and is marked Handled, so the text box never receives it.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

End Class
