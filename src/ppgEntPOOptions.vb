' A property page that loads and saves a postoffice's mail-filter settings for one host.
' Initialise takes the postoffice and host names from the data dictionary, reads the product
' version and fills the check boxes and combos from stored options and global registry values. It
' shows some controls only from certain product versions. Any control change marks the page dirty,
' and ApplyChanges writes the check boxes back as "1"/"0". The combos and the junk-report box are
' written only when the version and global settings left them shown or editable.
Imports CylaTia.Administration
Imports CylaTia.Core

Friend Class ppgEntPOOptions
    Inherits GenericPropertyPageControl
    Private Enum MailboxServices
        [Disabled]
        [Enabled]
    End Enum

    ''' <summary>
    ''' Postoffice and host names captured in Initialise; every later read and write of options
    ''' targets this pair.
    ''' </summary>
    Private msPostoffice As String
    Private msHost As String
    ''' <summary>
    ''' Product version read once in Initialise; 3 or higher shows greylisting and junk reports, 11
    ''' or higher also shows the outbound whitelist.
    ''' </summary>
    Private mProductVersion As Short

    ''' <summary>
    ''' These change handlers also run when the code sets Checked or SelectedIndex, including during
    ''' loading, so loading can mark the page dirty.
    ''' </summary>
    Private Sub cboGreylisting_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboGreylisting.SelectedIndexChanged
        Dirty = True
    End Sub

    Private Sub cboWhitelistOutbound_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboWhitelistOutbound.SelectedIndexChanged
        Dirty = True
    End Sub

    Private Sub chkAV_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAV.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkDeliverJunkReport_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDeliverJunkReport.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkJunk_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkJunk.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkRDNS_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRDNS.CheckStateChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Builds a three-state combo whose options depend on a global registry value. The global value
    ''' is used directly as the item index, so 0, 1 and 2 select the items in the order added below.
    ''' </summary>
    Public Sub ConfigureMailboxDelegatedSetting( _
                                            ByVal cbo As System.Windows.Forms.ComboBox, _
                                            ByVal lbl As System.Windows.Forms.Label, _
                                            ByVal GlobalKey As String, _
                                            ByVal GlobalValueName As String, _
                                            ByVal sPostoffice As String, _
                                            ByVal sValueName As String, _
                                            ByVal sHost As String)

        ' Build up the combo box
        cbo.Items.Clear()

        cbo.Items.Add("Disabled for postoffice")
        cbo.Items.Add("Enabled for all mailboxes")
        cbo.Items.Add("Configured per mailbox")

        lbl.Visible = True
        cbo.Visible = True

        Dim OptionValue As Integer
        ' A missing global value reads as 0, which shows "Disabled for postoffice".
        OptionValue = RegistryAccess.GetRegistryLong(GlobalKey, _
                                                     GlobalValueName, _
                                                     0, "") ' <<<< Get global

        cbo.SelectedIndex = OptionValue
       
        ' Only a global value of 2 lets the postoffice choose. Otherwise the combo is locked and
        ' ApplyChanges skips saving it.
        cbo.Enabled = (OptionValue = 2)

        Dim ConfigOption As String = String.Empty
        If cbo.Enabled Then
            ' The postoffice option is looked up with the page's stored host and postoffice
            ' fields. For example, global 2 and stored "1" leave "Enabled for all mailboxes"
            ' selected and editable.
            If Options.GetOption(msHost, 1, msPostoffice, sValueName, ConfigOption) Then
                Select Case ConfigOption

                    Case "1" : cbo.SelectedIndex = 1 ' Enabled for company
                    Case "2" : cbo.SelectedIndex = 2 ' Enable for mailbox
                    Case Else : cbo.SelectedIndex = 0 'disabled
                End Select

                cbo.Enabled = True

            Else
                ' With per-mailbox configuration allowed but no stored postoffice option, the
                ' combo falls back to disabled.
                cbo.SelectedIndex = 0
            End If
        End If
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))
        msPostoffice = Data.Item("postoffice")
        msHost = Data.Item("host")

        ' The version must be set before SetPostofficeValues, which uses it to decide whether the
        ' greylisting and junk controls are shown.
        mProductVersion = CylaTia.Administration.modConfig.GetProductVersion("")

        SetPostofficeValues(msPostoffice, "")

        'whitelist outbound recipients for each postoffice
        If mProductVersion >= 11 Then
            lblWhitelistOutbound.Visible = True
            cboWhitelistOutbound.Visible = True

            ConfigureMailboxDelegatedSetting( _
                                        cboWhitelistOutbound, _
                                        lblWhitelistOutbound, _
                                        "SOFTWARE\cylatia\cylatia\connectors\smtp", _
                                        "Whitelist Authorized Recipients", _
                                        msPostoffice, _
                                        "SMTP-WhitelistAuthorizedRecipients", _
                                        msHost)

        Else
            lblWhitelistOutbound.Visible = False
            cboWhitelistOutbound.Visible = False
        End If

        If mProductVersion >= 3 Then
            'greylisting
            ConfigureMailboxDelegatedSetting(cboGreylisting, _
                                        lblGreylisting, _
                                        "SOFTWARE\cylatia\cylatia\connectors\smtp", _
                                        "Greylist IPAddresses", _
                                        msPostoffice, _
                                        "SMTP-GreyListing", _
                                        msHost)

            'junk reports
            chkDeliverJunkReport.Visible = True
            Dim JunkReportsEnabled As Short
            Dim IniValue As String = String.Empty

            'Determine the junk report status.
            JunkReportsEnabled = modConfig.GetJunkReportEnabled(msHost)

            ' A stored "1" ticks the box; any other stored value clears it; if nothing is stored,
            ' the box keeps its current state.
            If Options.GetOption(msHost, 1, msPostoffice, "Mailbox-JunkReport-Status", IniValue) Then
                ' The junk report option exists so set the value.
                chkDeliverJunkReport.Checked = (IniValue = "1")
            End If

            ' The global junk-report status overrides the per-postoffice value. Disabled locks the
            ' box as loaded, Enabled forces it ticked and locked, and per-mailbox leaves it
            ' editable.
            Select Case JunkReportsEnabled
                Case CylaTia.Core.Service.ServiceStatus.Disabled
                    chkDeliverJunkReport.Enabled = False
                Case CylaTia.Core.Service.ServiceStatus.Enabled
                    chkDeliverJunkReport.Checked = True
                    chkDeliverJunkReport.Enabled = False
                Case CylaTia.Core.Service.ServiceStatus.EnabledIndividualMailboxes
                    chkDeliverJunkReport.Enabled = True
            End Select
        Else
            cboGreylisting.Visible = False
            chkDeliverJunkReport.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Loads one postoffice-scoped option into a check box. Only the stored text "1" counts as
    ''' ticked. If the option cannot be read, the box shows the given default.
    ''' </summary>
    Private Sub SetPostofficeServiceValue(ByVal Postoffice As String, ByVal ServiceCode As String, ByRef CheckBox As CheckBox, Optional ByVal EnabledByDefault As Boolean = False)
        Dim preference As New SystemOption

        preference.Host = msHost
        preference.SetHost()
        preference.Query = Postoffice
        preference.ValueName = ServiceCode
        preference.Scope = MEConstants.MEScope.KeyPostoffice

        If preference.GetOption() Then
            CheckBox.Checked = (preference.Value = "1")
        Else
            CheckBox.Checked = EnabledByDefault
        End If
    End Sub
    Public Sub SetPostofficeValues(ByVal Postoffice As String, ByVal Mailbox As String)
        ' Reverse DNS and antivirus default to on when no option is stored; the deliver-to-status
        ' option defaults to off.
        Me.SetPostofficeServiceValue(Postoffice, "RDNS", Me.chkRDNS, True)
        Me.SetPostofficeServiceValue(Postoffice, "Antivirus", Me.chkAV, True)
        Me.SetPostofficeServiceValue(Postoffice, "Delivery-DeliverToStatus", Me.chkJunk, False)

        Dim VersionHasGreyList As Boolean = (mProductVersion >= 3)

        Me.cboGreylisting.Visible = VersionHasGreyList
        Me.lblGreylisting.Visible = VersionHasGreyList
        Me.chkDeliverJunkReport.Visible = VersionHasGreyList

    End Sub

    ''' <summary>
    ''' Writes the box state as "1" or "0", the same encoding SetPostofficeServiceValue reads back.
    ''' </summary>
    Private Sub SaveServiceValue(ByVal Postoffice As String, ByVal ServiceCode As String, ByRef CheckBox As CheckBox)
        Dim preference As New SystemOption

        preference.Host = msHost
        preference.SetHost()
        preference.Query = Postoffice
        preference.Scope = MEConstants.MEScope.KeyPostoffice
        preference.ValueName = ServiceCode
        preference.Value = CStr(IIf(CheckBox.Checked, "1", "0"))
        preference.SetOption()
    End Sub

    ''' <summary>
    ''' Callers pass a combo's SelectedIndex, which is converted to text. Index 2 is stored as "2"
    ''' and maps back to the same item when ConfigureMailboxDelegatedSetting reloads it.
    ''' </summary>
    Private Sub SavePostofficeOption(ByVal Postoffice As String, ByVal ServiceCode As String, ByRef sValue As String)
        Dim preference As New SystemOption
        With preference
            .Host = msHost
            .SetHost()
            .Query = Postoffice
            .Scope = MEConstants.MEScope.KeyPostoffice
            .ValueName = ServiceCode
            .Value = sValue
            .SetOption()
        End With
    End Sub

    ''' <summary>
    ''' Saves the three always-visible check boxes; the version-dependent controls are handled in
    ''' ApplyChanges.
    ''' </summary>
    Private Sub SavePostofficeValues(ByVal Postoffice As String, ByVal Mailbox As String)
        Me.SaveServiceValue(Postoffice, "RDNS", Me.chkRDNS)
        Me.SaveServiceValue(Postoffice, "Antivirus", Me.chkAV)
        Me.SaveServiceValue(Postoffice, "Delivery-DeliverToStatus", Me.chkJunk)
    End Sub

    ''' <summary>
    ''' Any exception during saving is reported and Success is set to False; otherwise Success is
    ''' left as the caller passed it.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            SavePostofficeValues(msPostoffice, "")

            ' A locked greylisting combo reflects the global setting, so it is not written per
            ' postoffice.
            If Me.cboGreylisting.Visible And Me.cboGreylisting.Enabled Then
                Me.SavePostofficeOption(msPostoffice, _
                                        "SMTP-GreyListing", _
                                        Me.cboGreylisting.SelectedIndex)
            End If

            ' This is saved only when the combo is visible and enabled.
            If Me.cboWhitelistOutbound.Visible And Me.cboWhitelistOutbound.Enabled Then
                Me.SavePostofficeOption(msPostoffice, _
                                        "SMTP-WhitelistAuthorizedRecipients", _
                                        Me.cboWhitelistOutbound.SelectedIndex)
            End If

            ' The junk-report box is saved whenever it is shown, even when locked. Under a
            ' globally Enabled status this stores "1".
            If Me.chkDeliverJunkReport.Visible Then
                Me.SaveServiceValue(msPostoffice, "Mailbox-JunkReport-Status", Me.chkDeliverJunkReport)
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub
End Class
