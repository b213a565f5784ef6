''' <summary>
''' A property page that loads one host's delivery settings from modConfig into its controls, tracks
''' edits, validates them and writes them back. The settings cover retry intervals, failed-message
''' lifetime, delay notifications, NDR handling and a limit on outbound connections. Initialise runs
''' first and stores the host used by every later read and write. The control event handlers set
''' Dirty, and CanApplyChanges must pass before ApplyChanges converts the text with CInt.
''' ServiceRestartRequired is cleared at the end of Initialise, set by the NDR copy and
''' NDR-in-inbound handlers, and read by ApplyChanges to decide whether to show a restart notice.
''' </summary>
Friend Class ppgDelivery
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Host key taken from Initialise and passed to each modConfig getter and setter, so all reads
    ''' and writes on this page target the same host.
    ''' </summary>
    Private msHost As String

    ''' <summary>
    ''' Becomes true when the NDR copy settings or the NDR-in-inbound box change after loading;
    ''' ApplyChanges then shows a restart notice.
    ''' </summary>
    Private ServiceRestartRequired As Boolean = False
    
    Private Sub chkOneRetry_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOneRetry.CheckStateChanged
        Dirty = True
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' The Dictionary indexer throws KeyNotFoundException when "host" is absent, so the caller
        ' must always supply it.
        msHost = Data("host")

        ' These five boxes share the positive-integer restriction and one ErrorProvider; they are
        ' the boxes CanApplyChanges checks with Validate.
        txtFirstRetry.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
        txtSecondRetry.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
        txtThirdRetry.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
        txtOtherRetries.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
        txtLimitConnections.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)

        ' The copy-to box uses ValidateCopyToAddress as its check instead of a common restriction.
        txtNDRCopyTo.RestrictionFunction = AddressOf ValidateCopyToAddress
        txtNDRCopyTo.ErrorProvider = ErrorProvider

        txtFirstRetry.Text = modConfig.GetFirstRetryInterval(msHost)
        txtSecondRetry.Text = modConfig.GetSecondRetryInterval(msHost)
        txtThirdRetry.Text = modConfig.GetThirdRetryInterval(msHost)
        txtOtherRetries.Text = modConfig.GetSubsequentRetryInterval(msHost)

        txtFailedMessageLifetime.Text = modConfig.GetFailedMessageLifeTime(msHost)

        Dim DelayGeneration As Integer = modConfig.GetSMTPDelayGeneration(msHost)
        ' Stored code 0 selects sending delays, 1 selects never, and 2 selects sending with the
        ' one-notification box ticked. Any other value leaves the option buttons as they were.
        Select Case DelayGeneration

            Case 0 ' Default delay notifications
                optSendDelay.Checked = True

            Case 1 ' Never
                optNoDelay.Checked = True

            Case 2 ' Send one notification
                optSendDelay.Checked = True
                chkOneRetry.Checked = True

        End Select

        txtDelayTime.Text = modConfig.GetSMTPDelayTime(msHost)
        ' Mirrors the option-button handlers, so the delay time and one-notification boxes start
        ' disabled when "never" is selected.
        txtDelayTime.Enabled = Not optNoDelay.Checked
        chkOneRetry.Enabled = Not optNoDelay.Checked

        Dim iNDRGeneration As Integer = modConfig.GetSMTPNDRGeneration(msHost)

        ' NDR code 1 ticks the no-NDR box and 3 ticks the authenticated-only box. Any other value
        ' leaves both unticked, which ApplyChanges writes back as 0.
        chkNoNDR.Checked = (iNDRGeneration = 1)
        OnlyGenerateNDRsForAuthenticatedSendersCheckBox.Checked = (iNDRGeneration = 3)

        chkNDRInInbound.Checked = modConfig.GetSMTPNDRsInInbound(msHost) = 1

        txtNDRCopyTo.Text = modConfig.GetNDRCopyTo(msHost)

        ' The copy box is ticked only when a stored address exists. This matches ApplyChanges,
        ' which stores "" whenever the box is unticked.
        If txtNDRCopyTo.Text.Length > 0 Then
            chkNDRCopy.Checked = True
        Else
            chkNDRCopy.Checked = False
        End If


        chkLimitConnections.Checked = modConfig.GetRestrictConcurrentOutbound(msHost) = 1
        txtLimitConnections.Text = modConfig.GetConcurrentOutboundLimit(msHost)
        ' Setting Checked and Text above fires the change handlers, which can set this flag.
        ' Clearing it here means only edits made after loading trigger the restart notice.
        ServiceRestartRequired = False

    End Sub

    Private Sub optNoDelay_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNoDelay.CheckedChanged
        Dirty = True
        txtDelayTime.Enabled = Not optNoDelay.Checked
        chkOneRetry.Enabled = Not optNoDelay.Checked
    End Sub

    Private Sub optSendDelay_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optSendDelay.CheckedChanged
        Dirty = True
        txtDelayTime.Enabled = optSendDelay.Checked
        chkOneRetry.Enabled = optSendDelay.Checked
    End Sub

    ''' <summary>
    ''' VB's And does not short-circuit, so every operand is evaluated and each box shows its own
    ''' error. For example, if the first retry box fails, the second, third and other boxes are
    ''' still validated.
    ''' </summary>
    Protected Overrides Function CanApplyChanges() As Boolean
        Dim Valid As Boolean = True

        Valid = txtFirstRetry.Validate(Nothing) And _
                txtSecondRetry.Validate(Nothing) And _
                txtThirdRetry.Validate(Nothing) And _
                txtOtherRetries.Validate(Nothing) And Valid

        ' The limit and copy-to boxes are validated only when their check boxes are ticked. This
        ' matches ApplyChanges, which writes the limit only then and stores "" as the copy-to
        ' address when its box is unticked.
        If chkLimitConnections.Checked Then
            Valid = Valid And txtLimitConnections.Validate(Nothing)
        End If

        If chkNDRCopy.Checked Then
            Valid = Valid And txtNDRCopyTo.Validate(Nothing)
        End If

        Dim iNumber As Integer
        ' The lifetime and delay boxes have no restriction settings, so TryParse is their only
        ' check here. "12" passes, while "" or "99999999999" (too large for Integer) fails. The
        ' delay box is checked only when sending delays, the only case in which ApplyChanges
        ' writes it.
        Valid = Integer.TryParse(txtFailedMessageLifetime.Text, iNumber) And Valid
        If optSendDelay.Checked Then Valid = Integer.TryParse(txtDelayTime.Text, iNumber) And Valid

        Return Valid

    End Function

    ''' <summary>
    ''' Returns invalid with a prompt for null or empty text. Otherwise the result of ValidEmail
    ''' decides, with its own message on failure.
    ''' </summary>
    Private Function ValidateCopyToAddress(ByVal Text As String) As RestrictedInputTextBox.ValidationResult
        Dim result As New RestrictedInputTextBox.ValidationResult

        result.Valid = Not String.IsNullOrEmpty(Text)

        If Not result.Valid Then
            result.Message = String.Format("You need to enter a valid email address to send the NDR copies to")
        Else
            result.Valid = ValidEmail(Text)

            If Not result.Valid Then
                result.Message = "The email address for the NDR copy is not valid."
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Relies on CanApplyChanges having passed, because CInt throws on non-numeric text. Settings
    ''' are written one at a time, so a failure partway leaves the earlier ones saved. The catch
    ''' reports the exception and sets Success to False; otherwise Success keeps the value the
    ''' caller passed in.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            modConfig.SetFirstRetryInterval(CInt(txtFirstRetry.Text), msHost)
            modConfig.SetSecondRetryInterval(CInt(txtSecondRetry.Text), msHost)
            modConfig.SetThirdRetryInterval(CInt(txtThirdRetry.Text), msHost)
            modConfig.SetSubsequentRetryInterval(CInt(txtOtherRetries.Text), msHost)

            ' CanApplyChanges has checked that this box and txtDelayTime hold whole numbers.
            modConfig.SetFailedMessageLifeTime(CInt(txtFailedMessageLifetime.Text), msHost)

            Dim iNDRGeneration As Integer = 0

            ' Authenticated-only is tested first and gives 3, no-NDR gives 1, and neither gives 0.
            ' The two check-box handlers keep both from being ticked at once.
            If OnlyGenerateNDRsForAuthenticatedSendersCheckBox.Checked Then
                iNDRGeneration = 3
            ElseIf chkNoNDR.Checked Then
                iNDRGeneration = 1
            End If

            modConfig.SetSMTPNDRGeneration(iNDRGeneration, msHost)
            ' IIf returns Object, so CInt converts the boxed 1 or 0 to Integer.
            modConfig.SetSMTPNDRsInInbound(CInt(IIf(chkNDRInInbound.Checked, 1, 0)), msHost)

            If chkNDRCopy.Checked Then
                modConfig.SetNDRCopyTo(txtNDRCopyTo.Text, msHost)
            Else
                modConfig.SetNDRCopyTo("", msHost)
            End If

            ' "Never" gives code 1, and sending with the one-notification box ticked gives 2;
            ' otherwise the code is 0. The delay time is written only in the sending case, and if
            ' neither option is checked the code stays 0.
            Dim iDelayGeneration As Integer = 0
            If optNoDelay.Checked Then
                iDelayGeneration = 1
            ElseIf optSendDelay.Checked Then
                modConfig.SetSMTPDelayTime(CInt(txtDelayTime.Text), msHost)

                If chkOneRetry.Checked = True Then
                    iDelayGeneration = 2
                Else
                    iDelayGeneration = 0
                End If
            End If
            modConfig.SetSMTPDelayGeneration(iDelayGeneration, msHost)

            modConfig.SetRestrictConcurrentOutbound(CInt(IIf(chkLimitConnections.Checked, 1, 0)), msHost)
            ' Written only while the limit is on, as CanApplyChanges validates it.
            If chkLimitConnections.Checked Then modConfig.SetConcurrentOutboundLimit(CInt(txtLimitConnections.Text), msHost)

            ' The flag is true only if an NDR copy or NDR-in-inbound control changed after
            ' Initialise.
            If ServiceRestartRequired Then
                ShowMessageboxForPropertyPage(Page, "These changes require a restart of the CylaTia SMTP service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub txtDelayTime_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDelayTime.TextChanged
        Dirty = True
    End Sub
    Private Sub txtDelayTime_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDelayTime.KeyPress
        ' The Keys values D0 to D9 (48 to 57) equal the character codes of '0' to '9', and Return
        ' (13) and Back (8) equal carriage return and backspace. For example, '7' (55) passes, but
        ' 'a' (97) becomes Chr(0) and is marked Handled, so the box ignores it. The same filter is
        ' repeated in each KeyPress handler below.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Return And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtFailedMessageLifetime_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFailedMessageLifetime.TextChanged
        Dirty = True
    End Sub
    Private Sub txtFailedMessageLifetime_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFailedMessageLifetime.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Return And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtFirstRetry_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFirstRetry.TextChanged
        Dirty = True
    End Sub
    Private Sub txtFirstRetry_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFirstRetry.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Return And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtOtherRetries_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOtherRetries.TextChanged
        Dirty = True
    End Sub
    Private Sub txtOtherRetries_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherRetries.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Return And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtSecondRetry_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSecondRetry.TextChanged
        Dirty = True
    End Sub
    Private Sub txtSecondRetry_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSecondRetry.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Return And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtThirdRetry_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtThirdRetry.TextChanged
        Dirty = True
    End Sub
    Private Sub txtThirdRetry_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtThirdRetry.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Return And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub cboDelayNotifications_Click()
        Dirty = True
    End Sub
    Private Sub chkNoMessageDelay_Click()
        Dirty = True
    End Sub
    Private Sub chkNoNDR_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNoNDR.CheckStateChanged

        Dirty = True

        ' these two settings should not be applied concurrently
        If chkNoNDR.Checked Then
            ' Unticking the other box fires its handler, which acts only when its own box is
            ' checked, so the two handlers cannot call each other in a loop.
            OnlyGenerateNDRsForAuthenticatedSendersCheckBox.Checked = False
        End If

    End Sub

    Private Sub chkNDRInInbound_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNDRInInbound.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkLimitConnections_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLimitConnections.CheckedChanged
        Dirty = True
    End Sub

    Private Sub txtLimitConnections_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLimitConnections.TextChanged
        Dirty = True
    End Sub

    Private Sub txtLimitConnections_KeyPress(ByVal sender As Object, ByVal EventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimitConnections.KeyPress
        Dim KeyAscii As Short = Asc(EventArgs.KeyChar)
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Return And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        EventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            EventArgs.Handled = True
        End If
    End Sub

    Private Sub OnlyGenerateNDRsForAuthenticatedSendersCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnlyGenerateNDRsForAuthenticatedSendersCheckBox.CheckedChanged
        Dirty = True

        If OnlyGenerateNDRsForAuthenticatedSendersCheckBox.Checked Then
            ' Mirrors the no-NDR handler, keeping the two NDR options mutually exclusive; the
            ' other handler then runs but does nothing, because its box is now unchecked.
            chkNoNDR.Checked = False
        End If

    End Sub

    Private Sub chkNDRInInbound_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNDRInInbound.CheckedChanged
        ' On each toggle this runs alongside the CheckStateChanged handler above: that one marks
        ' the page dirty, and this one flags the restart.
        ServiceRestartRequired = True
    End Sub

    Private Sub ppgDelivery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub chkNDRCopy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNDRCopy.CheckedChanged
        ' Both ticking and unticking flag the restart, since either changes the copy address that
        ' ApplyChanges stores.
        ServiceRestartRequired = True
        Dirty = True
    End Sub

    Private Sub txtNDRCopyTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNDRCopyTo.TextChanged
        Dirty = True
        ServiceRestartRequired = True
    End Sub
End Class
