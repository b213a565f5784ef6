' Shows and saves the SMTP security settings of one mail host as a property page. Initialise takes
' the host name from the page data, then reads each setting through modConfig and the other
' getters into the controls. While it loads, the change handlers mark the page dirty and may raise
' the restart flag, so the flag is cleared once loading ends. CanApplyChanges checks the numeric
' boxes that are in use, and ApplyChanges then writes every setting back for the same host. The
' welcome text and the recipient limits are only written when their checkbox is ticked.
Imports CylaTia.Administration
Friend Class ppgSecurityv2
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Cleared at the end of Initialise, after the loaded values have fired the change handlers.
    ''' The restart warning appears on apply once any change that needs a restart has been made.
    ''' </summary>
    Private mbServiceRestartNeeded As Boolean

    ''' <summary>
    ''' The welcome text box is only editable while the alternate welcome is chosen, and Initialise
    ''' sets the same state directly after loading.
    ''' </summary>
    Private Sub chkAlternateWelcome_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAlternateWelcome.CheckStateChanged
        Dirty = True
        Me.txtWelcome.Enabled = Me.chkAlternateWelcome.Checked
    End Sub

    Private Sub chkDisableCatchalls_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDisableCatchalls.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub chkHideIP_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkHideIP.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkOneCatchallPerEmail_Click()
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub chkLocalMustAuthenticate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    ''' <summary>
    ''' Ticking this enables the maximum-recipients box, and CanApplyChanges only validates that box
    ''' while this is ticked.
    ''' </summary>
    Private Sub chkRestrictRecipients_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRestrictRecipients.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
        Me.txtMaxRecipients.Enabled = Me.chkRestrictRecipients.Checked
    End Sub


    Private Sub chkTarpit_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTarpit.CheckStateChanged
        Dirty = True
    End Sub


    Private Sub chkValidSender_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkValidSender.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub


    Private Sub chkResolveSender_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkResolveSender.CheckStateChanged
        Dirty = True
    End Sub


    ''' <summary>
    ''' Host name from the page data, set first in Initialise. Every read and write, and the host
    ''' passed to the editor dialogs, depends on Initialise having run.
    ''' </summary>
    Private msHost As String

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        msHost = Data("host")

        ' The edition decides whether the PTR list gets a third option, so the list holds either
        ' two or three entries.
        Dim nEdition As CylaTiaEdition = modLicense.GetCylaTiaEdition(msHost)

        Me.lstRequirePTR.Items.Clear()
        Me.lstRequirePTR.Items.Add("Never reject senders")
        Me.lstRequirePTR.Items.Add("Reject senders without PTR")
        If nEdition >= CylaTiaEdition.Enterprise Then
            Me.lstRequirePTR.Items.Add("Refer to System Spam Filter")
        End If

        ' Attempts and maximum recipients are limited to positive integers up to 300. The per-hour
        ' limit gets the same integer rule but no maximum here.
        Me.txtAttempts.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, Me.ErrorProvider)
        Me.txtAttempts.MaximumValue = 300
        Me.txtMaxRecipients.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, Me.ErrorProvider)
        Me.txtMaxRecipients.MaximumValue = 300
        Me.txtRecipientsPerHourLimit.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, Me.ErrorProvider)

        chkResolveSender.Checked = GetSMTPResolveSender(msHost) = 1

        ' Two checkboxes map onto a stored value of 0, 1 or 2: 0 means no sender check, 1 means a
        ' valid sender is required, and 2 means a valid sender address is also required. Any other
        ' stored value is shown as 0, and ApplyChanges writes the same mapping back.
        Select Case modConfig.GetSenderMustbeValid(msHost)
            Case 1
                chkValidSender.Checked = True
                chkValidSenderAddress.Enabled = True
                chkValidSenderAddress.Checked = False
            Case 2
                chkValidSender.Checked = True
                chkValidSenderAddress.Enabled = True
                chkValidSenderAddress.Checked = True
            Case Else
                chkValidSender.Checked = False
                chkValidSenderAddress.Enabled = False
                chkValidSenderAddress.Checked = False
        End Select

        ' Only 1 and 2 are kept as they are. Any other stored value becomes 0, and that 0 is
        ' written back on apply.
        Select Case modConfig.GetLocalMustAuthenticate(msHost)
            Case 1
                mnAddressSpoofing = 1
            Case 2
                mnAddressSpoofing = 2
            Case Else
                mnAddressSpoofing = 0
        End Select

        ' The welcome setting counts as on only when its stored value is 2, which matches the 2 or
        ' 0 that ApplyChanges writes.
        chkAlternateWelcome.Checked = (modConfig.GetWelcomeEnabled(msHost) = 2)
        txtWelcome.Enabled = chkAlternateWelcome.Checked

        chkHideIP.Checked = (GetHideHeaderAddresses(msHost) = 1)
        txtWelcome.Text = GetSMTPWelcomeMessage(msHost)
        chkAllowDomainLiterals.Checked = (GetAllowDomainLiterals(msHost) = 1)
        chkDisableCatchalls.Checked = (GetDisableCatchalls(msHost) = 1)
        txtAttempts.Text = GetMaximumConversationErrors(msHost)
        chkTarpit.Checked = (GetAutobanEnabled(msHost) = 1)

        ' PTR RECORD CHECK
        Select Case modConfig.GetRequirePTR(msHost)
            ' List index equals the stored value. A stored 2 on an edition whose list has only two
            ' entries falls back to index 0, so applying then stores 0.
            Case 1
                lstRequirePTR.SelectedIndex = 1
            Case 2
                If lstRequirePTR.Items.Count > 2 Then
                    lstRequirePTR.SelectedIndex = 2
                Else
                    lstRequirePTR.SelectedIndex = 0
                End If
            Case Else
                lstRequirePTR.SelectedIndex = 0
        End Select

        chkRestrictRecipients.Checked = (GetRestrictRecipients(msHost) = 1)
        txtMaxRecipients.Enabled = chkRestrictRecipients.Checked
        txtMaxRecipients.Text = modConfig.GetMaximumRecipients(msHost)

        ' Recipient-per-hour controls need product version 5 or later and are hidden otherwise.
        ' The EHLO blocking frame needs version 9 or later.
        Dim MEVersion As Integer = modConfig.GetCylaTiaProductVersion(msHost)

        If MEVersion >= 5 Then
            chkLimitRecipientsPerHour.Checked = modConfig.GetRecipientLimitPerHourEnabled(msHost) = 1
            txtRecipientsPerHourLimit.Enabled = chkLimitRecipientsPerHour.Checked
            txtRecipientsPerHourLimit.Text = modConfig.GetRecipientLimitPerHour(msHost)
        Else
            chkLimitRecipientsPerHour.Visible = False
            txtRecipientsPerHourLimit.Visible = False
        End If

        If MEVersion >= 9 Then
            frEHLOBlocking.Visible = True
        Else
            frEHLOBlocking.Visible = False
        End If

        ' Only changes the user makes after loading should trigger the restart warning.
        mbServiceRestartNeeded = False

    End Sub

    ''' <summary>
    ''' VB's And evaluates both sides, so each Validate call runs even after an earlier box has
    ''' failed. That way every invalid box reports its error at once. Boxes whose checkbox is
    ''' unticked are not checked.
    ''' </summary>
    Protected Overrides Function CanApplyChanges() As Boolean
        CanApplyChanges = True

        CanApplyChanges = txtAttempts.Validate And CanApplyChanges
        If chkRestrictRecipients.Checked Then
            CanApplyChanges = txtMaxRecipients.Validate And CanApplyChanges
        End If
        If chkLimitRecipientsPerHour.Checked Then
            CanApplyChanges = txtRecipientsPerHourLimit.Validate And CanApplyChanges
        End If

    End Function

    ''' <summary>
    ''' Any exception is reported and skips the remaining writes, but settings already written stay
    ''' saved. Success is then set to False.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        ' Settings are written one by one in this order. A failure partway leaves the earlier
        ' writes saved and the later ones unwritten.
        Try
            SetSMTPResolveSender(IIf(Me.chkResolveSender.Checked, 1, 0), msHost)

            ' For example, with both boxes ticked this stores 2. With only the first ticked it
            ' stores 1. If the first box is unticked it stores 0, whatever the second box shows.
            If chkValidSender.Checked And chkValidSenderAddress.Checked Then
                SetSenderMustbeValid(2, msHost)
            ElseIf chkValidSender.Checked Then
                SetSenderMustbeValid(1, msHost)
            Else
                SetSenderMustbeValid(0, msHost)
            End If

            ' The address-spoofing value comes from the field set in Initialise or left by the
            ' spoofing dialog, not from a control on this page.
            SetLocalMustAuthenticate(mnAddressSpoofing, msHost)

            SetHideHeaderAddresses(IIf(Me.chkHideIP.Checked, 1, 0), msHost)
            SetWelcomeEnabled(IIf(Me.chkAlternateWelcome.Checked, 2, 0), msHost)
            ' While the alternate welcome is off, the stored message text is left unchanged.
            If chkAlternateWelcome.Checked Then
                SetSMTPWelcomeMessage(txtWelcome.Text, msHost)
            End If
            SetMaximumConversationErrors(txtAttempts.Text, msHost)
            SetDisableCatchalls(IIf(Me.chkDisableCatchalls.Checked, 1, 0), msHost)
            SetAllowDomainLiterals(IIf(Me.chkAllowDomainLiterals.Checked, 1, 0), msHost)

            SetAutobanEnabled(IIf(Me.chkTarpit.Checked, 1, 0), msHost)
            ' The selected index is written directly as 0, 1 or 2. No selection (index -1) is
            ' written as 0.
            Select Case lstRequirePTR.SelectedIndex
                Case 1
                    modConfig.SetRequirePTR(1, msHost)
                Case 2
                    modConfig.SetRequirePTR(2, msHost)
                Case Else
                    modConfig.SetRequirePTR(0, msHost)
            End Select
            SetRestrictRecipients(IIf(Me.chkRestrictRecipients.Checked, 1, 0), msHost)
            ' While the restriction is off, the stored maximum stays as it was.
            If chkRestrictRecipients.Checked Then
                modConfig.SetMaximumRecipients(txtMaxRecipients.Text, msHost)
            End If

            ' The version is read again here, so the per-hour settings are skipped on hosts older
            ' than version 5, the same rule Initialise used to hide them.
            If modConfig.GetCylaTiaProductVersion(msHost) >= 5 Then
                modConfig.SetRecipientLimitPerHourEnabled(IIf(Me.chkLimitRecipientsPerHour.Checked, 1, 0), msHost)
                If chkLimitRecipientsPerHour.Checked Then
                    modConfig.SetRecipientLimitPerHour(Me.txtRecipientsPerHourLimit.Text, msHost)
                End If
            End If

            ' Shown only after all writes have succeeded. If an exception skips it, Success is set
            ' to False instead.
            If mbServiceRestartNeeded Then
                modMain.ShowMessageboxForPropertyPage(Me.Page, "The changes you have made require a restart of the SMTP service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub txtAttempts_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAttempts.TextChanged
        Dirty = True
    End Sub

    Private Sub txtAttempts_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAttempts.KeyPress
        ' Accepts only the digits 0 to 9 (codes 48 to 57), Enter (13) and Backspace (8). For
        ' example "a" is code 97, which is above 57, so it becomes 0, and setting Handled stops
        ' the text box from taking the key.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < 48 Or KeyAscii > 57) And Not (KeyAscii = 13) And Not (KeyAscii = 8) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Unlike the attempts box, editing the maximum recipients also calls for a service restart.
    ''' </summary>
    Private Sub txtMaxRecipients_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxRecipients.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub


    ''' <summary>
    ''' Same digit, Enter and Backspace filter as the attempts box.
    ''' </summary>
    Private Sub txtMaxRecipients_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxRecipients.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < 48 Or KeyAscii > 57) And Not (KeyAscii = 13) And Not (KeyAscii = 8) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtWelcome_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWelcome.TextChanged
        Dirty = True
    End Sub


    Private Sub chkAllowDomainLiterals_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAllowDomainLiterals.CheckStateChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' The editor gets only the host. ApplyChanges writes no literal list, and the page is not
    ''' marked dirty here.
    ''' </summary>
    Private Sub cmdExtraDomain_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExtraDomain.Click
        frmDomainLiterals.SetLiterals(msHost)
    End Sub

    ''' <summary>
    ''' The per-hour box is enabled only while its checkbox is ticked, which is also when
    ''' CanApplyChanges validates it.
    ''' </summary>
    Private Sub chkLimiRecipientsPerHour_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLimitRecipientsPerHour.CheckedChanged
        Dirty = True
        mbServiceRestartNeeded = True
        Me.txtRecipientsPerHourLimit.Enabled = chkLimitRecipientsPerHour.Checked
    End Sub
    ''' <summary>
    ''' Same digit, Enter and Backspace filter as the other numeric boxes.
    ''' </summary>
    Private Sub txtRecipientsPerHourLimit_KeyPress(ByVal sender As System.Object, ByVal EventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRecipientsPerHourLimit.KeyPress
        Dim KeyAscii As Short = Asc(EventArgs.KeyChar)
        If (KeyAscii < 48 Or KeyAscii > 57) And Not (KeyAscii = 13) And Not (KeyAscii = 8) Then
            KeyAscii = 0
        End If
        EventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            EventArgs.Handled = True
        End If
    End Sub

    Private Sub cboAddressSpoofing_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    ''' <summary>
    ''' Holds the local-authentication value 0, 1 or 2 between Initialise, the spoofing dialog and
    ''' ApplyChanges.
    ''' </summary>
    Private mnAddressSpoofing As Integer

    ''' <summary>
    ''' The page is marked dirty only when the dialog returns True. Note that the restart flag is
    ''' not raised here.
    ''' </summary>
    Private Sub cmdSpoofing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpoofing.Click
        If frmAddressSpoofing.SetAddressSpoofing(mnAddressSpoofing) Then
            Dirty = True
        End If
    End Sub
    Private Sub txtRecipientsPerHourLimit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRecipientsPerHourLimit.TextChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Any change of PTR policy, including the selection made while loading, sets the restart flag.
    ''' </summary>
    Private Sub lstRequirePTR_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRequirePTR.SelectedIndexChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub ppgSecurityv2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' EHLO block entries for this host are edited in the separate address dialog with the "EHLO"
    ''' type. Nothing is written by this page's apply.
    ''' </summary>
    Private Sub cmdConfigureEHLOBlocks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfigureEHLOBlocks.Click
        frmHam.EditAddresses(msHost, "EHLO")
    End Sub

    ''' <summary>
    ''' Runs alongside the CheckStateChanged handler of the same box. That handler does the dirty
    ''' and restart marking, and this one only enables the address option.
    ''' </summary>
    Private Sub chkValidSender_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkValidSender.CheckedChanged

        Me.chkValidSenderAddress.Enabled = Me.chkValidSender.Checked

    End Sub

    ''' <summary>
    ''' Switching between stored values 1 and 2 needs a service restart, just as turning the sender
    ''' check on or off does.
    ''' </summary>
    Private Sub chkValidSenderAddress_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkValidSenderAddress.CheckedChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub
End Class
