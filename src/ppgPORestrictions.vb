' Loads and saves a post office's inbound SMTP message limit, outbound recipient policy and
' local-delivery authentication setting, or the global limit settings when no post office is
' given. Initialise stores the host and post office and calls GetProps to fill the controls
' through a SystemOption. On product version 3 or later, it then uses host SMTP settings to decide
' which policy and authentication controls are enabled, and whether GetSenderPolicy and
' GetAuthSetting reread them. Control events set Dirty. ApplyChanges calls SetProps, which writes
' the limit values plus only those policy controls left visible and enabled.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Windows.Forms

Friend Class ppgPORestrictions
	Inherits GenericPropertyPageControl
	''' <summary>
	''' The post office and host come from the Initialise data, and every SystemOption read and
	''' write below uses them, so Initialise must run before anything else.
	''' </summary>
	Private msPostoffice As String
	Private msHost As String

    Private Sub chkOnlySendLocally_Click()
        Me.Dirty = True
    End Sub

    Private Sub cboSenderPolicy_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSenderPolicy.SelectedIndexChanged
        Me.Dirty = True
    End Sub

    Private Sub chkRequireAuth_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRequireAuth.CheckStateChanged
        Me.Dirty = True
    End Sub

    Private Sub chkSMTPLimitEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSMTPLimitEnabled.CheckStateChanged
        txtSMTPLimit.Enabled = chkSMTPLimitEnabled.Checked
        Me.Dirty = True
    End Sub


    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))

        ' The dictionary indexer throws if either key is absent, and Option Strict Off lets the
        ' Object values go straight into the String fields.
        msPostoffice = Data("postoffice")
        msHost = Data("host")



        Call GetProps()

        ' Repeated after loading because assigning a Checked value equal to the current one raises
        ' no CheckStateChanged event.
        txtSMTPLimit.Enabled = chkSMTPLimitEnabled.Checked

        If CylaTia.Administration.modConfig.GetProductVersion("") >= 3 Then
            chkRequireAuth.Visible = True
            cboSenderPolicy.Visible = True
            lblSenderPolicy.Visible = True
            cboSenderPolicy.Items.Add("Users can send to local and remote addresses")
            cboSenderPolicy.Items.Add("Users can send to local addresses only")
            cboSenderPolicy.Items.Add("Sending policy determined by mailbox")


            ' Modes 0 and 1 fix the shown policy and disable the combo, so SetProps does not write
            ' it; only mode 2 loads the stored post office policy. Any other value leaves the
            ' combo enabled with no selection, which SetProps also skips.
            Select Case (modConfig.GetSMTPLong(msHost, "Send Policy Validation Mode", 0))
                Case 0
                    cboSenderPolicy.SelectedIndex = 0
                    cboSenderPolicy.Enabled = False
                    lblSenderWarning.Visible = True
                Case 1
                    cboSenderPolicy.SelectedIndex = 1
                    cboSenderPolicy.Enabled = False
                    lblSenderWarning.Visible = True
                Case 2
                    Call GetSenderPolicy()
            End Select

            ' A host value of 1 forces the box checked and disabled. Otherwise, Recipient
            ' Validation Mode 0 forces it unchecked and disabled, and mode 1 enables it and
            ' rereads the stored setting. SetProps does not write a disabled box.
            Select Case (modConfig.GetSMTPLong(msHost, "Ignore Local Addresses", 0))
                Case 1
                    chkRequireAuth.Enabled = False
                    chkRequireAuth.CheckState = System.Windows.Forms.CheckState.Checked
                 Case Else
                    Select Case (modConfig.GetSMTPLong(msHost, "Recipient Validation Mode", 0))
                        Case 0
                            chkRequireAuth.Enabled = False
                            chkRequireAuth.CheckState = System.Windows.Forms.CheckState.Unchecked

                        Case 1
                            chkRequireAuth.Enabled = True
                            Call GetAuthSetting()
                    End Select
            End Select

        Else
            cboSenderPolicy.Visible = False
            lblSenderPolicy.Visible = False
            chkRequireAuth.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Success is set to False only on failure; on success it keeps whatever value the caller
    ''' passed in.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            Call SetProps()

        Catch e As Exception
            BrateTecSnapIn.ReportSnapInException(e, Nothing)
            Success = False
            Return
        End Try

    End Sub

	Private Sub txtSMTPLimit_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSMTPLimit.TextChanged
		Me.Dirty = True
	End Sub

	Private Sub GetProps()

		Using oOption As New SystemOption

			With oOption
				.Host = msHost
				.SetHost()
				.Query = msPostoffice

				Try

					' An empty post office means the global settings, read at scope 0 with the
					' query GLOBAL; otherwise scope 1 targets the named post office.
					If String.IsNullOrEmpty(.Query) Then
						.Scope = 0
						.Query = "GLOBAL"
					Else
						.Scope = 1
					End If

					.ValueName = "SMTP-Inbound-Message-UsageRestrictionEnabled"
					.GetOption()

					chkSMTPLimitEnabled.Checked = (.Value = "1")


					.ValueName = "SMTP-Inbound-Message-UsageRestriction"
					.GetOption()

					' An empty stored limit displays as 100, so a limit saved as empty text
					' reloads as 100.
					txtSMTPLimit.Text = IIf(String.IsNullOrEmpty(.Value), "100", .Value)


					' The authentication setting is always read at scope 1, even when the query
					' was switched to GLOBAL above.
					.Scope = 1
					.ValueName = "LocalDeliveryRequiresAuthentication"
					.GetOption()

					chkRequireAuth.Checked = (.Value = "1")

				Catch ex As Exception
					' A failure skips the remaining reads, and Initialise carries on with whatever
					' was already loaded.
					BrateTecSnapIn.ReportSnapInException(ex, Nothing)
				End Try

			End With

		End Using

	End Sub

	''' <summary>
	''' Rereads only the authentication setting at scope 1; Initialise calls it when the host's
	''' recipient validation mode is 1.
	''' </summary>
	Private Sub GetAuthSetting()

		Using oOption As New SystemOption


			With oOption
				.Host = msHost
				.SetHost()
				.Query = msPostoffice

				.Scope = 1
				.ValueName = "LocalDeliveryRequiresAuthentication"
				.GetOption()

				chkRequireAuth.Checked = (.Value = "1")

			End With

		End Using

	End Sub
	Private Sub GetSenderPolicy()

		Using oOption As New SystemOption


			With oOption
				.Host = msHost
				.SetHost()
				.Query = msPostoffice


				.Scope = 1
				.ValueName = "Outbound-Recipient-Policy"
				.GetOption()

				' Numeric values 0 to 2 map directly to combo indexes, other numbers leave the
				' selection unchanged, and non-numeric values pick index 0. CInt rounds, so a
				' stored 1.6 selects index 2.
				If IsNumeric(.Value) Then

					Select Case CInt(.Value)
						Case 0
							cboSenderPolicy.SelectedIndex = 0
						Case 1
							cboSenderPolicy.SelectedIndex = 1
						Case 2
							cboSenderPolicy.SelectedIndex = 2
					End Select

				Else
					cboSenderPolicy.SelectedIndex = 0
				End If

			End With

		End Using


	End Sub

    Private Sub SetProps()

        Using oOption As New SystemOption


            With oOption
                .Host = msHost
                .SetHost()
                .Query = msPostoffice

				' Applies the same global or post office choice as GetProps.
				If Len(.Query) = 0 Then
					.Scope = 0
					.Query = "GLOBAL"
				Else
					.Scope = 1
				End If

				.ValueName = "SMTP-Inbound-Message-UsageRestrictionEnabled"
                .Value = IIf(chkSMTPLimitEnabled.Checked, "1", "0")
                .SetOption()


				.ValueName = "SMTP-Inbound-Message-UsageRestriction"
				' The text is stored as typed, and the KeyPress handler limits typing to digits,
				' Enter and Backspace.
				.Value = txtSMTPLimit.Text
				.SetOption()

				' The policy is written only when the combo is shown, enabled and has a selection,
				' which matches the cases Initialise leaves editable.
				If (cboSenderPolicy.Visible And cboSenderPolicy.Enabled And cboSenderPolicy.SelectedIndex >= 0) Then
					.Scope = 1
					.ValueName = "Outbound-Recipient-Policy"
					Select Case cboSenderPolicy.SelectedIndex
						Case 0
							.Value = 0
						Case 1
							.Value = 1
						Case 2
							.Value = 2
					End Select
					.SetOption()
				End If

				If chkRequireAuth.Visible And chkRequireAuth.Enabled Then
					.Scope = 1
					.ValueName = "LocalDeliveryRequiresAuthentication"
					If chkRequireAuth.CheckState = System.Windows.Forms.CheckState.Checked Then
						.Value = 1
					Else
						.Value = 0
					End If
					.SetOption()
				End If

            End With

        End Using

    End Sub


	Private Sub txtSMTPLimit_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSMTPLimit.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		' Keys.D0 to Keys.D9 are 48 to 57, the ASCII codes of the digits, while Keys.Enter is 13
		' and Keys.Back is 8. For example, typing 'a' (97) becomes 0 and is marked handled, which
		' discards it.
		If (KeyAscii < Keys.D0 Or KeyAscii > Keys.D9) And (KeyAscii <> Keys.Enter) And KeyAscii <> Keys.Back Then
			KeyAscii = 0
		End If

		eventArgs.KeyChar = Chr(KeyAscii)

		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If

	End Sub

    
End Class
