' Edits server-wide settings for one host: the default post office account and whether it is
' enabled, the per-address account bindings on enterprise installs, and the provisioning switch.
' Initialise takes the host from the data dictionary, fills the account list by walking post
' offices, and loads the current values from config and the registry; ApplyChanges writes them
' back. Checkbox handlers mark the page dirty and, once loading is over, record whether a service
' or console restart will be needed, and ApplyChanges warns about this after saving. ListBindings
' and ShowBindingValues rebuild the address list from registry subkeys, and the properties button
' or a double-click opens the binding detail dialog and then refreshes the list.
Imports CylaTia.Administration
Imports CylaTia.Administration.ConfigManager
Imports CylaTia.Provision

Friend Class ppgServerGeneral
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Filled in Initialise only on enterprise installs; ListBindings loops over it, so it relies
    ''' on Initialise having set it first.
    ''' </summary>
    Dim masAddresses() As System.Net.IPAddress
    Dim msHost As String
    Dim msPostoffice As String
    ''' <summary>
    ''' Set by binding changes made outside initialisation, cleared at the start of Initialise, and
    ''' read by ApplyChanges to decide on the service restart warning.
    ''' </summary>
    Dim mbServiceRestartNeeded As Boolean

    Private Sub cboAccount_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAccount.TextChanged
        Me.Dirty = True
    End Sub

    ''' <summary>
    ''' Opening the list marks the page dirty even if no new account is then chosen.
    ''' </summary>
    Private Sub cboAccount_DropDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAccount.DropDown
        Me.Dirty = True
    End Sub

    Private Sub chkEnable_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnable.CheckStateChanged
        Me.Dirty = True
        ' The account can only be picked while the default account is enabled.
        Me.cboAccount.Enabled = chkEnable.Checked
    End Sub

	Private Sub chkOutbound_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOutbound.CheckStateChanged
        Me.Dirty = True
		' The Initialising guard keeps the loading of stored values from asking for a restart.
		If (Me.Initialising = False) Then
			mbServiceRestartNeeded = True
		End If
	End Sub

	Private Sub chkPObindings_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPObindings.CheckStateChanged
        Me.Dirty = True
		If (Me.Initialising = False) Then
			mbServiceRestartNeeded = True
		End If
		' The address list, properties button and outbound checkbox are usable only while account
		' binding mode is on.
		Me.lstAddresses.Enabled = chkPObindings.Checked
		Me.cmdProperties.Enabled = chkPObindings.Checked
		Me.chkOutbound.Enabled = chkPObindings.Checked
	End Sub

    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))
        mbServiceRestartNeeded = False
        msHost = Data.Item("host")

        Dim mobjPostoffice As New Postoffice
        With mobjPostoffice
            .Host = msHost
            .SetHost()
            .Account = ""
            .Name = ""
            ' Account, Name and Status are reset before the first search and before each
            ' FindNextPostoffice call; the loop ends as soon as a find call returns anything other
            ' than 1.
            .Status = -1
            If (.FindFirstPostoffice = 1) Then
                Do
                    cboAccount.Items.Add((.Name))
                    .Account = ""
                    .Name = ""
                    .Status = -1
                Loop Until .FindNextPostoffice <> 1
            End If

        End With



		' What is the default post office?
        cboAccount.Text = modConfig.GetDefaultAccount(msHost)
        chkEnable.Checked = (modConfig.GetDefaultAccountEnabled(msHost) = 1)

		' Addresses
        cboAccount.Enabled = chkEnable.Checked

        If modLicense.IsEnterpriseInstalled(msHost) Then
            frBindings.Visible = True
            masAddresses = GetIPAddresses(4)
            ListBindings()
			
            chkPObindings.Checked = False
            ' Only a stored value of 1 ticks the box; any other value, or a missing one (which
            ' reads as 0), leaves it clear.
            If (1 = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Bindings", "Account Binding Mode", 0, msHost)) Then
                chkPObindings.Checked = True
            End If
			
            chkOutbound.Checked = False
            If (1 = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Bindings", "Outbound Binding Mode", 0, msHost)) Then
                chkOutbound.Checked = True
            End If
            ' can assume that chkPOBindings_CheckedStateChanged will have been called by this point.  This ensures that frame is correctly enabled.
            chkPObindings_CheckStateChanged(chkPObindings, New System.EventArgs)
        Else
            frBindings.Visible = False
        End If

        ' The checkbox value is loaded only when provisioning is enabled, while the container's
        ' visibility follows a separate availability check.
        If modLicense.IsProvisioningEnabled("") Then
            Me.ProvisioningEnabledCheckbox.Checked = modProvision.UseProvisioning(False)
        End If
        Me.ProvisioningContainer.Visible = modLicense.ProvisioningIsAvailable("")
	End Sub

	Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
		Try
			' Writes run in order; if one throws, the later ones are skipped, the error is
			' reported and Success is set to False, but earlier writes stay saved.
			modConfig.SetDefaultAccountEnabled(IIf(chkEnable.Checked, 1, 0), msHost)
            modConfig.SetDefaultAccount(cboAccount.Text, msHost)
			
            If modLicense.IsEnterpriseInstalled(msHost) Then
                modRegistry.SetRegistryLong("SOFTWARE\cylatia\cylatia\Bindings", "Account Binding Mode", IIf(chkPObindings.Checked, 1, 0), msHost)
                modRegistry.SetRegistryLong("SOFTWARE\cylatia\cylatia\Bindings", "Outbound Binding Mode", IIf(chkOutbound.Checked, 1, 0), msHost)
            End If
            modProvision.SetUseProvisioning(Me.ProvisioningEnabledCheckbox.Checked)

            ' Warnings appear only after every write has succeeded.
            If (mbServiceRestartNeeded = True) Then
                MessageBox.Show("The changes you have made require a restart of the CylaTia services before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            If RestartNeeded = True Then
                MessageBox.Show("The changes you have made require a restart of this management console before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub cmdProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProperties.Click
        Dim litem As ListViewItem
        ' Only the first selected row is used, and nothing happens with no selection; when the
        ' dialog returns True the list is rebuilt and a service restart is flagged.
        If (lstAddresses.SelectedItems.Count > 0) Then
            litem = lstAddresses.SelectedItems.Item(0)
            If (frmIPBindingDetail.SetIPbinding(litem.Text, msHost) = True) Then
                ListBindings()
                mbServiceRestartNeeded = True
            End If
        End If

    End Sub

	Private Sub lstAddresses_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAddresses.MouseDoubleClick
		Call cmdProperties_Click(cmdProperties, New System.EventArgs())
	End Sub

	Public Sub ShowBindingValues(ByVal IPAddress As String)
		Dim mvarStatus As String
        Dim lstViewItem As ListViewItem = lstAddresses.Items.Add(IPAddress)
        ' Each address has its own subkey under Bindings; missing string values come back empty.
        Dim mvarAccount As String = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\" & IPAddress, "Account", "", msHost)
        Dim mvarHost As String = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\" & IPAddress, "Host Name", "", msHost)
        mvarStatus = CStr(RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Bindings\" & IPAddress, "Account Status", 0, msHost))

        ' The status string is compared with 1 by numeric conversion; any status other than 1,
        ' such as a missing value read as 0, shows "(default)" in place of the stored account.
        If (mvarStatus <> 1) Then
            mvarAccount = "(default)"
        End If
        lstViewItem.SubItems.Add(mvarAccount)
        lstViewItem.SubItems.Add(mvarHost)
	End Sub

	Public Sub ListBindings()
		Dim masAddress As System.Net.IPAddress

		lstAddresses.Items.Clear()
		'  Show the localhost option
		ShowBindingValues("127.0.0.1")


        For Each masAddress In masAddresses
            ShowBindingValues(masAddress.ToString)
        Next

        If lstAddresses.Items.Count > 0 Then
            ' The first row is selected so the properties button has an item to act on.
            lstAddresses.Items(0).Selected = True
            cmdProperties.Enabled = True
        End If
	End Sub

    Private Sub ProvisioningEnabledCheckbox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProvisioningEnabledCheckbox.CheckedChanged
        Me.Dirty = True
        If Me.Initialising = False Then
            RestartNeeded = True
        End If
    End Sub
    ''' <summary>
    ''' Set only by the provisioning checkbox and read by ApplyChanges for the console restart
    ''' warning; Initialise does not reset it.
    ''' </summary>
    Private RestartNeeded As Boolean = False

End Class
