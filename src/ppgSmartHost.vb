' Loads one host's smart-host forwarding settings into the page, lets the user edit them, and
' saves them back. Initialise reads each value with the Get functions keyed by msHost, splits the
' stored route into host and port, and sets which controls are enabled through SetControlState.
' Every edit handler marks the page Dirty. CanApplyChanges validates the host and, when
' authentication is on, the account and password. ApplyChanges then rebuilds the route string and
' writes every setting, reporting any exception and clearing Success.
Imports System.Text.RegularExpressions

Friend Class ppgSmartHost
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Host, port and option controls are enabled only while chkEnabled is checked. Credential
    ''' fields also need chkSMTPAuth to be both enabled and checked, so unchecking chkEnabled greys
    ''' them out even when auth stays checked.
    ''' </summary>
    Private Sub SetControlState()
        txtHost.Enabled = chkEnabled.Checked
        txtPort.Enabled = chkEnabled.Checked
        lblHelp.Enabled = chkEnabled.Checked
        lblIP.Enabled = chkEnabled.Checked
        lblPort.Enabled = chkEnabled.Checked
        chkSMTPAuth.Enabled = chkEnabled.Checked
        chkProcessingMode.Enabled = chkEnabled.Checked

        txtAccountName.Enabled = chkSMTPAuth.Enabled And chkSMTPAuth.Checked
        txtPassword.Enabled = chkSMTPAuth.Enabled And chkSMTPAuth.Checked
        lblAccountName.Enabled = chkSMTPAuth.Enabled And chkSMTPAuth.Checked
        lblPassword.Enabled = chkSMTPAuth.Enabled And chkSMTPAuth.Checked
    End Sub

    Private Sub chkEnabled_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkEnabled.CheckStateChanged
        Dirty = True
        SetControlState()
    End Sub

    Private Sub chkProcessingMode_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkProcessingMode.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkSMTPAuth_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkSMTPAuth.CheckStateChanged
        Dirty = True
        SetControlState()
    End Sub

    ''' <summary>
    ''' Key passed to every Get and Set call; it is assigned once, from Data("host") in Initialise.
    ''' </summary>
    Private msHost As String

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        msHost = Data("host")

        txtHost.RestrictionFunction = AddressOf ValidateDomain
        txtHost.ErrorProvider = ErrorProvider

        txtAccountName.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.NonEmpty, ErrorProvider)
        txtPassword.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.NonEmpty, ErrorProvider)

        chkEnabled.Checked = (GetSmartHostEnabled(msHost) <> 0)

        Dim smartRoute As String = GetSmartHost(msHost)
        Dim matcher As Match

        ' Check for the special IPv6 syntax.
        Dim regexIPv6 As New System.Text.RegularExpressions.Regex("^\[([^\]]+)]:(.*)$")

        ' The bracket form keeps an IPv6 address's own colons apart from the port, e.g.
        ' "[::1]:2525" gives host "::1" and port "2525".
        matcher = regexIPv6.Match(smartRoute)

        If matcher.Success Then
            txtHost.Text = matcher.Groups(1).Value()
            txtPort.Text = matcher.Groups(2).Value()
        ElseIf smartRoute.IndexOf(":") >= 0 And smartRoute.IndexOf(":") = smartRoute.LastIndexOf(":") Then
            Dim sectionL As String() = smartRoute.Split(":".ToCharArray())
            txtHost.Text = sectionL(0)
            txtPort.Text = sectionL(1)
        Else
            txtHost.Text = smartRoute
            txtPort.Text = 25
        End If

        chkSMTPAuth.Checked = (GetSMTPForwardSMTPAuth(msHost) = 1)
        txtAccountName.Text = GetSMTPForwardAccount(msHost)
        txtPassword.Text = GetSMTPForwardPassword(msHost)
        chkProcessingMode.Checked = (GetSmartHostProcessingMode(msHost) = 1)

        SetControlState()
    End Sub

    ''' <summary>
    ''' Restriction function for txtHost. Empty text fails before Domain.ValidDomain is called, and
    ''' whether IPv6 addresses pass depends on GetIPv6SupportEnabled("SMTP").
    ''' </summary>
    Private Function ValidateDomain(ByVal Text As String) As RestrictedInputTextBox.ValidationResult
        Dim Ret As New RestrictedInputTextBox.ValidationResult

        Ret.Valid = (Not String.IsNullOrEmpty(Text))

        If Not Ret.Valid Then
            Ret.Message = "You must enter a domain name."
        Else
            Ret.Valid = Domain.ValidDomain(Text, GetIPv6SupportEnabled("SMTP"))

            If Not Ret.Valid Then
                Ret.Message = "Must be a valid IP or domain name."
            End If
        End If

        Return Ret
    End Function

    Protected Overrides Function CanApplyChanges() As Boolean
        Dim ret As Boolean = True

        If chkEnabled.Checked Then
            ' Non-short-circuit And means every Validate call runs even after an earlier one has
            ' failed.
            ret = txtHost.Validate(Nothing) And ret
        End If

        If chkEnabled.Checked And chkSMTPAuth.Checked Then
            ret = txtAccountName.Validate(Nothing) And txtPassword.Validate(Nothing) And ret
        End If

        Return ret
    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            SetSmartHostEnabled(IIf(chkEnabled.Checked, 1, 0), msHost)
            If chkEnabled.Checked Then
                Dim hostname As String = txtHost.Text.Trim()
                Dim port As String = txtPort.Text.Trim()
                ' Port 25 is saved as a bare host, matching the default Initialise assumes when no
                ' port is present. Other ports are appended, so "::1" with port "2525" is saved as
                ' "[::1]:2525", which Initialise's bracket pattern splits back.
                If port <> "25" Then
                    ' IPv6 addresses are wrapped in brackets before the port is appended.
                    If hostname.Contains(":") Then
                        hostname = "[" & hostname & "]"
                    End If
                    hostname = hostname & ":" & port
                End If
                SetSmartHost(hostname, msHost)
            Else
                ' Disabling saves an empty route, so re-enabling later starts with an empty host
                ' field and port 25.
                SetSmartHost("", msHost)
            End If

            ' Authentication is saved as 1 only when both boxes are checked, while the account and
            ' password below are saved in every case.
            SetSMTPForwardSMTPAuth(IIf(chkEnabled.Checked And chkSMTPAuth.Checked, 1, 0), msHost)

            SetSMTPForwardAccount(txtAccountName.Text, msHost)
            SetSMTPForwardPassword(txtPassword.Text, msHost)
            SetSmartHostProcessingMode(IIf(chkProcessingMode.Checked, 1, 0), msHost)
        Catch ex As Exception
            ' Success is set only on failure; its value otherwise comes from the caller.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub txtAccountName_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtAccountName.TextChanged
        Dirty = True
    End Sub

    Private Sub txtHost_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtHost.TextChanged
        Dirty = True
    End Sub

    Private Sub txtPassword_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtPassword.TextChanged
        Dirty = True
    End Sub

    Private Sub txtPort_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtPort.TextChanged
        Dirty = True
    End Sub

    Private Sub txtPort_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPort.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Only digits 0–9 (48–57), Enter (13) and Backspace (8) are kept. Any other key becomes
        ' character 0 and is marked handled, so the port box never receives letters.
        If (KeyAscii < 48 Or KeyAscii > 57) And Not (KeyAscii = 13) And Not (KeyAscii = 8) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub chkSMTPAuth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSMTPAuth.CheckedChanged

    End Sub
End Class
