' Edits how the SMTP connector blocks IP addresses that have been reported as spam sources, and
' lets the user look up or remove individual addresses. Initialise loads three registry values
' under the SMTP connector key into a checkbox and two numeric boxes. ApplyChanges writes them
' back through SetSystemValues once CanApplyChanges accepts the input. The expiry is stored in
' seconds but edited in units of 60 seconds, so load divides by 60 and save multiplies by 60. The
' buttons each prompt for one address with frmAddIP.GetIP and pass it on only when a non-empty
' address comes back.
#Region "Imports"
Imports CylaTia.Administration

#End Region

Friend Class ppgIPBlocklist
    Inherits GenericPropertyPageControl

#Region "Member Variables"
    Private mbServiceRestartNeeded As Boolean

    Private mbRelayWarning As Boolean

    Private mnAuthenticationMethod As Integer
    Private msUsername As String
    Private msPassword As String
    Private msHost As String

#End Region

#Region "Common Form Operations"


    Private Sub chkBlockedIPStatus_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBlockedIPStatus.CheckStateChanged
        Me.Dirty = True
        SetFormStatus()
    End Sub

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim lsIPAddress As string
        Dim lbIsBlockedIP As Boolean

        Dim msTitle As String
        Dim msMessage As String

        lbIsBlockedIP = False
        msMessage = ""
        msTitle = ""

        lsIPAddress = frmAddIP.GetIP(lbIsBlockedIP, msMessage, msTitle, False, GetIPv6SupportEnabled("SMTP"), False, False)
        If Not String.IsNullOrEmpty(lsIPAddress) Then
            If (SMTPAccess.RemoveIPFromBlockList(lsIPAddress) = 1) Then
                MessageBox.Show("TCP/IP Address " & lsIPAddress & " was removed from spam Report list", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("TCP/IP Address " & lsIPAddress & " was not found in spam Report list", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Prompts for an address and passes it to frmSpamReport.RemoveIP; a cancelled or empty prompt
    ''' does nothing.
    ''' </summary>
    Private Sub cmdIPRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIPRemove.Click
        Dim msIPAddress As String
        Dim lbIsBlockedIP As Boolean

        lbIsBlockedIP = False
        msIPAddress = frmAddIP.GetIP(lbIsBlockedIP, "Enter the IP address you wish to remove:", "Remove IP Address", False, GetIPv6SupportEnabled("SMTP"), False, False)

        If Not String.IsNullOrEmpty(msIPAddress) Then
            frmSpamReport.RemoveIP(msIPAddress)
        End If
    End Sub

    Private Sub cmdViewReports_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdViewReports.Click
        ShowReport()
    End Sub

    ''' <summary>
    ''' Restrictions are set before SetFormValues so the loaded values are checked against them, and
    ''' SetFormStatus runs last so the enabled state matches the loaded checkbox.
    ''' </summary>
    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' Just specify what input validation will take place against the date
        txtNumReports.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
        txtNumReports.MaximumValue = 100

        txtExpiry.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
        ' The cap of 8760 is in the box's 60-second units, so the largest stored expiry is 525600
        ' seconds.
        txtExpiry.MaximumValue = 24 * 365

        ' Display the values
        SetFormValues()
        SetFormStatus()
    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean
        ' When blocking is off, the numbers are not checked at all. The non-short-circuit And runs
        ' both validators, so each invalid box gets its own error.
        Return Not chkBlockedIPStatus.Checked OrElse (txtNumReports.Validate(Nothing) And txtExpiry.Validate(Nothing))
    End Function

    ''' <summary>
    ''' Any exception from the registry writes is reported and turns into Success = False; values
    ''' written before the failing call stay written.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            SetSystemValues()
            Success = True
        Catch ex As Exception
            Success = False
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Private Sub txtTime_Change()
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub txtExpiry_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtExpiry.TextChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Keeps only digits (codes 48 to 57), Enter (13) and Backspace (8). Any other key becomes
    ''' Chr(0) and is marked handled, so the box ignores it. Pasted text does not pass through here,
    ''' so CanApplyChanges still validates.
    ''' </summary>
    Private Sub txtExpiry_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtExpiry.KeyPress
        Dim keyAscii As Short = Asc(eventArgs.KeyChar)
        If (keyAscii < 48 Or keyAscii > 57) And Not keyAscii = 13 And Not keyAscii = 8 Then
            keyAscii = 0
        End If
        eventArgs.KeyChar = Chr(keyAscii)
        If eventArgs.KeyChar = Chr(0) Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtNumReports_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumReports.TextChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Same key filter as txtExpiry_KeyPress: digits, Enter and Backspace only.
    ''' </summary>
    Private Sub txtNumReports_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNumReports.KeyPress
        Dim keyAscii As Short = Asc(eventArgs.KeyChar)
        If (keyAscii < 48 Or keyAscii > 57) And Not keyAscii = 13 And Not keyAscii = 8 Then
            keyAscii = 0
        End If
        eventArgs.KeyChar = Chr(keyAscii)
        If eventArgs.KeyChar = Chr(0) Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Both numeric settings and their labels are editable only while blocking is checked.
    ''' </summary>
    Private Sub SetFormStatus()
        txtExpiry.Enabled = chkBlockedIPStatus.Checked
        txtNumReports.Enabled = chkBlockedIPStatus.Checked
        lblNumReports.Enabled = chkBlockedIPStatus.Checked
        lblNumReportsExplain.Enabled = chkBlockedIPStatus.Checked
        lblExpiry.Enabled = chkBlockedIPStatus.Checked
        lblExpiryUnit.Enabled = chkBlockedIPStatus.Checked
    End Sub

    Private Sub SetFormValues()
        ' The setting is on only when the stored value is exactly 1; any other value, including
        ' the default 0, leaves the box unchecked.
        chkBlockedIPStatus.Checked = (RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Block Reported IPAddresses", 0, "") = 1)

        Dim reportThreshold As Integer = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Reported IPAddress Threshold", 0, "")
        ' A stored 0 is treated as unset and replaced by the default of 5 reports.
        If reportThreshold = 0 Then
            reportThreshold = 5
        End If
        txtNumReports.Text = reportThreshold

        Dim reportExpiry As Integer = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Reported IPAddress Expiration Time", 0, "")
        ' A stored 0 is treated as unset and becomes 300 seconds, which the box shows as 300 / 60
        ' = 5.
        If reportExpiry = 0 Then
            reportExpiry = 300
        End If
        txtExpiry.Text = reportExpiry / 60
    End Sub

    Private Sub SetSystemValues()
        ' Stored as 1 or 0 to match the exact test against 1 in SetFormValues.
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Block Reported IPAddresses", IIf(chkBlockedIPStatus.Checked, 1, 0), "")

        Dim mailThreshold As Integer = 5
        Integer.TryParse(txtNumReports.Text, mailThreshold)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Reported IPAddress Threshold", mailThreshold, "")

        Dim mailExpirationTime As Integer = 5
        Integer.TryParse(txtExpiry.Text, mailExpirationTime)
        ' Converts back to seconds, e.g. a box value of 5 is stored as 300, the same value
        ' SetFormValues shows as 5.
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Reported IPAddress Expiration Time", mailExpirationTime * 60, "")
    End Sub

    ''' <summary>
    ''' Prompts for an address with its own wording and opens frmSpamReportView for it; nothing
    ''' opens if the prompt returns an empty address.
    ''' </summary>
    Private Sub ShowReport()
        Dim lsIPAddress As String

        lsIPAddress = frmAddIP.GetIP(False, "Enter the IP address that you wish to view the details for:", "Select IP Address", False, GetIPv6SupportEnabled("SMTP"), False, False)

        If Not String.IsNullOrEmpty(lsIPAddress) Then
            frmSpamReportView.ViewReport(lsIPAddress)
        End If
    End Sub

#End Region

End Class
