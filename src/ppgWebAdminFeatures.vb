' A property page that shows web admin feature switches as checkboxes and saves each one as a 0 or
' 1 registry value under the WebAdmin Options key. Initialise decides which boxes are shown, using
' license grants, an SMTP connector registry value, or product version and edition, and loads
' stored values only into shown boxes. Every checkbox change sets Dirty, and ApplyChanges writes
' the values back. Visibility set in Initialise decides what ApplyChanges saves, so Initialise
' must run first.
Imports CylaTia
Imports CylaTia.Administration
Friend Class ppgWebAdminFeatures
	Inherits GenericPropertyPageControl

#Region " Constructors "

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		InitializeComponent()
	End Sub

#End Region

	''' <summary>
	''' Host name taken from the page data in Initialise; it is used only to look up the edition.
	''' </summary>
	Private msHost As String

#Region "Events"


	''' <summary>
	''' Each checkbox handler only marks the page dirty. Setting Checked in Initialise also raises
	''' these events when the loaded value differs from the current state.
	''' </summary>
	Private Sub chkCampaignManagementEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCampaignManagementEnabled.CheckStateChanged
		Dirty = True
	End Sub

	Private Sub chkCampaignSubscriptionEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCampaignSubscriptionEnabled.CheckStateChanged
		Dirty = True
	End Sub

    Private Sub chkDistributionsEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDistributionsEnabled.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkDKIMManagementEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDKIMManagementEnabled.CheckStateChanged
        Dirty = True
    End Sub

#End Region

#Region " Code to manage control display."

	Protected Overrides Sub Initialise(ByVal Data As Generic.Dictionary(Of String, Object))
        Dim lnVersion As Integer

        Dim leEdition As CylaTiaEdition

        ' The Data dictionary must hold a "host" key, or the indexer throws before any control is
        ' set up.
        msHost = Data("host")


        ' The version is queried with an empty host, while the edition below uses msHost.
        lnVersion = GetProductVersion("")

        leEdition = GetCylaTiaEdition(msHost)

        If GrantedLicense(10107) Then
            chkCampaignManagementEnabled.Visible = True
            chkCampaignSubscriptionEnabled.Visible = True

            ' Only a stored value of exactly 1 checks the box, so a stored 2 leaves it unchecked.
            chkCampaignManagementEnabled.Checked = (GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\WebAdmin\Options", "Campaign Management Enabled", 0, "") = 1)
            chkCampaignSubscriptionEnabled.Checked = (GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\WebAdmin\Options", "Campaign Subscription Enabled", 0, "") = 1)
        Else
            ' Hidden boxes keep whatever Checked state they had, but ApplyChanges treats hidden as
            ' off.
            chkCampaignManagementEnabled.Visible = False
            chkCampaignSubscriptionEnabled.Visible = False
        End If

        If GrantedLicense(12100) Then
            chkDKIMManagementEnabled.Visible = True
            chkDKIMManagementEnabled.Checked = (GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\WebAdmin\Options", "DKIM Management Enabled", 0, "") = 1)
        Else
            chkDKIMManagementEnabled.Visible = False
        End If

        If GrantedLicense(12200) Then
            chkSMSEnabled.Visible = True
            chkSMSEnabled.Checked = (GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\WebAdmin\Options", "SMS List Enabled", 0, "") = 1)
        Else
            chkSMSEnabled.Visible = False
        End If

        ' Distributions depend on the SMTP connector's Campaign Status value being 1, not on a
        ' license.
        If GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Connectors\SMTP", "Campaign Status", 0, "") = 1 Then
            chkDistributionsEnabled.Visible = True
            chkDistributionsEnabled.Checked = (GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\WebAdmin\Options", "Distributions Enabled", 0, "") = 1)
        Else
            chkDistributionsEnabled.Visible = False
        End If

        'sysadmin feature only for lic office/pro and 8+ version
        SysAdminEnabledCheckBox.Visible = (lnVersion >= 8) AndAlso (leEdition > CylaTiaEdition.Standard)

        ' The stored value is read only when shown. For example, version 7 hides the box for every
        ' edition, and nothing is loaded.
        If SysAdminEnabledCheckBox.Visible Then
            SysAdminEnabledCheckBox.Checked = (GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\WebAdmin\Options", "System Admin Enabled", 0, "") = 1)
        End If
    End Sub

	Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Dim lnCampaignUpdate As Integer
        Dim lnCampaignSubscriptionUpdate As Integer
        Dim lnDistributionsUpdate As Integer
        Dim lnDKIMManagementUpdate As Integer
        Dim lnSMSManagementUpdate As Integer


		Try

			' Visible is part of the test, so a hidden box writes 0. If license 10107 is no longer
			' granted, both campaign values are reset to 0 on the next apply.
			lnCampaignUpdate = IIf((chkCampaignManagementEnabled.Visible = True) And (chkCampaignManagementEnabled.Checked = True), 1, 0)
			modRegistry.SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\WebAdmin\Options", "Campaign Management Enabled", lnCampaignUpdate, "")
			lnCampaignSubscriptionUpdate = IIf((chkCampaignSubscriptionEnabled.Visible = True) And (chkCampaignSubscriptionEnabled.Checked = True), 1, 0)
			modRegistry.SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\WebAdmin\Options", "Campaign Subscription Enabled", lnCampaignSubscriptionUpdate, "")
            lnDKIMManagementUpdate = IIf((chkDKIMManagementEnabled.Visible = True) And (chkDKIMManagementEnabled.Checked = True), 1, 0)
            modRegistry.SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\WebAdmin\Options", "DKIM Management Enabled", lnDKIMManagementUpdate, "")

            lnSMSManagementUpdate = IIf((chkSMSEnabled.Visible = True) And (chkSMSEnabled.Checked = True), 1, 0)
            modRegistry.SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\WebAdmin\Options", "SMS List Enabled", lnSMSManagementUpdate, "")


            lnDistributionsUpdate = IIf((chkDistributionsEnabled.Visible = True) And (chkDistributionsEnabled.Checked = True), 1, 0)
            modRegistry.SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\WebAdmin\Options", "Distributions Enabled", lnDistributionsUpdate, "")

            ' Unlike the other options, a hidden system admin box skips the write, so its stored
            ' value is kept.
            If SysAdminEnabledCheckBox.Visible Then
                modRegistry.SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\WebAdmin\Options", "System Admin Enabled", IIf(SysAdminEnabledCheckBox.Checked, 1, 0), "")
            End If

        Catch ex As Exception
			' Values written before the failing call stay in the registry. On success, Success is
			' left as the caller passed it.
			BrateTecSnapIn.ReportSnapInException(ex, Nothing)
			Success = False
		End Try
	End Sub

#End Region

    ''' <summary>
    ''' The SMS and system admin boxes handle CheckedChanged instead of CheckStateChanged, but the
    ''' effect is the same.
    ''' </summary>
    Private Sub chkSMSEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSMSEnabled.CheckedChanged
        Dirty = True
    End Sub

	Private Sub SysAdminEnabledCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SysAdminEnabledCheckBox.CheckedChanged
        Dirty = True
    End Sub
End Class
