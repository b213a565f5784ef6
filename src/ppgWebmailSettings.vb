' Edits one HTTP binding of the web mail, mobile web mail or web admin application site, together
' with that site's stored post office, base, skin and language settings. Initialise splits the
' incoming "ip:port:hostname" string, decides whether the entry is new, and fills the IP list.
' ConfigureSite then fills the other lists and preselects the values stored under the original
' host name. Each edit handler sets Dirty and mbDoRefresh. After CanApplyChanges validates host
' and port, ApplyChanges adds or updates the binding, commits it, writes changed settings and
' moves the original_* fields to the applied values.
Imports CylaTia.Administration
Imports CylaTia.Administration.Web
Imports CylaTia.Administration.Web.WebApplication
Imports CylaTia.Administration.Web.Servers

Imports IWebServerManagerFactory = CylaTia.Administration.Web.Servers.IWebServerManagerFactory
Imports System.Net
Imports System.IO

Friend Class ppgWebmailSettings
    Inherits GenericPropertyPageControl


	Dim msSkin As String
	Dim msBase As String
	Dim msOldSkin As String
	Dim msOldBase As String
	Dim msOldPostoffice As String
	Dim msPostoffice As String
	Dim mbSaveChanges As Boolean
	Dim msHostHeaders As String
	''' <summary>
	''' Host passed to the Postoffice lookup and to every settings read and write, taken from the
	''' "host" data entry.
	''' </summary>
	Dim msHost As String
	Dim msLanguage As String
	Dim msOldLanguage As String
    ''' <summary>
    ''' Raw "ip:port:hostname" string from the "website" data entry.
    ''' </summary>
    Dim msSite As String
    ''' <summary>
    ''' Chooses which controls Initialise hides and which application site ApplyChanges targets.
    ''' </summary>
    Dim msType As String
    ''' <summary>
    ''' True when the site string has no host name part; it selects AddBinding over updating a
    ''' binding and forces every setting to be written.
    ''' </summary>
    Dim mbNew As Boolean
    ''' <summary>
    ''' These hold the binding as it was loaded or last applied. ApplyChanges uses them to find the existing IIS
    ''' binding, so they must not follow later edits.
    ''' </summary>
    Private original_IP As String
    Private original_Hostname As String
    Private original_SiteRoot As String
    Private original_Port As String

    ''' <summary>
    ''' Set by every edit handler; ApplyChanges calls RefreshSubject only when this flag or mbNew is
    ''' set.
    ''' </summary>
    Private mbDoRefresh As Boolean
    Private mbIISRestartNeeded As Boolean

    ''' <summary>
    ''' Like the other change handlers, marks the page dirty and asks for a refresh after the next
    ''' apply.
    ''' </summary>
    Private Sub cboIPAddress_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboIPAddress.SelectedIndexChanged
        Dirty = True
        mbDoRefresh = True
    End Sub


    Private Sub cboLanguage_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboLanguage.SelectedIndexChanged
        Dirty = True
        mbDoRefresh = True
    End Sub

    Private Sub cboPostoffice_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPostoffice.SelectedIndexChanged

        Dirty = True
        mbDoRefresh = True
    End Sub

    Private Sub cboSkin_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSkin.SelectedIndexChanged
        Dirty = True
        mbDoRefresh = True
    End Sub


    ''' <summary>
    ''' Data must hold the "website", "type" and "host" keys, since Dictionary.Item throws
    ''' KeyNotFoundException for a missing key.
    ''' </summary>
    Protected Overloads Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        mbIISRestartNeeded = False
        mbDoRefresh = False

      
        msSite = CType(Data.Item("website"), String)
        msType = CType(Data.Item("type"), String)
        msHost = CType(Data.Item("host"), String)
        ' These restrictions report through the page's ErrorProvider and are what CanApplyChanges
        ' checks via Validate.
        Me.txtHostName.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.NonEmpty, MyBase.ErrorProvider)
        Me.txtPort.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, MyBase.ErrorProvider)
        
        ' Any other type, including plain web mail, leaves every control visible; mobile hides
        ' base, skin and language, and web admin hides the post office list.
        Select Case (msType)
            Case "mobilewebmail"
                frSettings.Text = "Mobile web mail settings"
                Me.cboBase.Visible = False
                Me.cboSkin.Visible = False
                Me.cboLanguage.Visible = False
                Me.lblBase.Visible = False
                Me.lblSkin.Visible = False
                Me.lblLanguage.Visible = False
            Case "webadmin"
                frSettings.Text = "Web admin settings"
                Me.cboPostoffice.Visible = False
                Me.Label3.Visible = False
                Me.Label2.Text = "eg: webadmin.example.com"
        End Select

        Dim sSiteName As String
        Dim tIPAddresses As System.Net.IPAddress()

        tIPAddresses = GetIPAddresses(4)

        ' Index 0 is "All Unassigned", which a new entry selects and which ApplyChanges turns into
        ' an empty IP string.
        cboIPAddress.Items.Add("All Unassigned")
        cboIPAddress.Items.Add("127.0.0.1")

        For Each le As IPAddress In tIPAddresses
            cboIPAddress.Items.Add(le.ToString())
        Next

        Dim SiteArray As String() = msSite.Split(":".ToCharArray())
        Dim sIP As String = String.Empty
        Dim sPort As String = String.Empty
        sSiteName = String.Empty

        If (SiteArray.Length >= 1) Then
            sIP = SiteArray(0)
        End If

        If (SiteArray.Length >= 2) Then
            sPort = SiteArray(1)
        End If

        If (SiteArray.Length >= 3) Then
            sSiteName = SiteArray(2)
        End If

        If (String.IsNullOrEmpty(sSiteName)) Then
            ' Setup for a new entry
            mbNew = True
            ' A new entry leaves the original_* fields unset, so ConfigureSite finds no stored
            ' settings for it.
            MarkAsNew()

            Me.txtPort.Text = "80"
            Me.cboIPAddress.SelectedIndex = 0

        Else
            ' Load value for site item.

            mbNew = False

            ' Set original values.
            original_IP = sIP
            original_Hostname = sSiteName
            original_SiteRoot = sSiteName
            original_Port = sPort

            Me.txtHostName.Text = sSiteName
            ' The stored IP is shown through GetIPAddressDisplayValue, so a value without a dot
            ' appears as "All Unassigned".
            Me.cboIPAddress.Text = Me.GetIPAddressDisplayValue(sIP)
            Me.txtPort.Text = sPort
        End If

        ' Runs after the original_* fields are set, because ConfigureSite reads stored settings by
        ' original_Hostname.
        ConfigureSite(sSiteName, msHost)
        txtHostName.Focus()
    End Sub

    Private Function GetIPAddressDisplayValue(ByVal DataValue As String) As String
        If (InStr(1, DataValue, ".") > 0) Then
            Return DataValue
        End If

        Return "All Unassigned"
    End Function

	Private Sub cboBase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBase.SelectedIndexChanged
		Dirty = True
        mbDoRefresh = True
		' Skin and language lists depend on the chosen base folder, so both are reloaded whenever
		' the base changes.
		LoadSkinList(cboSkin, cboBase.SelectedItem.ToString())
		LoadLanguageList(cboLanguage, cboBase.SelectedItem.ToString())
	End Sub

	''' <summary>
	''' Each call clears and refills the lists, so it can run again without leaving duplicate
	''' entries.
	''' </summary>
	Public Function ConfigureSite(ByRef sSite As String, ByRef sHost As String) As Boolean
		Try

			Dim sWebMailApp As String
			Dim oSiteBase As DirectoryInfo

			Dim oTempPostoffice As Postoffice
			mbSaveChanges = False

			sWebMailApp = GetApplicationDirectory()


			Me.cboBase.Items.Clear()
			Me.cboSkin.Items.Clear()

			' Bases are the subfolders of NETWebMail or Webmail\base under the application
			' directory. Under NETWebMail, each folder must also pass IsValidBaseFolder. The first
			' base is selected by default.
			If Me.cboBase.Visible Then
                If NETWebMailInstalled() Then
                    oSiteBase = New System.IO.DirectoryInfo(System.IO.Path.Combine(sWebMailApp, "NETWebMail"))
                Else
                    oSiteBase = New System.IO.DirectoryInfo(System.IO.Path.Combine(sWebMailApp, "Webmail\base"))
                End If

				If oSiteBase.Exists Then

                    Dim directories As DirectoryInfo() = oSiteBase.GetDirectories()
                    For Each dir As DirectoryInfo In directories
                        Dim isValid As Boolean = True
                        If (NETWebMailInstalled()) Then
                            isValid = WebApplication.Settings.IsValidBaseFolder(dir, True)
                        End If

                        If (isValid) Then
                            Me.cboBase.Items.Add(dir.Name)
                        End If
                    Next
                End If

				If Me.cboBase.Items.Count > 0 Then Me.cboBase.SelectedIndex = 0
			End If

            msHostHeaders = ""

			'Initialise the list of postoffices...
            Me.cboPostoffice.Items.Clear()
			' Index 0 means no fixed post office; ApplyChanges stores an empty name when it is
			' selected.
			Me.cboPostoffice.Items.Add("Allow user to select")

			' Name, Account and Status are cleared before FindFirstPostoffice and before each
			' FindNextPostoffice; the loop runs while the call returns 1, and the name it reads is
			' the one that call set.
			oTempPostoffice = New Postoffice
			With oTempPostoffice
				.Host = sHost
				.SetHost()

				.Account = ""
				.Name = ""
				.Status = -1

				If .FindFirstPostoffice() = 1 Then
					Do
						Me.cboPostoffice.Items.Add(.Name)

						.Account = ""
						.Name = ""
						.Status = -1
					Loop While .FindNextPostoffice() = 1
				End If
			End With

            ' Stored values are looked up under the host name as loaded, not under any unsaved
            ' edit in the text box.
            msOldPostoffice = WebApplication.Settings.GetSitePostoffice(Me.original_Hostname, msHost)
            If Not String.IsNullOrEmpty(msOldPostoffice) Then
                Me.cboPostoffice.SelectedItem = msOldPostoffice
            End If

            msOldBase = WebApplication.Settings.GetSiteBaseName(Me.original_Hostname, msHost)
			If Me.cboBase.Visible AndAlso Not String.IsNullOrEmpty(msOldBase) Then
				Me.cboBase.SelectedItem = msOldBase
			End If

            ' Skin and language lists are built only after the stored base has been restored, so
            ' they match that base.
            If Me.cboSkin.Visible Then
                LoadSkinList(Me.cboSkin, cboBase.SelectedItem.ToString())
                msOldSkin = WebApplication.Settings.GetSiteSkinName(Me.original_Hostname, msHost)
                If Not String.IsNullOrEmpty(msOldSkin) Then
                    cboSkin.SelectedItem = msOldSkin
                End If
            End If

            If Me.cboLanguage.Visible Then
                LoadLanguageList(Me.cboLanguage, cboBase.SelectedItem.ToString())
                msOldLanguage = WebApplication.Settings.GetSiteLanguageName(Me.original_Hostname, msHost)
                If Not String.IsNullOrEmpty(msOldLanguage) Then
                    cboLanguage.SelectedItem = msOldLanguage
                End If
            End If

        Catch e As Exception
            ' Errors are shown to the user here rather than passed on to the caller.
            MessageBox.Show("Error: " & e.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

    End Function

    Protected Overloads Overrides Function CanApplyChanges() As Boolean
        Dim bValid As Boolean = True

        ' And, not AndAlso, runs both Validate calls, so both the host and the port error
        ' indicators appear at once.
        bValid = Me.txtHostName.Validate(Nothing) And Me.txtPort.Validate(Nothing) And bValid

        Return bValid
    End Function

    Protected Overloads Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try

            Dim sSiteName As String
            Dim sType As String
            Dim ips As String

            ips = String.Empty

            ' "All Unassigned" becomes an empty IP string for the binding.
            If (Me.cboIPAddress.Text <> "All Unassigned") Then
                ips = Me.cboIPAddress.Text
            End If

            If (Me.frSettings.Visible) Then
                msPostoffice = String.Empty
                ' Post office, skin and language treat index 0 as "none" and store an empty
                ' string, while any selected base, including index 0, is stored.
                If (Me.cboPostoffice.SelectedIndex > 0) Then
                    msPostoffice = Me.cboPostoffice.SelectedItem.ToString()
                End If

                msBase = String.Empty
                If (Me.cboBase.SelectedIndex >= 0) Then
                    msBase = Me.cboBase.SelectedItem.ToString()
                End If

                msSkin = String.Empty
                If (Me.cboSkin.SelectedIndex > 0) Then
                    msSkin = Me.cboSkin.SelectedItem.ToString()
                End If

                msLanguage = String.Empty
                If (Me.cboLanguage.SelectedIndex > 0) Then
                    msLanguage = Me.cboLanguage.SelectedItem.ToString()
                End If
            End If

            sType = "WebMail"

            Select Case (msType)
                Case "mobilewebmail"
                    sType = "Mobile"
                Case "webadmin"
                    sType = "WebAdmin"
                Case Else
                    sType = "WebMail"
            End Select

            ' Without a factory the binding step is skipped, but the settings below are still
            ' written.
            Dim managerFactory As IWebServerManagerFactory = CylaTia.Administration.Web.Servers.Site.GetWebServerManagerFactory()
            If (Not managerFactory Is Nothing) Then
                Using webserver As IWebServerManager = managerFactory.InstantiateManager()
                    Dim oSite As IWebSite = CylaTia.Administration.Web.Servers.Site.GetCylaTiaAppSite(webserver, sType, True)

                    ' A new entry gets a new binding. An existing one is found by its original
                    ' port, IP and host, then edited in place; if none matches, no binding
                    ' changes.
                    If (mbNew) Then
                        ' Add the site
                        oSite.AddBinding("http", CType(Me.txtPort.Text, Integer), ips, Me.txtHostName.Text)
                    Else
                        ' Update existing site
                        Dim webserverBinding As IBinding = oSite.GetHttpBinding("http", CType(Me.original_Port, Integer), Me.original_IP, Me.original_Hostname)


                        If Not (webserverBinding Is Nothing) Then
                            webserverBinding.Port = CType(Me.txtPort.Text, Integer)
                            webserverBinding.IPAddress = ips
                            webserverBinding.Host = Me.txtHostName.Text

                        End If
                    End If

                    ' Commits inside the Using block, before the manager is disposed.
                    webserver.CommitChanges()


                End Using

            End If

            ' Settings are keyed as ":hostname:", for example ":webmail.example.com:". The host
            ' name as entered is used, and all settings are written again when it changes.
            Dim bRenamed As Boolean = mbNew OrElse (Me.txtHostName.Text <> Me.original_Hostname)
            sSiteName = ":" & Me.txtHostName.Text & ":"

            If (Me.frSettings.Visible) Then
                ' Update the post office ID
                If (Not msOldPostoffice = msPostoffice) Or bRenamed Then

                    WebApplication.Settings.UpdateSitePostoffice(sSiteName, msPostoffice, msHost)
                End If

                If (Not msOldSkin = msSkin) Or bRenamed Then
                    WebApplication.Settings.UpdateSiteSkin(sSiteName, msSkin, msHost)
                End If

                If (Not msOldBase = msBase) Or bRenamed Then
                    WebApplication.Settings.UpdateSiteBase(sSiteName, msBase, msHost)
                End If

                If (Not msOldLanguage = msLanguage) Or bRenamed Then
                    WebApplication.Settings.UpdateSiteLanguage(sSiteName, msLanguage, msHost)
                End If
            End If

            ' The next apply looks the binding up by these values, so they must match what was
            ' just written, including the empty IP for "All Unassigned".
            Me.original_IP = ips
            Me.original_Hostname = Me.txtHostName.Text
            Me.original_Port = Me.txtPort.Text

            ' After the first successful apply, mbNew is cleared, so later applies update the
            ' binding instead of adding another.
            If mbNew Or mbDoRefresh Then
                RefreshSubject()
                mbNew = False
                mbDoRefresh = False
            End If
        Catch exception As Exception
            ' An exception raised before the original_* fields are updated leaves them at the old
            ' binding, so a retry still finds it.
            BrateTecSnapIn.ReportSnapInException(exception, Nothing)
            Success = False
        End Try

    End Sub


    ''' <summary>
    ''' Host name edits also change the settings key, which makes ApplyChanges write every setting
    ''' again.
    ''' </summary>
    Private Sub TxtHostName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHostName.TextChanged
        Dirty = True
        mbDoRefresh = True
    End Sub


    Private Sub txtPort_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPort.TextChanged
        Dirty = True
        mbDoRefresh = True
    End Sub
End Class
