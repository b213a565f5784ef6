''' <summary>
''' Loads one host's SMTP relay, POP-before-SMTP and relay-authentication settings into a property
''' page, tracks edits and writes them back. Initialise reads each setting from modConfig for the
''' host named in Data("host"). It keeps the authentication method, username and password in fields,
''' because a separate dialog edits them rather than controls on the page. The check-state handlers
''' mark the page dirty and enable dependent controls only while their parent option is on.
''' CanApplyChanges validates the POP-before-SMTP time, then ApplyChanges may show an open-relay
''' warning, saves every value and says when a service restart is needed.
''' </summary>
Friend Class ppgAuthentication
	Inherits GenericPropertyPageControl
    ''' <summary>
    ''' Set by changes that take effect only after the SMTP service restarts; ApplyChanges reads it
    ''' to decide whether to show the restart message.
    ''' </summary>
    Private mbServiceRestartNeeded As Boolean
    Private mbPOPRestartNeeded As Boolean
    ''' <summary>
    ''' Armed by Initialise and whenever relay-for-IP is checked; ApplyChanges clears it once the
    ''' user accepts the warning, so the warning is not repeated until it is armed again.
    ''' </summary>
    Private mbRelayWarning As Boolean
    Private mnAuthenticationMethod As Integer
    Private msUsername As String
    Private msPassword As String
    Private msHost As String

    Private Sub chkAllowRelay_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAllowRelay.CheckStateChanged
        Dirty = True

        Dim nEnabled As Boolean = chkAllowRelay.Checked

        ' Unchecking relay after the initial load asks frmRelayWarning to confirm. If TurnOffRelay
        ' returns False, the box is checked again, which raises this event once more, and the
        ' relay sub-options stay enabled.
        If Not nEnabled And Not Initialising Then
            nEnabled = Not frmRelayWarning.TurnOffRelay()
            chkAllowRelay.Checked = nEnabled
        End If

        chkRelayForAuthenticated.Enabled = nEnabled
        chkRelayforIP.Enabled = nEnabled
        chkRelayforLocal.Enabled = nEnabled
        chkPOPBeforeSMTP.Enabled = nEnabled
        Label2.Enabled = nEnabled
        Label3.Enabled = nEnabled

        ' The time box follows the POP-before-SMTP box alone and ignores whether relay is on.
        txtTime.Enabled = chkPOPBeforeSMTP.Checked
        Label4.Enabled = txtTime.Enabled
        Label5.Enabled = txtTime.Enabled

        ' These buttons are updated only when their option is checked; an unchecked option's
        ' button keeps the disabled state its own handler gave it.
        If chkRelayForAuthenticated.Checked = True Then cmdAuthenticationMethod.Enabled = nEnabled And chkRelayForAuthenticated.Checked
        If chkRelayforIP.Checked = True Then cmdIPs.Enabled = nEnabled And chkRelayforIP.Checked
    End Sub

    Private Sub chkAuthentication_Click()
        Dirty = True
    End Sub

    Private Sub chkRelayForAuthenticated_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRelayForAuthenticated.CheckStateChanged
        Dirty = True
        cmdAuthenticationMethod.Enabled = chkRelayForAuthenticated.Checked And chkAllowRelay.Checked
    End Sub

    Private Sub chkRelayforIP_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRelayforIP.CheckStateChanged
        Dirty = True
        cmdIPs.Enabled = chkRelayforIP.Checked And chkAllowRelay.Checked
        ' Checking relay-for-IP arms the open-relay warning again for the next apply.
        If chkRelayforIP.Checked Then mbRelayWarning = True
    End Sub

    Private Sub chkRelayforLocal_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRelayforLocal.CheckStateChanged
        Dirty = True
    End Sub

	Private Sub chkResolveSender_Click()
		Dirty = True
	End Sub

	Private Sub chkSMTPBindAll_Click()
		Dirty = True
		mbServiceRestartNeeded = True
	End Sub

    Private Sub cmdAuthenticationMethod_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAuthenticationMethod.Click
        Dim nAuthenticationMethod As Integer
        Dim sUsername As String = msUsername
        Dim sPassword As String = msPassword

        ' The dialog works on local copies, so the fields, the dirty flag and the restart flag
        ' change only when it returns a method above zero; zero or less counts as a cancel.
        nAuthenticationMethod = frmAuthenticationMethod.GetAuthentication(mnAuthenticationMethod, sUsername, sPassword)

        If nAuthenticationMethod > 0 Then
            msUsername = sUsername
            msPassword = sPassword
            mnAuthenticationMethod = nAuthenticationMethod
            Dirty = True
            mbServiceRestartNeeded = True
        End If
    End Sub

    Private Sub cmdIPs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIPs.Click
        frmAccessControl.SetIPs(msHost)
    End Sub

	Private Sub cmdSMTPAccessControl_Click()
        Dim sService As String = "SMTP"
        frmAccessControl.SetAccess(sService, msHost)
    End Sub

    Protected Overloads Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        mbServiceRestartNeeded = False
        mbPOPRestartNeeded = False
        mbRelayWarning = True
        ' The dictionary indexer throws KeyNotFoundException if Data has no "host" entry.
        msHost = CStr(Data("host"))

        txtTime.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)

        ' Each setting is stored as an integer where 1 means on and any other value means off.
        Dim nAllowRelay As Boolean = modConfig.GetSMTPRelay(msHost) = 1

        chkAllowRelay.Checked = nAllowRelay
        cmdAuthenticationMethod.Enabled = nAllowRelay And (modConfig.GetSMTPRelayForAuthenticated(msHost) = 1)
        cmdIPs.Enabled = nAllowRelay And (modConfig.GetSMTPRelayforPrivileged(msHost) = 1)
        chkRelayForAuthenticated.Checked = (modConfig.GetSMTPRelayForAuthenticated(msHost) = 1)
        chkRelayforIP.Checked = (modConfig.GetSMTPRelayforPrivileged(msHost) = 1)
        chkRelayforLocal.Checked = (modConfig.GetSMTPRelayforLocalSender(msHost) = 1)
        chkPOPBeforeSMTP.Checked = (modConfig.GetPOPBeforeSMTP(msHost) = 1)

		txtTime.Text = CStr(modConfig.GetPOPBeforeSMTPTime(msHost))
        txtTime.Enabled = chkPOPBeforeSMTP.Checked

        Label4.Enabled = txtTime.Enabled
        Label5.Enabled = txtTime.Enabled

        msUsername = modConfig.GetSMTPAuthenticationUsername(msHost)
        msPassword = modConfig.GetSMTPAuthenticationPassword(msHost)
        mnAuthenticationMethod = modConfig.GetSMTPAuthenticationMethod(msHost)
    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean
        Dim nCanApply As Boolean = True

        ' The time is checked only when POP-before-SMTP is on, which matches ApplyChanges saving
        ' the time only in that case.
        If chkPOPBeforeSMTP.Checked Then nCanApply = txtTime.Validate(Nothing) And nCanApply

        Return nCanApply
    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            ' The warning appears only when relay-for-IP is checked, the warning is armed and the
            ' host's default relay access authorization is 1. Answering No arms it again and
            ' reports failure before any setting is written.
            If chkRelayforIP.Checked = True And mbRelayWarning = True And CylaTia.Administration.modConfig.GetDefaultRelayAccessAuthorization(msHost) = 1 Then
                mbRelayWarning = False
                If MessageBox.Show("You have chosen to open your mail server for relay by granting all computers access to your " & vbNewLine & "mail server (apart from ones you have specificied). This will cause your server to be abused by spammers " & vbNewLine & "if it is connected to the Internet. Are you sure you wish to do this?", "Warning!", MessageBoxButtons.YesNo, MessageBoxIcon.Hand) = System.Windows.Forms.DialogResult.No Then
                    mbRelayWarning = True
                    Success = False
                    Exit Sub
                End If
            End If

            ' Each checkbox is saved as 1 when checked and 0 otherwise.
            modConfig.SetSMTPRelay(CInt(IIf(chkAllowRelay.Checked, 1, 0)), msHost)
            modConfig.SetSMTPRelayForAuthenticated(CInt(IIf(chkRelayForAuthenticated.Checked, 1, 0)), msHost)
            modConfig.SetSMTPRelayforPrivileged(CInt(IIf(chkRelayforIP.Checked, 1, 0)), msHost)
            modConfig.SetSMTPRelayforLocalSender(CInt(IIf(chkRelayforLocal.Checked, 1, 0)), msHost)
            modConfig.SetPOPBeforeSMTP(CInt(IIf(chkPOPBeforeSMTP.Checked, 1, 0)), msHost)
            ' CInt runs on the text here, so an entry that CInt cannot convert throws and ends up
            ' in the Catch.
            If chkPOPBeforeSMTP.Checked Then modConfig.SetPOPBeforeSMTPTime(CInt(txtTime.Text), msHost)
            modConfig.SetSMTPAuthenticationMethod(mnAuthenticationMethod, msHost)
            modConfig.SetSMTPAuthenticationUsername(msUsername, msHost)
            modConfig.SetSMTPAuthenticationPassword(msPassword, msHost)

            If mbServiceRestartNeeded Then
                ' When mbPOPRestartNeeded is False, both IIf calls give "", so the text reads
                ' "restart of the SMTP service". When it is True, the text reads "SMTP and POP
                ' services".
                Dim sMessage As String = String.Format("The changes you have made require a restart of the SMTP{0} service{1} before they become active.", IIf(mbPOPRestartNeeded, " and POP", ""), IIf(mbPOPRestartNeeded, "s", ""))
                modMain.ShowMessageboxForPropertyPage(Page, sMessage, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Settings written before the exception stay saved; the page reports failure and
            ' passes the exception on for reporting.
            Success = False
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

	Private Sub chkPOPBeforeSMTP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPOPBeforeSMTP.CheckedChanged
		Dirty = True
		' A restart is flagged only for user changes, not for the value set during load.
		If Not Initialising Then mbServiceRestartNeeded = True
		txtTime.Enabled = chkPOPBeforeSMTP.Checked
		Label4.Enabled = txtTime.Enabled
		Label5.Enabled = txtTime.Enabled
	End Sub

	Private Sub txtTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTime.TextChanged
		Dirty = True
	End Sub

End Class
