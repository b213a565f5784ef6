''' <summary>
''' Edits the POP3 settings of one host in a property page. Initialise takes the host key from Data
''' and loads the client timeout, the alternate-welcome flag and text, and the concurrent-access
''' flag through modConfig. The change handlers set Dirty, and the timeout box accepts only digit
''' keys. CanApplyChanges requires the timeout to parse as an Integer before ApplyChanges writes
''' every value back for the same host, so Initialise must run first.
''' </summary>
Friend Class ppgPOPAdvanced
    Inherits GenericPropertyPageControl

    Dim mbServiceRestartNeeded As Boolean
    ''' <summary>
    ''' Set only in Initialise from Data("host"); every modConfig read and write uses it, so all
    ''' settings stay scoped to that one host.
    ''' </summary>
    Dim msHost As String

    Private Sub chkAllowConcurrent_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAllowConcurrent.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkWelcome_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkWelcome.CheckStateChanged
        Dirty = True
        ' Keeps the message box editable only while the alternate welcome is on, matching
        ' ApplyChanges, which saves the text only in that case.
        txtWelcome.Enabled = chkWelcome.Checked
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))

        mbServiceRestartNeeded = False
        msHost = CStr(Data("host"))

        txtPOPTimeout.Text = CStr(modConfig.GetPOPClientTimeout(msHost))
        ' Enabled is stored as 2, not 1, which matches what ApplyChanges writes. Any other stored
        ' value shows as unchecked.
        chkWelcome.Checked = (modConfig.GetAlternateWelcomeEnabled(msHost) = 2)

        ' Set this directly, because CheckStateChanged does not fire when Checked keeps its value.
        txtWelcome.Enabled = chkWelcome.Checked
        ' Concurrent access counts only 1 as enabled, unlike the welcome flag's 2; any other
        ' stored value shows as unchecked.
        chkAllowConcurrent.Checked = (modConfig.GetConcurrentAccessEnabled(msHost) = 1)

        txtWelcome.Text = modConfig.GetPOPWelcomeMessage(msHost)

    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean
        Dim iTimeout As Integer
        ' Rejects empty or pasted text and values beyond Integer range, for example "99999999999",
        ' so the CInt in ApplyChanges never sees them.
        Return Integer.TryParse(txtPOPTimeout.Text, iTimeout)
    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        Try
            modConfig.SetPOPClientTimeout(CInt(txtPOPTimeout.Text), msHost)
            modConfig.SetAlternateWelcomeEnabled(CInt(IIf(chkWelcome.Checked, 2, 0)), msHost)

            ' When unchecked, the stored message is left as it was.
            If chkWelcome.Checked Then
                modConfig.SetPOPWelcomeMessage(txtWelcome.Text, msHost)
            End If

            modConfig.SetConcurrentAccessEnabled(CInt(IIf(chkAllowConcurrent.Checked, 1, 0)), msHost)

            If mbServiceRestartNeeded Then
                ShowMessageboxForPropertyPage(Me.Page, "The changes you have made require a restart of the POP3 service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch exp As Exception

            ' Any failing Set call lands here, but settings written before it stay written;
            ' Success False reports the failure to the caller.
            BrateTecSnapIn.ReportSnapInException(exp, Nothing)
            Success = False

        End Try

    End Sub

    Private Sub txtPOPTimeout_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPOPTimeout.TextChanged
        Dirty = True
    End Sub

    Private Sub txtPOPTimeout_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPOPTimeout.KeyPress
        ' Asc yields the character code, for example '5' gives 53 and passes, while 'a' gives 97
        ' and is blocked.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Only the digits 0-9 (48-57), Enter (13) and Backspace (8) get through; any other key is
        ' zeroed and marked handled, so it never reaches the box.
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 13 And KeyAscii <> 8 Then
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
End Class
