''' <summary>
''' Loads and saves one postoffice's Windows and LDAP authentication settings through SystemOption,
''' a dialog-style property page. Initialise first reads the provider-wide
''' "WindowsAuthenticationEnabled" switch. Only when that switch is "1" does it fill the controls
''' from the postoffice's stored values, and FormSetAuthenticationStatus then enables or disables
''' the dependent controls to match. Change handlers set Dirty. ApplyChanges writes the values back
''' at postoffice scope, and it writes the search settings only under the same version or registry
''' test Initialise uses. Initialise fills optDomainMap, so it must run before any code that indexes
''' that list.
''' </summary>
Friend Class ppgPOGeneralV3
    Inherits GenericPropertyPageControl


    ''' <summary>
    ''' Like most change handlers here, this only sets Dirty and leaves the enabled state of other
    ''' controls alone.
    ''' </summary>
    Private Sub chkAutoCreate_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoCreate.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkForceNT_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkForceNT.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkUPNEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dirty = True
    End Sub

    ''' <summary>
    ''' The master checkbox is the one handler that also re-runs FormSetAuthenticationStatus, so
    ''' unchecking it disables every dependent control at once.
    ''' </summary>
    Private Sub chkWindowsAuthenticationEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkWindowsAuthenticationEnabled.CheckStateChanged
        Dirty = True
        FormSetAuthenticationStatus(chkWindowsAuthenticationEnabled.CheckState = CheckState.Checked)
    End Sub

    ''' <summary>
    ''' Uses a single flag for all authentication controls except the domain name box. That box is
    ''' enabled only when the flag is set and the second domain-map option is checked, and the later
    ''' combined assignment overrides the plain bStatus one.
    ''' </summary>
    Private Sub FormSetAuthenticationStatus(ByRef bStatus As Boolean)
        ' Set the status
        ddMethod.Enabled = bStatus
        txtWindowsDomainName.Enabled = bStatus
        optDomainMap(0).Enabled = bStatus
        optDomainMap(1).Enabled = bStatus
        chkAutoCreate.Enabled = bStatus
        chkForceNT.Enabled = bStatus

        ' This combination required due to domain enabled?
        txtWindowsDomainName.Enabled = (bStatus And optDomainMap(1).Checked)

        txtLDAPServer.Enabled = bStatus
        txtLDAPPort.Enabled = bStatus
        txtLDAPDN.Enabled = bStatus
        chkLDAPSSL.Enabled = bStatus
    End Sub
    ''' <summary>
    ''' Both come from Initialise's Data and feed the SystemOption Host and Query for loading and
    ''' for saving.
    ''' </summary>
    Private msPostoffice As String
    Private msHost As String

    ''' <summary>
    ''' Indexes the two designer radio buttons. By the "MappedDomainEnabled" mapping in Initialise
    ''' and ApplyChanges, index 0 means no mapped domain and index 1 means a mapped domain.
    ''' </summary>
    Private optDomainMap As New List(Of RadioButton)
    ''' <summary>
    ''' Data must hold "postoffice" and "host", because the Dictionary indexer throws
    ''' KeyNotFoundException for a missing key.
    ''' </summary>
    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))

        msPostoffice = Data("postoffice")
        msHost = Data("host")

        optDomainMap.Add(_optDomainMap_0)
        optDomainMap.Add(_optDomainMap_1)


        ' Initialise the dialog items
        Using oOption As New SystemOption
            With oOption
                .Host = msHost
                .SetHost()
                ' Reads the provider scope, queried as "AUTH", first. A trimmed value of exactly
                ' "1" is the only value that enables the master checkbox.
                .Scope = SystemOption.enumScope.Provider
                .Query = "AUTH"

                ' First see if the feature is turned on at all
                .ValueName = "WindowsAuthenticationEnabled"
                .GetOption()
                Dim bEnabled As Boolean = .Value.Trim = "1"
                chkWindowsAuthenticationEnabled.Enabled = bEnabled
                ' When the provider switch is off, no postoffice value is read and the controls
                ' keep their designer contents. bEnabled stays False, so the final
                ' FormSetAuthenticationStatus call disables them all.
                If bEnabled Then
                    ' Now the postoffice flag
                    .Scope = SystemOption.enumScope.Postoffice
                    .Query = msPostoffice
                    .ValueName = "WindowsAuthenticationEnabled"
                    .GetOption()
                    ' bEnabled now holds the postoffice flag instead of the provider one, and the
                    ' dependent controls follow it.
                    bEnabled = .Value.Trim = "1"
                    chkWindowsAuthenticationEnabled.Checked = bEnabled

                    .ValueName = "UPNEnabled"
                    .GetOption()
                    ' A stored "1" or "2" selects that index, and anything else, including empty,
                    ' selects 0. ApplyChanges saves SelectedIndex as text, so index 2 saves "2"
                    ' and reloads as 2.
                    If .Value.Trim = "1" Then
                        ddMethod.SelectedIndex = 1
                    ElseIf .Value.Trim = "2" Then
                        ddMethod.SelectedIndex = 2
                    Else
                        ddMethod.SelectedIndex = 0
                    End If

                    .ValueName = "LDAPServer"
                    .GetOption()
                    txtLDAPServer.Text = .Value

                    .ValueName = "LDAPPort"
                    .GetOption()
                    txtLDAPPort.Text = .Value
                    ' An empty stored port displays 389, the standard LDAP port. That value is
                    ' only shown here and is stored only once ApplyChanges runs.
                    If txtLDAPPort.Text.Length = 0 Then
                        txtLDAPPort.Text = "389"
                    End If

                    .ValueName = "LDAPDN"
                    .GetOption()
                    txtLDAPDN.Text = .Value

                    .ValueName = "LDAPSSL"
                    .GetOption()
                    Dim bLDAPSSL As Boolean = .Value.Trim = "1"
                    chkLDAPSSL.Checked = bLDAPSSL


                    .ValueName = "MappedDomainEnabled"
                    .GetOption()
                    Dim bDomain As Boolean = .Value.Trim = "1"

                    ' Exactly one option ends up checked: a stored "1" checks the mapped-domain
                    ' option, and any other value checks the first.
                    optDomainMap(0).Checked = Not bDomain
                    optDomainMap(1).Checked = bDomain

                    .ValueName = "MappedDomain"
                    .GetOption()
                    txtWindowsDomainName.Text = .Value

                    ' Auto create
                    .ValueName = "WindowsAccountAutoCreation"
                    .GetOption()
                    Dim bAutoCreate As Boolean = .Value.Trim = "1"
                    chkAutoCreate.Checked = bAutoCreate

                    .ValueName = "ForceValidWindowsCredentials"
                    .GetOption()
                    Dim bForce As Boolean = .Value.Trim = "1"
                    chkForceNT.Checked = bForce
                    Dim lLDAPEnabled As Long
                    lLDAPEnabled = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "LDAP Search", 0, "")
                    ' Shows the search panel when the installed product version is 11 or higher,
                    ' or when the "LDAP Search" registry value is 1. Otherwise the search fields
                    ' are neither read nor shown.
                    If modLicense.GetInstalledProductVersion() >= 11 Or lLDAPEnabled = 1 Then
                        panelLDAPExtra.Visible = True

                        .ValueName = "LDAPFilter"
                        .GetOption()
                        txtSearchFilter.Text = .Value

                        .ValueName = "LDAPSearchUserDN"
                        .GetOption()
                        txtSearchUserDN.Text = .Value

                        .ValueName = "LDAPSearchUserPassword"
                        .GetOption()
                        txtSearchUserPassword.Text = .Value
                    Else
                        panelLDAPExtra.Visible = False
                    End If
                End If

                ' Runs on both paths, so after loading the enabled state of the controls always
                ' matches bEnabled.
                FormSetAuthenticationStatus(bEnabled)

            End With
        End Using
    End Sub

    Private Sub _optDomainMap_0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optDomainMap_0.CheckedChanged
        Dirty = True
    End Sub

    Private Sub _optDomainMap_1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optDomainMap_1.CheckedChanged
        Dirty = True
        ' Ties the domain name box's enabled state directly to the second option's checked state.
        txtWindowsDomainName.Enabled = optDomainMap(1).Checked
    End Sub

    ''' <summary>
    ''' Writes every value at postoffice scope only and never writes the provider-wide switch read
    ''' in Initialise. An exception is caught and passed to BrateTecSnapIn.ReportSnapInException.
    ''' Values already sent through SetOption before the failure are not undone here.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        ' Update the values

        Try
            Using oOption As New SystemOption
                With oOption
                    .Host = msHost
                    .SetHost()
                    .Scope = SystemOption.enumScope.Postoffice
                    .Query = msPostoffice

                    .ValueName = "MappedDomainEnabled"
                    ' This is the inverse of the load mapping: option 0 checked saves "0",
                    ' otherwise "1" is saved.
                    .Value = IIf(optDomainMap(0).Checked, "0", "1")
                    .SetOption()

                    .ValueName = "MappedDomain"
                    .Value = txtWindowsDomainName.Text
                    .SetOption()

                    .ValueName = "UPNEnabled"
                    ' Stores the index as text, which matches the "1", "2" or other mapping in
                    ' Initialise.
                    .Value = ddMethod.SelectedIndex.ToString
                    .SetOption()

                    .ValueName = "LDAPServer"
                    .Value = txtLDAPServer.Text
                    .SetOption()

                    .ValueName = "LDAPPort"
                    ' Saves the port text as typed, with no numeric check at this point.
                    .Value = txtLDAPPort.Text
                    .SetOption()

                    .ValueName = "LDAPSSL"
                    .Value = IIf(chkLDAPSSL.Checked, "1", "0")
                    .SetOption()


                    .ValueName = "LDAPDN"
                    .Value = txtLDAPDN.Text
                    .SetOption()

                    .ValueName = "WindowsAuthenticationEnabled"
                    .Value = IIf(chkWindowsAuthenticationEnabled.Checked, "1", "0")
                    .SetOption()

                    ' Auto create
                    .ValueName = "WindowsAccountAutoCreation"
                    .Value = IIf(chkAutoCreate.Checked, "1", "0")
                    .SetOption()

                    .ValueName = "ForceValidWindowsCredentials"
                    .Value = IIf(chkForceNT.Checked, "1", "0")
                    .SetOption()

                    ' Search settings are written only where Initialise shows their panel. Elsewhere
                    ' the stored values are left as they were.
                    If modLicense.GetInstalledProductVersion() >= 11 Or RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "LDAP Search", 0, "") = 1 Then
                        .ValueName = "LDAPFilter"
                        .Value = txtSearchFilter.Text
                        .SetOption()

                        .ValueName = "LDAPSearchUserDN"
                        .Value = txtSearchUserDN.Text
                        .SetOption()

                        .ValueName = "LDAPSearchUserPassword"
                        .Value = txtSearchUserPassword.Text
                        .SetOption()
                    End If
                End With

            End Using
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Private Sub txtWindowsDomainName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWindowsDomainName.TextChanged
        Dirty = True
    End Sub

    Private Sub txtIP_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dirty = True
    End Sub

    ''' <summary>
    ''' Allows only digits (codes 48 to 57), Enter (13) and Backspace (8). Any other key becomes
    ''' Chr(0) and is marked Handled, so the text box ignores it.
    ''' </summary>
    Private Sub txtPort_KeyPress1(ByVal sender As Object, _
                                        ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Const KeyBack = 8
        Const KeyReturn = 13
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' VB evaluates And before Or, so this reads as the digit range, or Enter, or Backspace.
        ' The empty Then branch leaves allowed keys unchanged.
        If KeyAscii >= 48 And KeyAscii <= 57 Or KeyAscii = KeyReturn Or KeyAscii = KeyBack Then
        Else
            KeyAscii = 0
        End If
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
        Return
    End Sub

    Private Sub txtPort_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dirty = True
    End Sub

    Private Sub chkLDAPSSL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLDAPSSL.CheckedChanged
        Dirty = True
    End Sub

    Private Sub txtLDAPServer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLDAPServer.TextChanged
        Dirty = True
    End Sub

    Private Sub txtLDAPPort_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLDAPPort.TextChanged
        Dirty = True
    End Sub


    ''' <summary>
    ''' One handler covers the DN box and the three search fields, so editing any of them marks the
    ''' page dirty.
    ''' </summary>
    Private Sub txtLDAPDN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLDAPDN.TextChanged, txtSearchFilter.TextChanged, txtSearchUserDN.TextChanged, txtSearchUserPassword.TextChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Any change to the authentication method marks the page dirty. ApplyChanges later stores the
    ''' new index.
    ''' </summary>
    Private Sub ddMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddMethod.SelectedIndexChanged
        Dirty = True
    End Sub

    Private Sub ppgPOGeneralV3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub lblSearchUserDN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSearchUserDN.Click

    End Sub
End Class
