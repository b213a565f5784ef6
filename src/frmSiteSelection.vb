' A modal dialog lists the web server's sites and lets the user install or remove one web
' application on the selected site. Open sets the application key, display name and install folder
' before showing the form, and Load builds the button and column labels from them and fills the
' list. LoadSites and the install and remove handlers each get a manager from the factory and
' dispose it when done. The install and remove handlers commit their changes and then reload the
' list. The site identifier kept in each row's second column is how a selected row is matched back
' to the manager's site dictionary.
Imports CylaTia.Administration.Web.Servers
Friend Class frmSiteSelection


	#Region "Members"

	''' <summary>
	''' These values apply when the form is shown without Open. WebAppKey is the key looked up in
	''' each site's Applications to mark a row "Installed".
	''' </summary>
	Private _WebAppKey As String = "/meadmin"
	Private _WebAppDisplayName As String = "WebAdmin"
	Private _PathKey As String = "\NetWebAdmin"

	#End Region

	#Region "Properties"

	''' <summary>
	''' The application key of the web application
	''' </summary>
	Public Property WebAppKey() As String
		Get
			Return _WebAppKey
		End Get
		Set(ByVal Value As String)
			_WebAppKey = Value
		End Set
	End Property

	''' <summary>
	''' An appropriate display name to use for the application
	''' </summary>
	Public Property WebAppDisplayName() As String
		Get
			Return _WebAppDisplayName
		End Get
		Set(ByVal Value As String)
			_WebAppDisplayName = Value
		End Set
	End Property

	''' <summary>
	''' The folder name for the application installation. For example, the installation
	''' path for the WebAdmin manager is \NetWebAdmin
	''' </summary>
	Public Property PathKey() As String
		Get
			Return _PathKey
		End Get
		Set(ByVal Value As String)
			_PathKey = Value
		End Set
	End Property

	#End Region

	#Region "Private"

	''' <summary>
	''' The list is rebuilt from scratch and stays empty when the factory returns Nothing. Each
	''' row's columns are name, identifier, state and installed marker, and both button handlers
	''' read the identifier from SubItems(1), so this order must stay.
	''' </summary>
	Private Sub LoadSites()
		lvwSites.Items.Clear()

		Dim lvi As ListViewItem
		Dim Site As IWebSite
		Dim Factory As IWebServerManagerFactory = GetWebServerManagerFactory()
		If Not Factory Is Nothing Then
			Using Manager As IWebServerManager = Factory.InstantiateManager
				For Each Site In Manager.Sites.Values
					' Sites whose names start with "CylaTia" are left out of the list, so
					' WebAdmin can never be installed on or removed from them here.
					If Not Site.Name.StartsWith("CylaTia") Then
						lvi = lvwSites.Items.Add(Site.Name)
						With lvi
							.SubItems.Add(Site.Identifier)
							.SubItems.Add(Site.State.ToString)

							If IsWebAppConfigured(Site) Then
								.SubItems.Add("Installed")
							Else
								.SubItems.Add("-")
							End If
						End With
					End If
				Next
			End Using
		End If
	End Sub

	''' <summary>
	''' The installed column is computed only here, so a changed WebAppKey shows only after the next
	''' LoadSites.
	''' </summary>
	Private Function IsWebAppConfigured(ByVal Site As IWebSite) As Boolean
		Return Site.Applications.ContainsKey(WebAppKey)
	End Function

	#End Region


	#Region "GUI"

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

	Private Sub cmdInstall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInstall.Click
		' Only the first selected row is used, and with no selection the click does nothing.
		If lvwSites.SelectedItems.Count > 0 Then
			Dim lvi As ListViewItem = lvwSites.SelectedItems(0)
			Dim Site As IWebSite

			Dim Manager = GetWebServerManagerFactory()

			'Write to the appropriate manager
			If Not Manager Is Nothing Then
				Using WebServer As IWebServerManager = Manager.InstantiateManager
					Dim Identifier As String = lvi.SubItems(1).Text()
					' If the site is no longer present since the list was loaded, nothing is
					' configured, but the changes are still committed and the list reloaded.
					If WebServer.Sites.ContainsKey(Identifier) Then
						Site = WebServer.Sites.Item(Identifier)
						ConfigureSite(Site)
					End If
					WebServer.CommitChanges()
				End Using
			End If

			LoadSites()
		End If
	End Sub

	Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
		If lvwSites.SelectedItems.Count > 0 Then
			Dim lvi As ListViewItem = lvwSites.SelectedItems(0)
			Dim Site As IWebSite

			System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

			Dim Manager = GetWebServerManagerFactory()
			If Not Manager Is Nothing Then
				Using WebServer As IWebServerManager = Manager.InstantiateManager

					Dim Identifier As String = lvi.SubItems(1).Text()
					If WebServer.Sites.ContainsKey(Identifier) Then
						Site = WebServer.Sites.Item(Identifier)

						' The success message appears only when the result is 0; any other value
						' shows nothing.
						Dim result As Long = RemoveWebDirectory(Site, WebAppKey)

						If result = 0 Then
							MessageBox.Show(WebAppDisplayName & " was successfully removed from the selected site(s)", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
						End If

					End If
					WebServer.CommitChanges()
				End Using

			End If

			LoadSites()

			System.Windows.Forms.Cursor.Current = Cursors.Default
		End If
	End Sub

	Private Sub frmSiteSelection_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' With the default display name these read "Remove WebAdmin..." and "Install WebAdmin...".
		cmdRemove.Text = String.Format("Remove {0}...", WebAppDisplayName)
		cmdInstall.Text = String.Format("Install {0}...", WebAppDisplayName)
		WebAdminInstalledColumn.Text = WebAppDisplayName
		LoadSites()
	End Sub

	Private Sub ConfigureSite(ByRef Site As IWebSite)
		' The physical path is the application directory with PathKey appended directly, so
		' PathKey carries its own leading backslash, e.g. "\NetWebAdmin" gives
		' "<appdir>\NetWebAdmin".
		Dim AdminApplication As IApplication = CreateWebDirectory(Site, WebAppKey, GetApplicationDirectory() & PathKey, 1, "CylaTiaAppPool")

		' Assign READ/WRITE to the wwwroot directory
		SetWebSiteDirectoryAccess(Site.RootApplication.RootVirtualDirectory.PhysicalPath, "IME_ADMIN")

		' A stored password is reused as is, and the user is prompted only when none is stored. If
		' the prompt is cancelled or the entry is empty or has a space, the method returns before
		' the account and default document are set, with no success message. A valid entry is
		' trimmed and stored for later installs.
		Dim Pass As String = GetProxyPassword("")
		If String.IsNullOrEmpty(Pass) Then
			If Not InputBox.GetInput("Warning", "Please enter a new password for the IME_USER Windows account for the " & WebAppDisplayName & " sites to run under.", Pass) Then Exit Sub
			Pass = Pass.Trim
			If String.IsNullOrEmpty(Pass) Or Pass.Contains(" ") Then
				MessageBox.Show("Not a valid password.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
				Exit Sub
			Else
				SetProxyPassword(Pass, "")
			End If
		End If

		' The account and default document are applied only to the application just created, not
		' to the site root.
		SetWebProxyUserAccount(AdminApplication, "IME_USER", Pass, True)
		SetDefaultDocument(AdminApplication, "DEFAULT.ASPX")

		MessageBox.Show(WebAppDisplayName & " was successfully installed on the selected site(s)", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub

	#End Region


	#Region "Public - Shared"

	''' <summary>
	''' The properties are set before ShowDialog so that Load labels the form with them, and Using
	''' disposes the form once the dialog closes.
	''' </summary>
	Public Shared Sub Open(ByVal WebAppKey As String, ByVal WebAppDisplayName As String, ByVal PathKey As String)
		Using sitesel As New frmSiteSelection
			sitesel.WebAppKey = WebAppKey
			sitesel.WebAppDisplayName = WebAppDisplayName
			sitesel.PathKey = PathKey
			sitesel.ShowDialog()
		End Using
	End Sub

	#End Region
End Class
