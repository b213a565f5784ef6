' Property page that loads one host's SMTP options into its controls, tracks edits and writes them
' back to that host. Initialise stores the host in msHost, which every later read, write and the
' scripting button depend on, so it must run first. Change handlers set Dirty, and those for
' settings that take effect only after a service restart also set mbServiceRestartNeeded.
' ApplyChanges saves every control's value, then shows one restart warning if that flag is set.
Partial Friend Class ppgAdvSMTPOptions
	Inherits GenericPropertyPageControl
#Region "Private declarations"
	''' <summary>
	''' Set by handlers for the inbound combo, header fixing and command list, and cleared at the
	''' end of Initialise.
	''' </summary>
	Private mbServiceRestartNeeded As Boolean
    Private msHost As String
    ''' <summary>
    ''' XCLIENT state as loaded, so ApplyChanges can tell whether the saved value differs from it.
    ''' </summary>
    Private mbXClientOriginalOption As Boolean
#End Region

#Region "Event Handlers etc"
    Private Sub cboInboundDeliveries_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboInboundDeliveries.SelectedIndexChanged
        Dirty = True
        ' Changing this setting needs a service restart, unlike the catch-all header fields.
        mbServiceRestartNeeded = True
    End Sub

    Private Sub chkCatchallHeader_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCatchallHeader.CheckStateChanged
        Dirty = True
        ' The alternate header text can only be edited while the catch-all header option is
        ' checked.
        txtHeader.Enabled = chkCatchallHeader.Checked
    End Sub

    Private Sub chkFixHeaders_CheckStateChanged( _
	    ByVal eventSender As System.Object, _
	    ByVal eventArgs As System.EventArgs) Handles chkFixHeaders.CheckStateChanged

        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

	Private Sub cmdScripting_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdScripting.Click
		frmScript.ShowScript(msHost)
	End Sub
#End Region

#Region "Interface definition"
    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))
        msHost = Data.Item("host")

        Dim lCylaTiaProductVersion As Integer = GetCylaTiaProductVersion(msHost)

        txtHeader.Text = GetAlternateCatchallHeader(msHost)
        chkCatchallHeader.Checked = (GetAlternateCatchAllHeaderStatus(msHost) = 1)
        txtHeader.Enabled = chkCatchallHeader.Checked

        chkFixHeaders.Checked = (GetFixAuthenticatedHeaders(msHost) = 1)

        Dim lsSMTPCommands As New List(Of String)
        lsSMTPCommands.Add("AUTH")
        lsSMTPCommands.Add("EHLO")
        lsSMTPCommands.Add("RSET")
        lsSMTPCommands.Add("HELP")
        lsSMTPCommands.Add("TURN")
        lsSMTPCommands.Add("EXPN")
        lsSMTPCommands.Add("VRFY")
        lsSMTPCommands.Add("SOML")
        lsSMTPCommands.Add("SAML")
        lsSMTPCommands.Add("SEND")
        ' Without this license, XCLIENT is never listed, so ApplyChanges never writes it either.
        If LicenseGranted(13108) Then
            lsSMTPCommands.Add("XCLIENT")
        End If

        For Each sSMTPCommand As String In lsSMTPCommands
            Dim bCmdEnabled As Boolean = False
            ' XCLIENT has its own getter rather than going through GetSMTPCommand.
            If sSMTPCommand = "XCLIENT" Then
                bCmdEnabled = (GetXCLIENTEnabled(msHost) = 1)
                mbXClientOriginalOption = bCmdEnabled
            Else
                bCmdEnabled = (GetSMTPCommand(sSMTPCommand, msHost) = 1)
            End If
            ' Items are added in list order with their stored state as the check mark, and
            ' ApplyChanges relies on this order for its index.
            lstSMTPCommands.Items.Add(sSMTPCommand, bCmdEnabled)
        Next
        lstSMTPCommands.SelectedIndex = 0

		If lCylaTiaProductVersion >= 3 Then
			frInboundAuth.Visible = True
			cboInboundDeliveries.Items.Add("Do not require authentication")
			cboInboundDeliveries.Items.Add("Require authentication for all connections")
			If IsEnterpriseInstalled(msHost) Then
				cboInboundDeliveries.Items.Add("Authentication determined by postoffice")
			End If
			Try
				' The stored value is used directly as the index, so a value past the items added
				' makes the setter throw and falls back to 0.
				cboInboundDeliveries.SelectedIndex = Settings.GetForceAuthenticationForLocalDelivery("")
			Catch ex As Exception
				cboInboundDeliveries.SelectedIndex = 0
			End Try

		Else
			frInboundAuth.Visible = False
		End If

		' Scripting needs product version 4 or later; the button follows its frame.
		frScripting.Visible = (lCylaTiaProductVersion >= 4)
		cmdScripting.Visible = frScripting.Visible
		' Setting the controls above raises their change handlers, so the flag is cleared only
		' after loading finishes.
		mbServiceRestartNeeded = False
    End Sub

    Private Sub lstSMTPCommands_ItemCheck( _
	    ByVal eventSender As System.Object, _
	    ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lstSMTPCommands.ItemCheck

        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            SetAlternateCatchallHeader(txtHeader.Text, msHost)
            SetAlternateCatchAllHeaderStatus(IIf(chkCatchallHeader.Checked, 1, 0), msHost)
            FixAuthenticatedHeaders(IIf(chkFixHeaders.Checked, 1, 0), msHost)
			Dim I As Integer = 0
			For Each vItem As Object In lstSMTPCommands.Items
				Dim sCmd As String = vItem
				Dim bCmdEnabled As Boolean = lstSMTPCommands.GetItemChecked(I)
				If sCmd = "XCLIENT" Then
                    SetXCLIENTEnabled(IIf(bCmdEnabled, 1, 0), msHost)
                    ' A restart is flagged only when the saved XCLIENT state differs from the one
                    ' loaded.
                    If Not mbXClientOriginalOption = bCmdEnabled Then
                        mbServiceRestartNeeded = True
                    End If
				Else
                    SetSMTPCommand(sCmd, IIf(bCmdEnabled, 1, 0), msHost)
				End If
				I = I + 1
			Next

			' Below version 3 the combo has no items, so its index stays -1 and nothing is saved.
			If cboInboundDeliveries.SelectedIndex >= 0 Then Settings.SetForceAuthenticationForLocalDelivery(cboInboundDeliveries.SelectedIndex, "")

            ' The warning comes only after every setting has been written.
            If mbServiceRestartNeeded Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the SMTP service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            ' Writes made before a failing call are not undone; only Success reports the failure.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub txtHeader_TextChanged( _
	    ByVal eventSender As System.Object, _
	    ByVal eventArgs As System.EventArgs) Handles txtHeader.TextChanged
        Dirty = True
    End Sub

    Private Sub txtQueueTime_Change()
        Dirty = True
    End Sub

    ''' <summary>
    ''' Keeps digits, Enter and Backspace and cancels any other key by setting it to 0; for example,
    ''' '7' (55) lies within D0 to D9 (48 to 57) and is kept, while 'a' (97) is dropped.
    ''' </summary>
    Private Sub txtQueueTime_KeyPress(ByRef KeyAscii As Short)
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Enter And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
    End Sub

    Private Sub txtSMTPMaxSendThreads_Change()
        Dirty = True
    End Sub

    ''' <summary>
    ''' Uses the same digit, Enter and Backspace filter as the queue time box.
    ''' </summary>
    Private Sub txtSMTPMaxSendThreads_KeyPress(ByRef KeyAscii As Short)
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Enter And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
    End Sub

    Private Sub txtSMTPTimeout_Change()
        Dirty = True
    End Sub

    ''' <summary>
    ''' Uses the same key filter again, so this box also accepts only whole numbers.
    ''' </summary>
    Private Sub txtSMTPTimeout_KeyPress(ByRef KeyAscii As Short)
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Enter And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
    End Sub
#End Region
End Class
