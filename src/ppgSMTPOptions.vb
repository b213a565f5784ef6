''' <summary>
''' Property page for the SMTP service options of one host: local domain name, host name, DNS
''' servers, the sender address of notification mail, authentication methods and the drop folder.
''' Initialise reads the host key from the data dictionary, attaches validators to the text boxes,
''' loads the current values and uses edition and product version to decide which sections to show.
''' Every edit handler marks the page dirty and sets a restart flag. CanApplyChanges runs all four
''' validators. ApplyChanges then writes the values back to the host and warns that a restart is
''' needed when an edit was made.
''' </summary>
Friend Class ppgSMTPOptions
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Cleared at the start of Initialise and set by each change handler; ApplyChanges reads it to
    ''' decide whether to show the restart warning.
    ''' </summary>
    Dim mbServiceRestartNeeded As Boolean
    ''' <summary>
    ''' Host key taken from Data("host"); every setting is read from and written to this host.
    ''' </summary>
    Dim msHost As String
    ''' <summary>
    ''' Initialise sets exactly one of these three flags, testing Enterprise, then Professional,
    ''' then Standard; the Professional and Enterprise flags gate the authentication settings.
    ''' </summary>
    Dim EnterpriseInstalled As Boolean = False
    Dim ProfessionalInstalled As Boolean = False
    Dim StandardInstalled As Boolean = False

    ''' <summary>
    ''' Each edit handler on this page does the same two things: it marks the page dirty and records
    ''' that the SMTP service must be restarted for the change to take effect.
    ''' </summary>
    Private Sub chkCRAM_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCRAM.CheckStateChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub


    Private Sub chkNTLM_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNTLM.CheckStateChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub


    Private Sub chkPlain_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPlain.CheckStateChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub


    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        mbServiceRestartNeeded = False

        msHost = CStr(Data("host"))

        ' Each text box gets its own validator, and all four report problems through the page's
        ' single shared ErrorProvider.
        txtLocalDomainName.RestrictionFunction = AddressOf ValidateDomainName
        txtLocalDomainName.ErrorProvider = ErrorProvider

        txtHostname.RestrictionFunction = AddressOf ValidateDomainName
        txtHostname.ErrorProvider = ErrorProvider

        txtDNS.RestrictionFunction = AddressOf ValidateDNS
        txtDNS.ErrorProvider = ErrorProvider

        txtBadMailAddress.RestrictionFunction = AddressOf ValidateBadMailAddress
        txtBadMailAddress.ErrorProvider = ErrorProvider

        txtLocalDomainName.Text = modConfig.GetLocalDomainName(msHost)
        txtHostname.Text = modConfig.GetLocalHostName(msHost)
        txtDNS.Text = modConfig.GetSMTPLocalDNSServerList(msHost)
        txtBadMailAddress.Text = modConfig.GetSMTPBadMailAddress(msHost)

        ' Because the checks run in this order, a host that reports both Enterprise and
        ' Professional counts as Enterprise only.
        If IsEnterpriseInstalled(msHost) Then
            EnterpriseInstalled = True
        ElseIf IsProfessionalInstalled(msHost) Then
            ProfessionalInstalled = True
        Else
            StandardInstalled = True
        End If

        ' The authentication frame is shown from version 2 on, but only for Professional or
        ' Enterprise until version 9, after which every edition gets it; for example, version 5
        ' Standard leaves it hidden, while version 9 Standard shows it.
        If GetMMCProductVersion("") >= 2 Then
            If ProfessionalInstalled Or EnterpriseInstalled Or GetMMCProductVersion("") >= 9 Then
                frAuthentication.Visible = True
                chkNTLM.Checked = CylaTia.Administration.SMTPProtocol_Enabled("NTLM")
                chkCRAM.Checked = CylaTia.Administration.SMTPProtocol_Enabled("CRAM-MD5")
                chkPlain.Checked = CylaTia.Administration.SMTPProtocol_Enabled("PLAIN")
            End If
        End If

        'Drop Folder Settings
        If GetMMCProductVersion("") >= 7 Then
            ' Drop folder settings are loaded from version 7 on; on older versions the whole
            ' container is hidden instead.
            DropFolderEnabledCheckbox.Checked = GetSMTPDropFolderEnabled(msHost)
            DropFolderPathTextBox.Text = GetSMTPDropFolderPath(msHost)
        Else
            DropFolderSettingsContainer.Visible = False
        End If
    End Sub

    Private Function ValidateDomainName(ByVal Text As String) As RestrictedInputTextBox.ValidationResult
        Dim result As New RestrictedInputTextBox.ValidationResult
        ' VB's And does not short-circuit, so ValidDomain still runs on empty input, but the
        ' result is false either way; trimming makes a name of only spaces count as empty.
        result.Valid = Not String.IsNullOrEmpty(Text.Trim) And Domain.ValidDomain(Text.Trim(), modConfig.GetIPv6SupportEnabled("SMTP"))
        If Not result.Valid Then
            result.Message = "You must enter a valid domain name."
        End If
        Return result
    End Function

    Private Function ValidateDNS(ByVal Text As String) As RestrictedInputTextBox.ValidationResult
        Dim result As New RestrictedInputTextBox.ValidationResult
        ' Commas are rejected outright so the user is told to separate servers with spaces.
        ' Otherwise the text is split on spaces, blank entries are dropped, and each part is
        ' checked, stopping at the first bad one. For example, "a b" checks "a" and then "b",
        ' while empty text yields no parts and passes.
        result.Valid = Not Text.Contains(",")
        If Not result.Valid Then
            result.Message = "Invalid DNS server address. If you have multiple addresses, separate them with a space."
        Else
            For Each dns As String In Text.Split(" ".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
                If Not Domain.ValidDomain(dns, modConfig.GetIPv6SupportEnabled("SMTP")) Then
                    result.Valid = False
                    result.Message = String.Format("Invalid DNS server address: {0}", dns)
                    Exit For
                End If
            Next
        End If
        Return result
    End Function

    Private Function ValidateBadMailAddress(ByVal Text As String) As RestrictedInputTextBox.ValidationResult
        Dim result As New RestrictedInputTextBox.ValidationResult
        ' Three checks run in turn and the first failure wins: the address must be non-empty, then
        ' well formed, then match an address configured in a local domain through
        ' SMTPMappingExists. The empty-field message suggests postmaster at whatever the local
        ' domain box currently holds.
        result.Valid = Not String.IsNullOrEmpty(Text)
        If Not result.Valid Then
            result.Message = String.Format("You need to enter the sender email address of notification messages (usually postmaster@{0}).", txtLocalDomainName.Text)
        Else
            result.Valid = ValidEmail(Text)
            If Not result.Valid Then
                result.Message = "The notification sender email address is not valid."
            Else
                result.Valid = SMTPMappingExists(txtBadMailAddress.Text, String.Empty, String.Empty, "")
                If Not result.Valid Then
                    result.Message = "The notification email address must be a valid address that has been configured for one of the local domains hosted within this CylaTia server."
                End If
            End If
        End If

        Return result
    End Function

    Protected Overrides Function CanApplyChanges() As Boolean
        Dim result As Boolean = True

        ' And does not short-circuit here, so all four Validate calls run and every invalid box
        ' shows its error at once, not just the first one.
        result = (txtLocalDomainName.Validate(Nothing) And _
                  txtHostname.Validate(Nothing) And _
                  txtDNS.Validate(Nothing) And _
                  txtBadMailAddress.Validate(Nothing)) And _
                 result

        Return result
    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            ' Domain and host names are saved trimmed, matching how they were validated, while the
            ' DNS list and notification address are saved as typed.
            SetLocalDomainName(txtLocalDomainName.Text.Trim(), msHost)
            SetLocalHostName(txtHostname.Text.Trim(), msHost)
            SetSMTPLocalDNSServerList(txtDNS.Text, msHost)
            SetSMTPBadMailAddress(txtBadMailAddress.Text, msHost)

            Dim nVersion As Integer
            nVersion = GetCylaTiaProductVersion(msHost)
            ' This uses the same gating as the authentication frame in Initialise, but with the
            ' version read from the host. CRAM-MD5 and PLAIN are each written twice: once as a
            ' boolean through the Administration API and once as 1 or 0 through a second setter.
            If nVersion >= 2 Then
                If ProfessionalInstalled Or EnterpriseInstalled Or nVersion >= 9 Then
                    CylaTia.Administration.SetSMTPProtocolEnabled("NTLM", chkNTLM.Checked)
                    CylaTia.Administration.SetSMTPProtocolEnabled("CRAM-MD5", chkCRAM.Checked)
                    SetCRAMMD5Enabled(IIf(chkCRAM.Checked, 1, 0), msHost)
                    CylaTia.Administration.SetSMTPProtocolEnabled("PLAIN", chkPlain.Checked)
                    SetPlainEnabled(IIf(chkPlain.Checked, 1, 0), msHost)
                End If
            End If

            'Drop Folder Settings
            SetSMTPDropFolderEnabled(DropFolderEnabledCheckbox.Checked, msHost)

            ' The warning is shown only if a change handler fired since Initialise.
            If mbServiceRestartNeeded Then
                ShowMessageboxForPropertyPage(Me.Page, "The changes you have made require a restart of the SMTP service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch e As Exception
            ' Settings written before the failing call stay written; setting Success to False
            ' tells the caller the apply failed.
            BrateTecSnapIn.ReportSnapInException(e, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub txtBadMailAddress_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtBadMailAddress.TextChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub txtDNS_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtDNS.TextChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub txtHostname_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtHostname.TextChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub txtLocalDomainName_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtLocalDomainName.TextChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub DropFolderEnabledCheckbox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DropFolderEnabledCheckbox.CheckedChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub


End Class
