' Property page that switches the spam filter on or off and edits its low, medium and high
' thresholds, setting Dirty on any edit. On apply, CanApplyChanges validates the three boxes only
' while the filter is enabled. ApplyChanges then writes the filter state for gHost, stores each
' threshold as a global option, updates the spam protection script and requests a reload. Key
' handlers limit the boxes to digits, Enter and Backspace.
Imports CylaTia.Administration


Friend Class ppgSpamProtection
    Inherits GenericPropertyPageControl

    Private msHost As String
    Private Sub chkEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnabled.CheckStateChanged
        Dirty = True
    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean
        Dim bSuccess As Boolean = True

        If chkEnabled.Checked Then
            ' Non-short-circuit And runs Validate on every box even after one fails, and the
            ' result is true only if all three pass.
            bSuccess = txtLow.Validate(Nothing) And txtMedium.Validate(Nothing) And txtHigh.Validate(Nothing) And bSuccess
        End If

        Return bSuccess
    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            ' IIf returns an Object, so CInt turns it into 1 when checked and 0 when not.
            Dim iEnabled As Integer = CInt(IIf(chkEnabled.Checked, 1, 0))

            modMain.EnableFilter("{SPAM_FILTER}", iEnabled, "", "", gHost)

            SetSpamProtectionEnabled(iEnabled, gHost)

            ' One SystemOption is reused for all three writes, with scope and query set again
            ' before each SetOption. When the filter is disabled, the texts are stored without the
            ' checks in CanApplyChanges.
            Dim oOption As New SystemOption
            With oOption
                .Scope = OptionScope.Global
                .Query = "GLOBAL"
                .ValueName = "SpamThresholdLow"
                .Value = txtLow.Text
                .SetOption()
            End With
            With oOption
                .Scope = OptionScope.Global
                .Query = "GLOBAL"
                .ValueName = "SpamThresholdMedium"
                .Value = txtMedium.Text
                .SetOption()
            End With
            With oOption
                .Scope = OptionScope.Global
                .Query = "GLOBAL"
                .ValueName = "SpamThresholdHigh"
                .Value = txtHigh.Text
                .SetOption()
            End With

            ' Runs only after the flag and all three thresholds are written.
            Filter.UpdateSpamProtectionScript("")

            modConfig.SetReload()


        Catch oEx As Exception
            ' Writes done before the exception stay in place, and Success = False reports the
            ' failure to the caller.
            Call BrateTecSnapIn.ReportSnapInException(oEx, Nothing)
            Success = False
        End Try

    End Sub

    Private Sub txtHigh_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHigh.TextChanged
        Dirty = True
    End Sub

    Private Sub txtHigh_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHigh.KeyPress
        Dim Keycode As Short = CShort(Asc(eventArgs.KeyChar))
        ' Worked example: '7' is 55 and passes, 'a' is 97 and becomes 0, so Handled drops it. 8 is
        ' Backspace and 13 is Enter.
        If (Keycode < 48 Or Keycode > 57) And Keycode <> 13 And Keycode <> 8 Then Keycode = 0

        eventArgs.KeyChar = Chr(Keycode)
        If Keycode = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtLow_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLow.TextChanged
        Dirty = True
    End Sub


    Private Sub txtLow_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLow.KeyPress
        Dim Keycode As Short = CShort(Asc(eventArgs.KeyChar))
        ' Same digit filter as txtHigh_KeyPress.
        If (Keycode < 48 Or Keycode > 57) And Keycode <> 13 And Keycode <> 8 Then Keycode = 0

        eventArgs.KeyChar = Chr(Keycode)
        If Keycode = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtMedium_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMedium.TextChanged
        Dirty = True
    End Sub

    Private Sub txtMedium_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMedium.KeyPress
        Dim Keycode As Short = CShort(Asc(eventArgs.KeyChar))
        ' Same digit filter as txtHigh_KeyPress.
        If (Keycode < 48 Or Keycode > 57) And Keycode <> 13 And Keycode <> 8 Then Keycode = 0

        eventArgs.KeyChar = Chr(Keycode)
        If Keycode = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
End Class
