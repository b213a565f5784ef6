' Loads and saves the outbound smarthost settings of one postoffice on a given host. Initialise
' takes the postoffice and host from the data dictionary, then points one SystemOption at that
' postoffice and reads each named value into the controls. ApplyChanges writes the same values
' back in the same way. Host and port are stored together as one string, which ApplyChanges builds
' and Initialise splits apart again. CanApplyChanges validates fields only for features that are
' ticked, and every control handler marks the page dirty.
Imports System.Text.RegularExpressions

Public Class ppgPOSmarthost
    ''' <summary>
    ''' Set by Initialise and reused by ApplyChanges, so both target the same host and postoffice;
    ''' ApplyChanges depends on Initialise having run first.
    ''' </summary>
    Private msPostoffice As String
    Private msHost As String

    Private Sub ppgPOSmarthost_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        msPostoffice = Data("postoffice")
        msHost = Data("host")

        ' The visibility set here also decides whether ApplyChanges writes the outbound IP at all.
        If Not GetMMCProductVersion("") > 10 Then
            ' Do not show outbound binding options for older versions
            grpOutboundBinding.Visible = False
        Else
            grpOutboundBinding.Visible = True
        End If

        ' One SystemOption is reused: ValueName is changed before each GetOption call, and Value
        ' holds that option's result afterwards.
        Using oSvrOpt As New SystemOption
            oSvrOpt.Host = msHost
            oSvrOpt.SetHost()

            txtIP.RestrictionFunction = AddressOf SettingControls.ValidateDomain
            txtIP.ErrorProvider = ErrorProvider

            oSvrOpt.Scope = SettingsScope.Postoffice
            oSvrOpt.Query = msPostoffice

            oSvrOpt.ValueName = "Smarthost Outbound"
            oSvrOpt.GetOption()

            ' Only "1", after trimming, ticks the box; any other stored value leaves it unticked.
            chkSmarthost.Checked = oSvrOpt.Value.Trim = "1"

            oSvrOpt.ValueName = "Smarthost Outbound Host"
            oSvrOpt.GetOption()

            Dim smartHost As String = oSvrOpt.Value
            ' Matches the bracketed "[host]:port" form that ApplyChanges writes for hosts
            ' containing colons; for example "[::1]:587" gives the IP "::1" and the port "587".
            Dim r As Regex = New Regex("^\[([^\]]+)]:(.*)$")
            Dim m As Match = r.Match(smartHost)
            If m.Success Then
                txtIP.Text = m.Groups(1).Value
                txtPort.Text = m.Groups(2).Value
            ElseIf smartHost.IndexOf(":") >= 0 And smartHost.IndexOf(":") = smartHost.LastIndexOf(":") Then
                Dim shDetails() As String = smartHost.Split(":".ToCharArray())
                txtIP.Text = shDetails(0)
                txtPort.Text = shDetails(1)
            Else
                txtIP.Text = smartHost
                ' The integer 25 becomes the text "25" through VB's implicit conversion.
                txtPort.Text = 25
            End If

            oSvrOpt.ValueName = "Smarthost Outbound Authentication"
            oSvrOpt.GetOption()

            chkSMTPAuth.Checked = oSvrOpt.Value.Trim = "1"

            oSvrOpt.ValueName = "Smarthost Outbound Username"
            oSvrOpt.GetOption()

            txtAccountName.Text = oSvrOpt.Value

            oSvrOpt.ValueName = "Smarthost Outbound Password"
            oSvrOpt.GetOption()

            txtPassword.Text = oSvrOpt.Value


            Dim aIPAddresses() As System.Net.IPAddress

            aIPAddresses = GetIPAddresses(SystemIPAddressType.IPV4)

            'populate the IP address combo box and select (default)
            cboIP.Items.Add("(Default)")

            Dim oAddress As System.Net.IPAddress
            For Each oAddress In aIPAddresses
                cboIP.Items.Add(oAddress.ToString())
            Next

            ' Get the current value of the SMTP outbound binding
            oSvrOpt.ValueName = "Smarthost Outbound IP"
            oSvrOpt.GetOption()

            ' An empty value stands for the "(Default)" entry at index 0, which is what
            ' ApplyChanges saves when that entry is chosen.
            If String.IsNullOrEmpty(oSvrOpt.Value) Then
                ' Select the item (Default) if no/default IP has been set
                cboIP.SelectedIndex = 0
            Else
                ' Try to select the stored IP address 
                cboIP.SelectedItem = oSvrOpt.Value

                ' SelectedItem stays Nothing when the stored address is not in the list of local
                ' IPv4 addresses, so the address is added to keep it from being overwritten on
                ' save.
                If cboIP.SelectedItem Is Nothing Then
                    ' The current value is not in the list so add it so that it is not lost
                    cboIP.Items.Add(oSvrOpt.Value)
                    cboIP.SelectedItem = oSvrOpt.Value
                End If
            End If
        End Using
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            Using oSvrOpt As New SystemOption
                oSvrOpt.Host = msHost
                oSvrOpt.SetHost()

                oSvrOpt.Scope = SettingsScope.Postoffice
                oSvrOpt.Query = msPostoffice

                oSvrOpt.ValueName = "Smarthost Outbound"
                oSvrOpt.Value = IIf(chkSmarthost.Checked, "1", "0")
                oSvrOpt.SetOption()

                ' Port 25 is saved as the bare host, and any other port is appended. Hosts with
                ' colons are bracketed so Initialise's regex can split them again: host "::1" with
                ' port "587" becomes "[::1]:587", and host "relay" with port "25" stays "relay".
                Dim smartHost = txtIP.Text.Trim(), port = txtPort.Text.Trim()
                If port <> "25" Then
                    If smartHost.Contains(":") Then
                        smartHost = "[" & smartHost & "]"
                    End If
                    smartHost = smartHost & ":" & port
                End If

                oSvrOpt.ValueName = "Smarthost Outbound Host"
                oSvrOpt.Value = smartHost
                oSvrOpt.SetOption()

                oSvrOpt.ValueName = "Smarthost Outbound Authentication"
                oSvrOpt.Value = IIf(chkSMTPAuth.Checked, "1", "0")
                oSvrOpt.SetOption()

                oSvrOpt.ValueName = "Smarthost Outbound Username"
                oSvrOpt.Value = txtAccountName.Text
                oSvrOpt.SetOption()

                oSvrOpt.ValueName = "Smarthost Outbound Password"
                oSvrOpt.Value = txtPassword.Text
                oSvrOpt.SetOption()

                If grpOutboundBinding.Visible Then
                    ' IP address for outbound SMTP
                    oSvrOpt.ValueName = "Smarthost Outbound IP"
                    ' Index 0 is "(Default)", which is stored as an empty string to match the load
                    ' side.
                    oSvrOpt.Value = If(cboIP.SelectedIndex = 0, "", cboIP.Text)
                    oSvrOpt.SetOption()
                End If

            End Using
        Catch ex As Exception
            ' On any exception Success is set to False; otherwise it is left as the caller passed
            ' it.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean
        Dim bValid As Boolean = True

        If chkSmarthost.Checked Then
            ' And, not AndAlso, so every Validate call runs and each field can show its own error,
            ' even after an earlier one fails.
            bValid = txtIP.Validate(Nothing) And bValid
        End If

        If chkSMTPAuth.Checked Then
            bValid = txtAccountName.Validate(Nothing) And _
            txtPassword.Validate(Nothing) And bValid
        End If


        Return bValid
    End Function

    ''' <summary>
    ''' Each change handler below only sets Dirty. Filling the controls in Initialise can raise
    ''' these events too.
    ''' </summary>
    Private Sub chkSmarthost_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSmarthost.CheckedChanged
        'chkSmarthost changed...
        Me.Dirty = True
    End Sub

    Private Sub txtIP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIP.TextChanged
        'txtIP changed...
        Me.Dirty = True
    End Sub

    Private Sub txtPort_TextChanged(sender As Object, e As EventArgs) Handles txtPort.TextChanged
        Me.Dirty = True
    End Sub

    Private Sub chkSMTPAuth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSMTPAuth.CheckedChanged
        'chkSMTPAuth changed...
        Me.Dirty = True
    End Sub

    Private Sub txtAccountName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccountName.TextChanged
        'txtAccountName changed...
        Me.Dirty = True
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        'txtPassword changed...
        Me.Dirty = True
    End Sub

    Private Sub cboIP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIP.SelectedIndexChanged
        Me.Dirty = True
    End Sub
End Class
