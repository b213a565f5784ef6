' Shows one host's chat server options as a status combo and checkboxes, each tied to a named
' setting. Initialise takes the host, fills the combo choices and loads each control from its key.
' Any edit goes through PageDirty, and ApplyChanges writes the controls back. Each control must
' use the same key in both methods, or its value would be read from one setting and saved to
' another.
Imports CylaTia.Administration
Imports System.DirectoryServices
Imports CylaTia.Installation
Friend Class ppgXMPP
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    Private mbServiceRestartNeeded As Boolean

    ''' <summary>
    ''' Filled from the "host" entry and used for the enterprise license check before the combo is
    ''' built.
    ''' </summary>
    Private msHost As String

    Private arrParams As New Dictionary(Of String, String)

    ''' <summary>
    ''' Handles the change events of the combo and all fifteen checkboxes by setting the inherited
    ''' Dirty flag. A new control's event must be added to this list, or edits to that control alone
    ''' won't flag the page.
    ''' </summary>
    Private Sub PageDirty(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboChatStatus.SelectedIndexChanged, chkAdvertiseTLS.CheckStateChanged, chkRequireTLS.CheckStateChanged, chkSOCKS5.CheckStateChanged, chkXMPPBOSH.CheckStateChanged, chkXMPPSocket.CheckStateChanged, sysChatCarbons.CheckStateChanged, sysChatStreamManagement.CheckStateChanged, sysChatCSIStatus.CheckStateChanged, sysChatMAMStatus.CheckStateChanged, sysChatBlockingStatus.CheckStateChanged, sysChatPubSubStatus.CheckStateChanged, sysChatPEPStatus.CheckStateChanged, sysChatPEPNotifyPresence.CheckStateChanged, sysChatAdvertiseOMEMO.CheckStateChanged, sysChatTime.CheckStateChanged
        Me.Dirty = True
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' Read the settings.
        msHost = CType(Data("host"), String)

        Settings.GetSettingList(Nothing)
        ' Clearing stops a repeated Initialise from duplicating choices. The fixed add order makes
        ' position 0 Disabled and 1 Enabled for Everyone.
        cboChatStatus.Items.Clear()
        cboChatStatus.Items.Add("Disabled") ' 0
        cboChatStatus.Items.Add("Enabled for Everyone") ' 1

        ' The third choice, at index 2, is added only when the enterprise edition is installed on
        ' this host.
        If modLicense.IsEnterpriseInstalled(msHost) Then
            cboChatStatus.Items.Add("Configured per Postoffice") ' 2
        End If

        ' Read after the list is built, so the stored value can select an entry that exists.
        SettingControls.ReadOrdinalComboValue(cboChatStatus, "sysChatStatus", Nothing)
        SettingControls.ReadCheckbox(chkXMPPBOSH, "sysChatBOSHStatus", Nothing)
        SettingControls.ReadCheckbox(chkSOCKS5, "sysProxyStatus", Nothing)
        SettingControls.ReadCheckbox(chkXMPPSocket, "sysChatXMPPStatus", Nothing)
        SettingControls.ReadCheckbox(chkAdvertiseTLS, "sysChatAdvertiseTLS", Nothing)
        SettingControls.ReadCheckbox(chkRequireTLS, "sysChatRequireTLS", Nothing)
        SettingControls.ReadCheckbox(sysChatCarbons, "sysChatCarbons", Nothing)
        SettingControls.ReadCheckbox(sysChatTime, "sysChatTime", Nothing)
        SettingControls.ReadCheckbox(sysChatStreamManagement, "sysChatStreamManagement", Nothing)
        SettingControls.ReadCheckbox(sysChatCSIStatus, "sysChatCSIStatus", Nothing)
        SettingControls.ReadCheckbox(sysChatMAMStatus, "sysChatMAMStatus", Nothing)
        SettingControls.ReadCheckbox(sysChatBlockingStatus, "sysChatBlockingStatus", Nothing)
        SettingControls.ReadCheckbox(sysChatPubSubStatus, "sysChatPubSubStatus", Nothing)
        SettingControls.ReadCheckbox(sysChatPEPStatus, "sysChatPEPStatus", Nothing)
        SettingControls.ReadCheckbox(sysChatPEPNotifyPresence, "sysChatPEPNotifyPresence", Nothing)
        SettingControls.ReadCheckbox(sysChatAdvertiseOMEMO, "sysChatAdvertiseOMEMO", Nothing)
    End Sub

    ''' <summary>
    ''' Success is only ever set to False here; on a clean run the caller's value is kept.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            ' One Try wraps all writes, so if one throws, earlier settings stay written and later
            ' ones are skipped.
            SettingControls.WriteCombo(cboChatStatus, "sysChatStatus", Nothing)
            SettingControls.WriteCheckbox(chkXMPPBOSH, "sysChatBOSHStatus", Nothing)
            SettingControls.WriteCheckbox(chkSOCKS5, "sysProxyStatus", Nothing)
            SettingControls.WriteCheckbox(chkXMPPSocket, "sysChatXMPPStatus", Nothing)
            SettingControls.WriteCheckbox(chkAdvertiseTLS, "sysChatAdvertiseTLS", Nothing)
            SettingControls.WriteCheckbox(chkRequireTLS, "sysChatRequireTLS", Nothing)
            SettingControls.WriteCheckbox(sysChatCarbons, "sysChatCarbons", Nothing)
            SettingControls.WriteCheckbox(sysChatTime, "sysChatTime", Nothing)
            SettingControls.WriteCheckbox(sysChatStreamManagement, "sysChatStreamManagement", Nothing)
            SettingControls.WriteCheckbox(sysChatCSIStatus, "sysChatCSIStatus", Nothing)
            SettingControls.WriteCheckbox(sysChatMAMStatus, "sysChatMAMStatus", Nothing)
            SettingControls.WriteCheckbox(sysChatBlockingStatus, "sysChatBlockingStatus", Nothing)
            SettingControls.WriteCheckbox(sysChatPubSubStatus, "sysChatPubSubStatus", Nothing)
            SettingControls.WriteCheckbox(sysChatPEPStatus, "sysChatPEPStatus", Nothing)
            SettingControls.WriteCheckbox(sysChatPEPNotifyPresence, "sysChatPEPNotifyPresence", Nothing)
            SettingControls.WriteCheckbox(sysChatAdvertiseOMEMO, "sysChatAdvertiseOMEMO", Nothing)
        Catch ex As Exception
            ' The error is reported through the snap-in and signalled to the caller, not rethrown.
            Success = False
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class
