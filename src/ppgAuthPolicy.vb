' Loads and saves authentication restrictions at one of three scopes, chosen by which optional
' keys Initialise finds in Data: global (no postoffice), postoffice, or mailbox. Initialise reads
' the Geo-Login-Mode option at global scope, and at postoffice scope when needed, to decide
' whether the current scope may override the policy, then lays out and enables the controls to
' match. ApplyChanges reuses the stored host, postoffice and mailbox and writes only the settings
' whose controls Initialise left visible, so visibility decides what is saved. The event handlers
' mark the page dirty and keep the country control's enabled state in step with the checkbox and
' the method combo.
Imports CylaTia.Administration

Friend Class ppgAuthPolicy

    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Always allows Apply; failures come back from ApplyChanges through its Success flag instead.
    ''' </summary>
    Protected Overrides Function CanApplyChanges() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Returns true only when the reported product version is above 9 and the host's edition value
    ''' is 200 or more; it decides whether the email-for-user-names option appears at global scope.
    ''' </summary>
    Private Function EmailsForUserNamesLicensed() As Boolean
        Dim eEdition As CylaTiaEdition

        eEdition = GetCylaTiaEdition(gHost)
        If GetProductVersion("") <= 9 Then
            Return False
        End If
        If eEdition < 200 Then
            Return False
        End If
        Return True
    End Function


    ''' <summary>
    ''' An empty postoffice means global scope; a postoffice with an empty mailbox means postoffice
    ''' scope.
    ''' </summary>
    Private msHost As String
    Private msPostoffice As String
    Private msMailbox As String
    ''' <summary>
    ''' True while Initialise sets cboMethod.SelectedIndex, so the change handler does not mark the
    ''' page dirty during loading.
    ''' </summary>
    Private mbLoading As Boolean

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' sQuery and lScope start at global and are narrowed below to the scope being edited; they
        ' choose which Geo-Login-Mode value drives the method combo.
        Dim sQuery As String = "GLOBAL"
        Dim lScope As Long = 0
        Dim bChange As Boolean = False
        Dim bPostofficePolicy As Boolean = False

        ' host is required, because the Dictionary indexer throws if the key is absent; postoffice
        ' and mailbox default to empty.
        msHost = Data("host")
        If Data.ContainsKey("postoffice") Then
            msPostoffice = Data("postoffice")
        Else
            msPostoffice = ""
        End If

        If Data.ContainsKey("mailbox") Then
            msMailbox = Data("mailbox")
        Else
            msMailbox = ""
        End If

        Dim oSystemOption As SystemOption = New SystemOption

        With oSystemOption
            .Host = msHost
            .SetHost()
            .Scope = 0
            .Query = sQuery
            .ValueName = "Geo-Login-Mode"
            .GetOption()
            ' Any global mode other than "1", including an empty value, sets bChange, which locks
            ' the postoffice and mailbox scopes below.
            If .Value <> "1" Then
                bChange = True
            End If
        End With
        ' Lets get the system value for localhost (GLOBAL) to see if that links it doesnt let us change it at 
        ' granular level.


        If msPostoffice.Length = 0 Then
            cboMethod.Items.Add("Restrictions are set globally")
            cboMethod.Items.Add("Restrictions are configured at the postoffice")

            lblInfo.Visible = False
            chkGeoIP.Visible = True
            ' GeoIP is a host-wide registry flag, so its checkbox exists only at global scope; any
            ' value other than 1 shows unchecked.
            Dim lGeoIP As Long = RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia", "GeoIP Enabled", 0, msHost)
            If lGeoIP = 1 Then
                chkGeoIP.Checked = True
            Else
                chkGeoIP.Checked = False
            End If
        Else
            chkGeoIP.Visible = False
            lblInfo.Top = 9
            chkEnabled.Top = 9
            cboMethod.Top = 39

            If msMailbox.Length = 0 Then
                sQuery = msPostoffice
                lScope = 1

                lblInfo.Visible = True
                lblInfo.Height = 19
                ctlCountryAuth.Top = 66
                cboMethod.Items.Add("Restrictions are set for the postoffice")
                cboMethod.Items.Add("Restrictions are configured at the mailbox")
                ' Hiding the combo here also skips the mode read later in this method and the mode
                ' write in ApplyChanges.
                If bChange Then
                    lblInfo.Text = "Authentication restrictions are set globally, so you are unable to set at a postoffice level."
                    lblInfo.Height = 40
                    cboMethod.Enabled = False
                    cboMethod.Visible = False
                    ctlCountryAuth.EnableAll(False)
                Else
                    lblInfo.Text = "Authentication restrictions are enabled."

                End If
            Else
                ' This is for the mailbox
                With oSystemOption
                    ' A mailbox is also locked when its postoffice's own mode is not "1", meaning
                    ' the postoffice has not chosen "configured at the mailbox".
                    .Host = msHost
                    .SetHost()
                    .Scope = 1
                    .Query = msPostoffice
                    .ValueName = "Geo-Login-Mode"
                    .GetOption()
                    If .Value <> "1" Then
                        bPostofficePolicy = True
                    End If
                End With



                ctlCountryAuth.Top = 48
                lblInfo.Visible = True
                lblInfo.Height = 40
                cboMethod.Visible = False

                lScope = 2
                ' The global lock takes precedence over the postoffice lock; the mailbox can be
                ' edited only when neither applies.
                If bChange Then
                    lblInfo.Height = 40
                    lblInfo.Text = "Authentication restrictions are set globally, so you are unable to set at a mailbox level."
                    ctlCountryAuth.EnableAll(False)
                ElseIf bPostofficePolicy Then
                    lblInfo.Height = 40
                    lblInfo.Text = "Authentication restrictions are set for the postoffice, so you are unable to set at a mailbox level."
                    ctlCountryAuth.EnableAll(False)
                Else
                    lblInfo.Text = "Authentication restrictions are enabled at a mailbox level for this postoffice."
                End If
            End If
        End If

        ctlCountryAuth.Host = msHost
        ctlCountryAuth.Postoffice = msPostoffice
        ctlCountryAuth.Mailbox = msMailbox


        ' The Validate Country switch exists only at global scope; when it is off, both the combo
        ' and the country control start disabled.
        If msPostoffice.Length = 0 Then
            If RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Providers\Authentication", "Validate Country", 0, msHost) = 1 Then
                chkEnabled.Checked = True
                ctlCountryAuth.EnableAll(True)
            Else
                cboMethod.Enabled = False
                chkEnabled.Checked = False
                ctlCountryAuth.EnableAll(False)
            End If
        Else
            chkEnabled.Visible = False
        End If

        If cboMethod.Visible Then
            With oSystemOption
                .Host = msHost
                .SetHost()
                .Scope = lScope
                .Query = sQuery
                .ValueName = "Geo-Login-Mode"
                .GetOption()
                ' A value of "1" selects index 1 (configured at the lower level) and anything else
                ' selects index 0; ApplyChanges writes the index back.
                mbLoading = True
                If .Value <> "1" Then
                    cboMethod.SelectedIndex = 0
                Else
                    cboMethod.SelectedIndex = 1
                End If
                mbLoading = False
                ' Setting SelectedIndex fires cboMethod_SelectedIndexChanged, which can re-enable
                ' the country control; this disables it again when the global switch is off.
                If msPostoffice.Length = 0 AndAlso Not chkEnabled.Checked Then
                    ctlCountryAuth.EnableAll(False)
                End If
            End With
        End If

        ' Two-factor availability for this postoffice (empty at global scope) decides which
        ' two-factor controls the current scope gets.
        Dim bHasTwoFactor As Boolean = AllowTwoFactorAuthentication(msPostoffice, msHost)
        chkEnableTwoFactor.Visible = False

        ' Two Factor Auth
        If lScope = 2 Then
            ' Mailbox
            If bHasTwoFactor Then
                TwoFactorSettings1.Visible = True
                TwoFactorSettings1.MailboxName = msMailbox
                TwoFactorSettings1.Postoffice = msPostoffice
                TwoFactorSettings1.Populate()
            Else
                TwoFactorSettings1.Visible = False
            End If
        ElseIf lScope = 1 Then
            ' PO
            TwoFactorSettings1.Visible = False
            ' If TF Licensed then add 
            Dim bGlobalEndabled As Boolean = AllowTwoFactorAuthentication("", msHost)
            ' At postoffice scope the checkbox appears only if two-factor is enabled globally, and
            ' it shows whether this postoffice has it.
            If bGlobalEndabled Then
                chkEnableTwoFactor.Visible = True
                chkEnableTwoFactor.Checked = bHasTwoFactor
            Else
                chkEnableTwoFactor.Visible = False
            End If
        Else
            ' Global
            TwoFactorSettings1.Visible = False
        End If


        ' Runs after Host, Postoffice and Mailbox are assigned above and after every EnableAll
        ' call.
        ctlCountryAuth.LoadSettings()

        ' Only at the Global level
        If msPostoffice.Length = 0 Then
            chkEmailForUserNames.Visible = EmailsForUserNamesLicensed()
            If chkEmailForUserNames.Visible Then
                ' A registry value of 1 checks the box; any other value, including the default 0,
                ' leaves it unchecked.
                chkEmailForUserNames.Checked = IIf(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Providers\Authentication", "Domain Aliases", 0, msHost) = 1, True, False)
            End If

        Else
            chkEmailForUserNames.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shared, so it can be called without a page instance; empty arguments are passed straight
    ''' through.
    ''' </summary>
    Public Shared Function AllowTwoFactorAuthentication(Optional sPostoffice As String = "", Optional sHost As String = "") As Boolean
        Return CylaTia.Administration.Login.TwoFactorIsEnabled(sPostoffice, sHost)
    End Function
    ''' <summary>
    ''' Success is set False only when an exception is reported; saves that finished before the
    ''' failure are not undone.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            If TwoFactorSettings1.Visible Then
                TwoFactorSettings1.SaveSettings()
            End If

            If chkGeoIP.Visible Then

                If chkGeoIP.Checked Then
                    SetRegistryLong("SOFTWARE\CylaTia\CylaTia", "GeoIP Enabled", 1, msHost)
                Else
                    SetRegistryLong("SOFTWARE\CylaTia\CylaTia", "GeoIP Enabled", 0, msHost)
                End If
            End If

            ' GeoIp menthod
            If cboMethod.Visible Then
                Dim oSystemOption As New SystemOption()
                oSystemOption.Host = msHost
                oSystemOption.SetHost()
                ' Scope 0, 1 or 2 uses the query GLOBAL, the postoffice name, or
                ' mailbox/postoffice; for example, mailbox a in postoffice P gives "a/P".
                If msPostoffice.Length > 0 Then
                    If msMailbox.Length > 0 Then
                        oSystemOption.Scope = 2
                        oSystemOption.Query = msMailbox & "/" & msPostoffice
                    Else
                        oSystemOption.Scope = 1
                        oSystemOption.Query = msPostoffice
                    End If
                Else
                    oSystemOption.Scope = 0
                    oSystemOption.Query = "GLOBAL"
                End If

                oSystemOption.ValueName = "Geo-Login-Mode"
                ' Index 0 stores 0 and index 1 stores 1, which Initialise reads back as "1" and
                ' turns into index 1 again.
                oSystemOption.Value = cboMethod.SelectedIndex
                oSystemOption.SetOption()
            End If

            If chkEmailForUserNames.Visible Then
                SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Providers\Authentication", "Domain Aliases", IIf(chkEmailForUserNames.Checked, 1, 0), msHost)
            End If

            ' Only at the Global level
            If msPostoffice.Length = 0 Then
                If chkEnabled.Checked Then
                    SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Providers\Authentication", "Validate Country", 1, msHost)
                Else
                    SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Providers\Authentication", "Validate Country", 0, msHost)
                End If
            End If


            ctlCountryAuth.SaveSettings()
            If chkEnableTwoFactor.Visible Then
                ' Reached only at postoffice scope, because that is the only place the checkbox is
                ' made visible.
                Postoffice.SetPostofficeStringValue(msPostoffice, "Two Factor Status", IIf(chkEnableTwoFactor.Checked, "1", "0"))
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub


    ''' <summary>
    ''' While the switch is on, the country control follows the combo and is editable only when
    ''' restrictions are set at this level (index 0).
    ''' </summary>
    Private Sub chkEnabled_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkEnabled.CheckedChanged
        Dirty = True
        If chkEnabled.Checked Then
            cboMethod.Enabled = True

            If cboMethod.SelectedIndex = 0 Then
                ' This means that there can be no granular configuraion
                ctlCountryAuth.EnableAll(True)
            Else
                ctlCountryAuth.EnableAll(False)
            End If
        Else
            cboMethod.Enabled = False
            ctlCountryAuth.EnableAll(False)
        End If

    End Sub

    ''' <summary>
    ''' The enabled state follows the selection even during loading; mbLoading suppresses only the
    ''' dirty flag.
    ''' </summary>
    Private Sub cboMethod_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboMethod.SelectedIndexChanged
        If Not mbLoading Then
            Dirty = True
        End If
        If cboMethod.SelectedIndex = 0 Then
            ' This means that there can be no granular configuraion
            ctlCountryAuth.EnableAll(True)
        Else
            ctlCountryAuth.EnableAll(False)
        End If


    End Sub

    ''' <summary>
    ''' One handler serves several controls' change events, and each of them only marks the page
    ''' dirty so Apply becomes available.
    ''' </summary>
    Private Sub ctlCountryAuth_CanApplyChanged() Handles ctlCountryAuth.CanApplyChanged, TwoFactorSettings1.CanApplyChanged, chkGeoIP.CheckedChanged, chkEnableTwoFactor.CheckedChanged, chkEmailForUserNames.CheckedChanged
        Dirty = True
    End Sub

    Private Sub TwoFactorSettings1_Load(sender As Object, e As System.EventArgs) Handles TwoFactorSettings1.Load

    End Sub

    Private Sub ctlCountryAuth_Load(sender As Object, e As System.EventArgs) Handles ctlCountryAuth.Load

    End Sub
End Class
