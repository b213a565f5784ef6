''' <summary>
''' Property page that shows and edits SMS settings: the maximum message size, the active gateway
''' device, whether original bodies are kept in replies, and an outbound usage restriction.
''' Initialise reads each value from the ConfigureAccess.dll functions, from modConfig, or from a
''' SystemOption bound to the SMS_CONNECTOR query. Where a stored value is missing or invalid, it
''' writes a default back. Every edit handler only sets Dirty. ApplyChanges later writes all values
''' back in one pass, and an exception there is reported and clears Success.
''' </summary>
Friend Class ppgSMSGeneral
    Inherits GenericPropertyPageControl

    Private Declare Function CA_getMaxMessageSize Lib "ConfigureAccess.dll" () As Integer
    Private Declare Function CA_setMaxMessageSize Lib "ConfigureAccess.dll" (ByVal time As Integer) As Integer

    Private Declare Function CA_setSCDeviceToUse Lib "ConfigureAccess.dll" (ByVal device As String) As Integer
    Private Declare Function CA_retainOriginalBodyForReplyMessages Lib "ConfigureAccess.dll" () As Integer
    Private Declare Function CA_setRetainOriginalBodyForReplyMessages Lib "ConfigureAccess.dll" (ByVal status As Integer) As Integer
    ''' <summary>
    ''' The caller passes a String buffer filled with spaces and its size. The return value is
    ''' compared with that size to detect an oversized device list, and non-empty error text signals
    ''' failure.
    ''' </summary>
    Private Declare Function CA_alt_getSCDevices Lib "ConfigureAccess.dll" (ByVal buffer As String, ByVal size_Renamed As Integer, ByVal error_Renamed As String) As Integer
    Private Declare Function CA_alt_getSCDeviceUsed Lib "ConfigureAccess.dll" (ByVal buffer As String, ByVal size_Renamed As Integer, ByVal error_Renamed As String) As Integer
    ''' <summary>
    ''' Host given to every SystemOption. Initialise sets it to an empty string before any option is
    ''' read or written.
    ''' </summary>
    Dim msHost As String
    Private Sub chkBoxRemoveOriginalBody_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBoxRemoveOriginalBody.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkOutboundUsage_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOutboundUsage.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub CmbBoxGateway_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbBoxGateway.SelectedIndexChanged
        Dirty = True
    End Sub

    Private Sub cmdConfig_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConfig.Click
        Dim PopUpForm As System.Windows.Forms.Form
        PopUpForm = Nothing
        ' Each known gateway name opens its own configuration dialog for the currently selected
        ' item, even if that selection has not been applied yet. Any other selection, including
        ' none, leaves PopUpForm as Nothing, so no dialog is shown.
        Select Case CmbBoxGateway.SelectedItem
            Case "IntelliSMS"
                PopUpForm = New frmIntelliSMSConfig
            Case "Generic"
                PopUpForm = New frmGenericSMSConfig
            Case "Clickatell"
                PopUpForm = New frmClickatelSMSConfig
            Case "24X"
                PopUpForm = New frm24XSMSConfig
        End Select
        If Not PopUpForm Is Nothing Then
            PopUpForm.ShowDialog()
        End If
    End Sub

    Private Sub SetTarpittingSettings()
        Dim oMeaoSO As New SystemOption
        oMeaoSO.Host = msHost
        oMeaoSO.SetHost()
        oMeaoSO.Scope = eMEAOSOScope.OS_StoreScope
        oMeaoSO.Query = "SMS_CONNECTOR"
        oMeaoSO.ValueName = "Outbound-Message-UsageRestrictionEnabled"
        ' The flag is stored as the text "1" or "0". GetTarpittingSettings reads it back with CInt
        ' and turns it into a CheckState, where 0 is Unchecked and 1 is Checked.
        oMeaoSO.Value = IIf(Me.chkOutboundUsage.Checked, "1", "0")
        oMeaoSO.SetOption()
        oMeaoSO.ValueName = "Outbound-Message-UsageRestriction"
        ' CInt throws on non-numeric text, and ApplyChanges catches that. By then the enabled flag
        ' has already been written.
        oMeaoSO.Value = CInt(Me.txtOutboundUsage.Text)
        oMeaoSO.SetOption()
    End Sub
    ''' <summary>
    ''' Reads the named option into TargerValue and returns 1 on success. If CInt cannot convert the
    ''' stored value, TargerValue falls back to DefaultValue and the function returns 0, so the
    ''' caller can decide whether to persist a default. The Scope and Query already set on oMEAOSO
    ''' select the store that is read.
    ''' </summary>
    Private Function GetIntegerOptionValue(ByRef oMEAOSO As SystemOption, ByVal OptionName As String, ByRef TargerValue As Integer, Optional ByVal DefaultValue As Integer = 0) As Integer
        Dim lRet As Integer
        lRet = 0
        oMEAOSO.ValueName = OptionName
        TargerValue = DefaultValue
        oMEAOSO.GetOption()
        Try
            TargerValue = CInt(oMEAOSO.Value)
            lRet = 1
        Catch ex As Exception
            TargerValue = DefaultValue
            lRet = 0
        End Try
        Return lRet
    End Function

    Private Sub GetTarpittingSettings()
        Dim oMeaoSO As New SystemOption
        Dim lTarpittingEnabled As Integer
        Dim lTarpittingRetrys As Integer


        oMeaoSO.Host = msHost
        oMeaoSO.SetHost()
        oMeaoSO.Scope = eMEAOSOScope.OS_StoreScope
        oMeaoSO.Query = "SMS_CONNECTOR"
        GetIntegerOptionValue(oMeaoSO, "Outbound-Message-UsageRestrictionEnabled", lTarpittingEnabled, 0)
        ' A missing or non-numeric restriction is replaced by 10 and saved. ValueName still holds
        ' the restriction name from the failed read, so SetOption writes to that option. The
        ' enabled flag gets no such repair and simply defaults to 0.
        If (GetIntegerOptionValue(oMeaoSO, "Outbound-Message-UsageRestriction", lTarpittingRetrys, 10) = 0) Then
            lTarpittingRetrys = 10
            oMeaoSO.Value = CStr(lTarpittingRetrys)
            oMeaoSO.SetOption()
        End If

        Me.chkOutboundUsage.CheckState = CType(lTarpittingEnabled, System.Windows.Forms.CheckState)
        Me.txtOutboundUsage.Text = CStr(lTarpittingRetrys)
    End Sub


    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        Dim lSize As Integer
        msHost = String.Empty
        ' Both boxes accept only positive integers, and any input error is shown through
        ' ErrorProvider.
        txtOutboundUsage.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
        TxtMaxSMSMsg.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)

        ' A size of zero or less counts as unset. The value 3 is then shown and also saved right
        ' away, before the user applies anything.
        lSize = CA_getMaxMessageSize
        If lSize <= 0 Then
            lSize = 3
            CA_setMaxMessageSize(lSize)
        End If
        TxtMaxSMSMsg.Text = CStr(lSize)

        Call PopulateGatewayCombo()
        ' The check box shows the inverse of the retain flag: a return of 0 means checked.
        ' ApplyChanges maps checked back to 0.
        Me.chkBoxRemoveOriginalBody.Checked = (CA_retainOriginalBodyForReplyMessages() = 0)

        GetTarpittingSettings()
        ' The usage frame is visible only when throttling is enabled, but its settings are loaded
        ' here and saved in ApplyChanges either way.
        fmUsage.Visible = (modConfig.GetUsageThrottlingEnabled("") = 1)
    End Sub
    Private Sub TxtMaxSMSMsg_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtMaxSMSMsg.TextChanged
        Dirty = True
    End Sub

    Private Sub PopulateGatewayCombo()
        CmbBoxGateway.Items.Clear()
        Dim szGatewayDeviceUsed As String
        Dim szGatewayDevice As String
        Dim szGatewayDevices As String
        Dim adevice() As String
        Dim i As Short
        Dim hDC As Integer
        Dim szError As String
        szGatewayDevices = Space(1024)
        szError = Space(1024)
        '// Get the list of available SMS devices
        hDC = CA_alt_getSCDevices(szGatewayDevices, 1024, szError)
        szError = NonCString(szError)
        ' Error text of at most one character counts as no error. A return above 1024 means the
        ' list did not fit, so the description is set and the message box below reports it.
        If szError.Length <= 1 Then
            If hDC > 1024 Then
                Err.Description = "Not enough memory for devices string"
            Else
                szGatewayDevices = NonCString(szGatewayDevices)
                ' Devices arrive as one pipe-separated string; for example "A|B" adds the two
                ' items A and B.
                adevice = Split(szGatewayDevices, "|")
                For i = 0 To UBound(adevice)
                    szGatewayDevice = adevice(i)
                    'add items to combo box for each device
                    CmbBoxGateway.Items.Add(szGatewayDevice)
                Next i
                szGatewayDeviceUsed = modConfig.GetSMSActiveDevice("")
                ' Assigning a name that is not in the list leaves SelectedIndex at -1, so the
                ' first device is selected instead.
                Me.CmbBoxGateway.SelectedItem = szGatewayDeviceUsed

                '// If no item is selected, select the first one
                If (CmbBoxGateway.SelectedIndex = -1) Then
                    If (CmbBoxGateway.Items.Count > 0) Then
                        CmbBoxGateway.SelectedIndex = 0
                    End If
                End If
                ' A successful load leaves here, so only the error paths reach the message box.
                Exit Sub
            End If
        End If
        If String.IsNullOrEmpty(szError) Then
            MessageBox.Show("Error: " & Err.Description)
        Else
            MessageBox.Show("Error: " & Err.Description & " - " & szError)
        End If
    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean
        Dim bRet As Boolean
        bRet = True
        If (modConfig.GetUsageThrottlingEnabled("") = 1) Then
            ' And, unlike AndAlso, always evaluates Validate, and its result is combined with the
            ' earlier checks.
            bRet = txtOutboundUsage.Validate(Nothing) And bRet
        End If
        Return bRet
    End Function

    ''' <summary>
    ''' The steps run in order inside one Try. A failure at any step skips the remaining writes, but
    ''' the earlier writes stay saved.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Dim lSize As Integer
        Try
            Call SetTarpittingSettings()
            lSize = CInt(Me.TxtMaxSMSMsg.Text)
            CA_setMaxMessageSize(lSize)
            CA_setRetainOriginalBodyForReplyMessages(IIf(Me.chkBoxRemoveOriginalBody.Checked, 0, 1))
            ' SelectedItem is Nothing when the list is empty, and CStr then gives an empty string.
            modConfig.SetSMSActiveDevice(CStr(CmbBoxGateway.SelectedItem), "")
        Catch ex As Exception
            Success = False
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub
    Private Sub txtOutboundUsage_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOutboundUsage.TextChanged
        Dirty = True
    End Sub
End Class
