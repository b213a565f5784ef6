Friend Class ppgMailboxRestrictions
	Inherits CylaTia.Administration.Console.GenericPropertyPageControl
	
	' Data to be monitored.
	Private msPostoffice As String
	Private msMailbox As String
	Private msHost As String
	
    Private Sub chkOnlySendLocally_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkOnlySendLocally.CheckStateChanged
        Dirty = True
    End Sub
    Private Sub chkSMTPLimitEnabled_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkSMTPLimitEnabled.CheckStateChanged
        txtSMTPLimit.Enabled = chkSMTPLimitEnabled.Checked
        Dirty = True
    End Sub
    ' Read in data.
    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))

        msPostoffice = Data.Item("postoffice")
        msMailbox = Data.Item("mailbox")
        msHost = Data.Item("host")
        Me.GetProps()

        ' CheckStateChanged fires only on a change, so a loaded value equal to the default
        ' (unchecked) would leave the text box enabled without this line.
        txtSMTPLimit.Enabled = chkSMTPLimitEnabled.Checked

        ' if the product version is below three, then exit here (this option is only
        ' shown in version 3+)

        If CylaTia.Administration.modConfig.GetProductVersion("") < 3 Then
            ' Below version 3 the box stays hidden, so SetProps never writes its value.
            chkOnlySendLocally.Visible = False
            Exit Sub
        End If
        chkOnlySendLocally.Visible = True

        Dim lOptionValue As Integer = CylaTia.Administration.modConfig.GetSMTPLong(msHost, "Send Policy Validation Mode", 0)

        ' The server-wide policy decides first. The first two modes fix the box and disable it.
        ' Any other value keeps the mailbox value loaded by GetProps.
        Select Case lOptionValue
            Case Enums.enmSenderPolicy.AllowAllForAuthenticatedSMTP
                chkOnlySendLocally.Enabled = False
                chkOnlySendLocally.Checked = False
            Case Enums.enmSenderPolicy.AllowOnlyDomainsFromLocalPostOfficesForAuthenticatedSMTP
                chkOnlySendLocally.Enabled = False
                chkOnlySendLocally.Checked = True
            Case Enums.enmSenderPolicy.AllowBasedOnMailboxSettingOfMayOnlySendLocallyForAuthenicatedSMTP
                Me.GetSenderPolicy()
            Case Else

        End Select
    End Sub
	
    ' Save data.
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            Me.SetProps()
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
	End Sub
	
    Private Sub txtSMTPLimit_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtSMTPLimit.TextChanged
        Dirty = True
    End Sub
	
	Private Sub GetProps()
        Using oAdm As New SystemOption
            ' set the host server
            oAdm.Host = msHost

            ' open the host
            oAdm.SetHost()

            ' specify the postoffice / mailbox we want to query
            oAdm.Scope = SystemOption.enmScope.Postoffice
            oAdm.Query = msPostoffice

            ' set the value name
            oAdm.ValueName = "SMTP-Inbound-Message-UsageRestrictionEnabled"

            ' run the query
            oAdm.GetOption()

            ' is there a value for this mailbox ? if the mailbox option is
            ' not set then use the postoffice default option
            Dim loValue As Integer = 0
            ' A missing or non-numeric value leaves 0, which is read as the postoffice not
            ' enforcing the limit.
            Integer.TryParse(oAdm.Value, loValue)

            ' here we check on a post-office level. if the setting is anything other than 1 then
            ' its not set, set it at the mailbox level
            If (loValue <> 1) Then
                ' specify the postoffice / mailbox we want to query
                oAdm.ValueName = "SMTP-Inbound-Message-UsageRestrictionEnabled"
                oAdm.Query = msPostoffice & "/" & msMailbox
                oAdm.Scope = SystemOption.enmScope.Mailbox

                ' run the query
                oAdm.GetOption()
                Dim lnValue As Integer = 0
                ' if there is a value and its 1 then assign it 
                Integer.TryParse(oAdm.Value, lnValue)

                ' The stored integer is cast straight to CheckState (0 unchecked, 1 checked). A
                ' missing or unparsable value reads as 0.
                chkSMTPLimitEnabled.CheckState = lnValue

                ' get the value for the restriction
                oAdm.ValueName = "SMTP-Inbound-Message-UsageRestriction"
                ' Shows 100 when the mailbox has no stored limit, and saving then writes that 100
                ' to the mailbox.
                txtSMTPLimit.Text = "100"
                ' run the query
                oAdm.GetOption()

                If Not String.IsNullOrEmpty(oAdm.Value) Then
                    txtSMTPLimit.Text = oAdm.Value
                End If

            Else
                ' the domain option is set so disable the fields

                chkSMTPLimitEnabled.Enabled = False
                txtSMTPLimit.Enabled = False
                lblMessagePart2.Enabled = False
                ' Only the value 1 at postoffice level locks the fields. The mailbox limit is then
                ' never loaded into them.
                lblWarning.Visible = True
            End If
            ' specify the postoffice / mailbox we want to query
            oAdm.Query = msPostoffice & "/" & msMailbox
            oAdm.Scope = SystemOption.enmScope.Mailbox
            oAdm.ValueName = "Outbound-Recipient-Policy"

            oAdm.GetOption()
            Dim lvValue As Integer = 0
            ' if there is a value and its 1 then assign it 
            Integer.TryParse(oAdm.Value, lvValue)
            ' Loads the mailbox value first. Initialise may then overwrite it with the server-wide
            ' or postoffice policy.
            chkOnlySendLocally.CheckState = lvValue

        End Using

    End Sub

    Private Sub GetSenderPolicy()
        Using oAdm As New SystemOption
            ' set the host server
            oAdm.Host = msHost

            ' open the host
            oAdm.SetHost()

            ' specify the postoffice / mailbox we want to query
            oAdm.Scope = SystemOption.enmScope.Postoffice
            oAdm.Query = msPostoffice

            ' set the value name
            oAdm.ValueName = "Outbound-Recipient-Policy"

            ' run the query
            ' is there a value for this mailbox ? if the mailbox option is
            ' not set then use the postoffice default option
            If oAdm.GetOption() <> SystemOption.enmReturnCodes.OK Then
                Exit Sub
            End If

            Dim lnValue As Integer = 0
            If Integer.TryParse(oAdm.Value, lnValue) = False Then
                Exit Sub
            End If

            ' Postoffice policy uses the same modes as the server-wide one. Only the
            ' mailbox-setting mode reads the mailbox value again.
            Select Case lnValue
                Case Enums.enmSenderPolicy.AllowAllForAuthenticatedSMTP
                    chkOnlySendLocally.Checked = False
                    chkOnlySendLocally.Enabled = False
                    Exit Sub
                Case Enums.enmSenderPolicy.AllowOnlyDomainsFromLocalPostOfficesForAuthenticatedSMTP
                    chkOnlySendLocally.Checked = True
                    chkOnlySendLocally.Enabled = False
                    Exit Sub
                Case Enums.enmSenderPolicy.AllowBasedOnMailboxSettingOfMayOnlySendLocallyForAuthenicatedSMTP
                    ' specify the postoffice / mailbox we want to query
                    oAdm.Query = msPostoffice & "/" & msMailbox
                    oAdm.Scope = SystemOption.enmScope.Mailbox
                    oAdm.ValueName = "Outbound-Recipient-Policy"

                    ' run the query
                    If oAdm.GetOption() <> SystemOption.enmReturnCodes.OK Then
                        Exit Sub
                    End If

                    If Integer.TryParse(oAdm.Value, lnValue) = False Then
                        Exit Sub
                    End If

                    chkOnlySendLocally.CheckState = lnValue
            End Select

        End Using
    End Sub
    Private Sub SetProps()
        ' open up the message store 
        Using oAdm As New SystemOption

            With oAdm

                ' set the host server
                .Host = msHost

                ' open the host
                .SetHost()

                ' specify the postoffice / mailbox we want to query
                .Query = msPostoffice & "/" & msMailbox
                .Scope = SystemOption.enmScope.Mailbox
                If chkSMTPLimitEnabled.Enabled Then
                    .ValueName = "SMTP-Inbound-Message-UsageRestrictionEnabled"
                    ' CheckState is stored as its integer value, matching what GetProps reads back.
                    .Value = chkSMTPLimitEnabled.CheckState

                    ' run the query
                    .SetOption()

                    .ValueName = "SMTP-Inbound-Message-UsageRestriction"
                    .Value = txtSMTPLimit.Text

                    ' run the query
                    .SetOption()
                End If

            End With
            ' v3 +
            If chkOnlySendLocally.Visible = True And chkOnlySendLocally.Enabled = True Then
                ' specify the postoffice / mailbox we want to query
                oAdm.Scope = SystemOption.enmScope.Mailbox
                ' Reached only on version 3 and above, with no server or postoffice policy fixing
                ' the box. Host and Query are kept from the With block.
                oAdm.ValueName = "Outbound-Recipient-Policy"
                oAdm.Value = IIf(chkOnlySendLocally.Checked, 1, 0)

                ' run the query
                oAdm.SetOption()
            End If
        End Using
    End Sub
    ' Handle numeric field entry only
    Private Sub txtSMTPLimit_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSMTPLimit.KeyPress
        ' Keys.D0 to Keys.D9 are 48 to 57, the same codes as the characters '0' to '9'.
        ' Keys.Return is 13 and Keys.Back is 8, matching Enter and Backspace, so key codes can be
        ' compared with character codes.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If (KeyAscii < Keys.D0 Or KeyAscii > Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Return And KeyAscii <> Keys.Back Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)

        ' The character is already replaced with Chr(0); marking it handled also stops the
        ' keystroke from reaching the text box.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class
