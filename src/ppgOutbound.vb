' Property page for one host's outbound mail delivery settings. Initialise reads the send-thread
' count, command timeout, poll interval, outbound size limit, failed-recipient threshold, outbound
' IP binding and TLS from modConfig and SettingControls into the controls. CanApplyChanges
' validates the controls, and ApplyChanges writes the values back for the same host. Change
' handlers set Dirty. The handlers for binding, size limit, TLS and threshold also set
' mbServiceRestartNeeded, which ApplyChanges turns into a restart warning. Initialise must run
' first, since it sets msHost and decides whether the TLS and threshold frames are shown.
Imports CylaTia.Administration

Friend Class ppgOutbound

    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Set by the binding, size-limit, TLS and threshold handlers but not by the thread, timeout or
    ''' poll-interval handlers, so only the former lead to the restart message in ApplyChanges.
    ''' </summary>
    Private mbServiceRestartNeeded As Boolean
    ''' <summary>
    ''' Host name taken from Data in Initialise and passed to every modConfig read and write on this
    ''' page.
    ''' </summary>
    Private msHost As String
    ''' <summary>
    ''' Records whether the TLS frame was shown, so ApplyChanges leaves the stored TLS setting
    ''' untouched when it was hidden.
    ''' </summary>
    Private mbTLSAllowed As Boolean

    Private Sub cboIP_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboIP.SelectedIndexChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub


    Private Sub chkLimitOutboundMessageSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLimitOutboundMessageSize.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
        ' The size box is editable only while the limit is on.
        txtOutboundMessageSize.Enabled = chkLimitOutboundMessageSize.Checked
    End Sub


    Private Sub chkTLS_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTLS.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
        Handles smtpOutboundMessageLimitThresholdEnabled.CheckStateChanged, smtpOutboundRecipientLimitThreshold.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub txtOutboundMessageSize_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOutboundMessageSize.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True

        ' The text is converted to a number implicitly, so "2048" becomes 2097152 bytes for
        ' GetSizeDisplay; non-numeric text, including empty, leaves the label as it was.
        If IsNumeric(txtOutboundMessageSize.Text) Then
            lblSize.Text = "kilobytes (" & modMain.GetSizeDisplay(txtOutboundMessageSize.Text * 1024) & ")"
        End If
    End Sub


    Private Sub txtOutboundMessageSize_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOutboundMessageSize.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Allows only the digit keys (Keys.D0 to Keys.D9 match character codes 48 to 57), Enter
        ' (13) and Backspace (8); any other key is mapped to code 0 and marked handled so the box
        ' drops it.
        If (KeyAscii < Keys.D0 Or KeyAscii > Keys.D9) And KeyAscii <> 13 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Protected Overloads Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))

        ' Cleared before loading as well as after, so the change handlers fired while filling the
        ' controls leave no restart warning pending.
        mbServiceRestartNeeded = False

        msHost = CStr(Data("host"))
        CylaTia.Administration.Settings.GetSettingList(Nothing)

        ' Applied to the thread, size and poll boxes; the timeout box gets no restriction here and
        ' is checked by TryParse in CanApplyChanges instead.
        Me.txtSMTPMaxSendThreads.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, Me.ErrorProvider)
        Me.txtOutboundMessageSize.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, Me.ErrorProvider)
        Me.txtQueueTime.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, Me.ErrorProvider)

        txtSMTPMaxSendThreads.Text = modConfig.GetSMTPMaxSendThreads(msHost)
        txtSMTPTimeout.Text = modConfig.GetSMTPCommandTimeOut(msHost)
        txtQueueTime.Text = modConfig.GetSMTPPollInterval(msHost)

        Dim BufferEnabled As Int32
        Dim MaxSize As Int32 = modConfig.GetMaxOutboundMessageSize(msHost)
        ' The stored limit is in bytes and shown in kilobytes; Math.Round rounds halves to even,
        ' so 1536 bytes shows 2 and 2560 bytes also shows 2.
        txtOutboundMessageSize.Text = System.Math.Round(MaxSize / 1024)
        BufferEnabled = modConfig.GetLimitOutboundMessageSize(msHost)
        ' Only a stored 1 checks the box; any other value leaves it clear.
        chkLimitOutboundMessageSize.Checked = BufferEnabled = 1
        ' Set explicitly because assigning an unchanged Checked value raises no CheckStateChanged,
        ' so the handler would not sync the box.
        txtOutboundMessageSize.Enabled = chkLimitOutboundMessageSize.Checked

        SettingControls.ReadCheckbox(Me.smtpOutboundMessageLimitThresholdEnabled, "smtpOutboundFailedRecipientLimitThresholdEnabled", Nothing)
        SettingControls.ReadTextBox(Me.smtpOutboundRecipientLimitThreshold, "smtpOutboundFailedRecipientLimitThreshold", Nothing)

        Dim lAddrs() As System.Net.IPAddress
        Dim loCurAddr As System.Net.IPAddress
        Dim liIndex As Integer

        lAddrs = modMain.GetIPAddresses(4)

        ' Index 0 stands for no binding; ApplyChanges treats SelectedIndex 0 as binding disabled
        ' and relies on this item being first.
        cboIP.Items.Add("(Default)")
        For Each loCurAddr In lAddrs
            cboIP.Items.Add(loCurAddr.ToString)
        Next loCurAddr

        If modConfig.GetOutboundBindingEnabled(msHost) Then
            cboIP.SelectedItem = modConfig.GetOutboundBinding(msHost)

            ' A stored binding address that the list doesn't contain is appended and selected, so
            ' it is written back unchanged on the next apply instead of being lost.
            If cboIP.SelectedItem Is Nothing Then
                cboIP.Items.Add(modConfig.GetOutboundBinding(msHost))
                cboIP.SelectedItem = modConfig.GetOutboundBinding(msHost)
            End If
        Else
            cboIP.SelectedIndex = 0
        End If

        Dim bAllowed As Boolean = False
        ' And binds tighter than Or, so this reads as (first version query at least 4 And either
        ' license check) Or second version query at least 9; every call runs because And and Or
        ' don't short-circuit.
        If modConfig.GetCylaTiaProductVersion(msHost) >= 4 And (modLicense.IsEnterpriseInstalled(msHost) Or modLicense.IsProfessionalInstalled(msHost)) Or CylaTia.Administration.modConfig.GetProductVersion(msHost) >= 9 Then
            bAllowed = True
        End If
        ' A result of 9 or more from the first version query also allows TLS, regardless of
        ' licenses.
        If modConfig.GetCylaTiaProductVersion(msHost) >= 9 Then
            bAllowed = True
        End If

        mbTLSAllowed = bAllowed
        If bAllowed Then
            frTLS.Visible = True
            chkTLS.Checked = modConfig.GetOutboundTLS(msHost) = 1
        Else
            frTLS.Visible = False
        End If

        ' The threshold frame follows the TLS frame, so both appear under the same version and
        ' license conditions.
        frOutboundThresholds.Visible = frTLS.Visible

        ' Cleared again after loading, since setting the controls above fires their change handlers.
        mbServiceRestartNeeded = False
    End Sub

    Protected Overloads Overrides Function CanApplyChanges() As Boolean
        Dim liAns As Boolean = True

        ' And rather than AndAlso calls Validate on every box even after one fails; OrElse skips
        ' the size box while the limit is off, so a disabled box can't block applying.
        liAns = txtSMTPMaxSendThreads.Validate(Nothing) And _
                (Not chkLimitOutboundMessageSize.Checked OrElse txtOutboundMessageSize.Validate(Nothing)) And _
                txtQueueTime.Validate(Nothing) And liAns
        Dim iTimeout As Integer
        ' The timeout must parse as an Integer, so empty text or a value beyond Int32 range
        ' rejects the apply.
        liAns = Integer.TryParse(txtSMTPTimeout.Text, iTimeout) And liAns

        Return liAns
    End Function

    Protected Overloads Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            ' Writes go out one by one; those made before an exception stay written, and the catch
            ' only reports it and sets Success to False.
            modConfig.SetSMTPMaxSendThreads(txtSMTPMaxSendThreads.Text, msHost)
            modConfig.SetSMTPCommandTimeOut(txtSMTPTimeout.Text, msHost)
            modConfig.SetSMTPPollInterval(txtQueueTime.Text, msHost)

            ' Written only while the limit is on, so CanApplyChanges has accepted the text as a
            ' positive integer before the multiplication.
            If chkLimitOutboundMessageSize.Checked Then modConfig.SetMaxOutboundMessageSize(txtOutboundMessageSize.Text * 1024, msHost)
            ' The on/off flag is always written, while the stored size is replaced only when the
            ' limit is on.
            modConfig.SetLimitOutboundMessageSize(IIf(chkLimitOutboundMessageSize.Checked, 1, 0), msHost)

            SettingControls.WriteCheckbox(Me.smtpOutboundMessageLimitThresholdEnabled, "smtpOutboundFailedRecipientLimitThresholdEnabled", Nothing)
            SettingControls.WriteTextBox(Me.smtpOutboundRecipientLimitThreshold, "smtpOutboundFailedRecipientLimitThreshold", Nothing)


            ' cboIP.Text is written as the binding address, which is the selected item's text in
            ' the drop-down.
            If cboIP.SelectedIndex = 0 Then
                modConfig.SetOutboundBindingEnabled(0, msHost)
            Else
                modConfig.SetOutboundBindingEnabled(1, msHost)
                modConfig.SetOutboundBinding(cboIP.Text, msHost)
            End If

            If mbTLSAllowed Then
                modConfig.SetOutboundTLS(CInt(IIf(chkTLS.Checked, 1, 0)), msHost)
            End If
            ' Reached only when every write above succeeded; an exception skips the warning.
            If mbServiceRestartNeeded Then
                modMain.ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the SMTP service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch excep As Exception
            BrateTecSnapIn.ReportSnapInException(excep, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub txtHeader_Change()
        Dirty = True
    End Sub


    ''' <summary>
    ''' Does not set mbServiceRestartNeeded, so changing only the poll interval produces no restart
    ''' message.
    ''' </summary>
    Private Sub txtQueueTime_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtQueueTime.TextChanged
        Dirty = True
    End Sub


    ''' <summary>
    ''' Same digit, Enter and Backspace filter as the size box.
    ''' </summary>
    Private Sub txtQueueTime_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtQueueTime.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < Keys.D0 Or KeyAscii > Keys.D9) And KeyAscii <> 13 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    Private Sub txtSMTPMaxSendThreads_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSMTPMaxSendThreads.TextChanged
        Dirty = True
    End Sub


    ''' <summary>
    ''' Same digit, Enter and Backspace filter as the size box.
    ''' </summary>
    Private Sub txtSMTPMaxSendThreads_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSMTPMaxSendThreads.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < Keys.D0 Or KeyAscii > Keys.D9) And KeyAscii <> 13 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    Private Sub txtSMTPTimeout_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSMTPTimeout.TextChanged
        Dirty = True
    End Sub


    ''' <summary>
    ''' Same digit, Enter and Backspace filter as the size box.
    ''' </summary>
    Private Sub txtSMTPTimeout_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSMTPTimeout.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < Keys.D0 Or KeyAscii > Keys.D9) And KeyAscii <> 13 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub ppgOutbound_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class
