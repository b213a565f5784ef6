Imports CylaTia.Administration.Web.Servers
Imports Website = CylaTia.Administration.Web.Servers.Site
Imports System.IO
Imports CylaTia.Administration.Web

''' <summary>
''' Modal dialog that edits the postoffice, base, skin and language of one IIS site, used only
''' through ConfigureSite, which fills the form, shows it and writes back whatever changed.
''' </summary>
Friend Class frmSiteConfig

#Region "Member Variables"

  Private msSkin As String
  Private msBase As String
  ''' <summary>
  ''' Each msOld field holds the value read from settings before the dialog opens; ConfigureSite
  ''' compares it with the matching new field to decide whether to write.
  ''' </summary>
  Private msOldSkin As String
  Private msOldBase As String
  Private msOldPostoffice As String
  Private msPostoffice As String
  ''' <summary>
  ''' Set only by the OK and Cancel handlers; ConfigureSite returns it, so closing the window any
  ''' other way counts as cancel.
  ''' </summary>
  Private mbSaveChanges As Boolean

  ''' <summary>
  ''' Colon-delimited list of all host headers of the site, built by LoadDomainListForSite and
  ''' passed to every Update call.
  ''' </summary>
  Private msHostHeaders As String
  Private msHost As String

  Private msLanguage As String
  Private msOldLanguage As String
#End Region

#Region "General Code"

  ''' <summary>
  ''' Skins and languages depend on the base, so both lists are reloaded whenever the base changes,
  ''' including when ConfigureSite sets the base programmatically.
  ''' </summary>
  Private Sub cboBase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBase.SelectedIndexChanged
    LoadSkinList(Me.cboSkin, Me.cboBase.SelectedItem.ToString)
    LoadLanguageList(Me.cboLanguage, Me.cboBase.SelectedItem.ToString)
  End Sub

  Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
    mbSaveChanges = False
    Me.Close()
  End Sub

  Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
     mbSaveChanges = True

    ' Index 0 is the "Allow user to select" entry, so it and no selection (-1) both store an empty
    ' string.
    If cboPostoffice.SelectedIndex > 0 Then
      msPostoffice = cboPostoffice.SelectedItem.ToString
    Else
      msPostoffice = String.Empty
    End If

    ' Unlike the other lists, every base entry is a real folder, so no index maps to empty.
    msBase = cboBase.SelectedItem.ToString

    ' Index 0 or no selection gives an empty skin, as with the language below.
    If cboSkin.SelectedIndex > 0 Then
      msSkin = cboSkin.SelectedItem.ToString
    Else
      msSkin = String.Empty
    End If

    If cboLanguage.SelectedIndex > 0 Then
      msLanguage = cboLanguage.SelectedItem.ToString
    Else
      msLanguage = String.Empty
    End If

    Me.Close()
  End Sub

  ''' <summary>
  ''' Returns True only when the site exists, has host headers and the user pressed OK; every other
  ''' path returns False with nothing written.
  ''' </summary>
  Public Shared Function ConfigureSite(ByRef sSiteId As String, ByRef sHost As String) As Boolean
    Dim oForm As New frmSiteConfig
    Dim oFile As DirectoryInfo

    Dim oPostoffice As Postoffice

    oForm.mbSaveChanges = False
    oForm.msHost = sHost

    Dim sMasterDirectory As String = GetApplicationDirectory()

    oForm.cboBase.Items.Clear()
    oForm.cboSkin.Items.Clear()
    Dim bNetWebMailInstalled As Boolean = NETWebMailInstalled()
    ' With NETWebMail installed, bases are its subfolders that pass IsValidBaseFolder; otherwise
    ' all subfolders of Webmail\base are listed.
    Dim Directory As New DirectoryInfo(IO.Path.Combine(sMasterDirectory, If(bNetWebMailInstalled, "NETWebMail", "Webmail\base")))


    For Each oFile In Directory.GetDirectories
      If bNetWebMailInstalled Then
        If WebApplication.Settings.IsValidBaseFolder(oFile, True) Then
          oForm.cboBase.Items.Add(oFile.Name)
        End If

      Else
        oForm.cboBase.Items.Add(oFile.Name)
      End If

    Next oFile

    ' Assumes at least one folder was listed; this also fires cboBase_SelectedIndexChanged to fill
    ' skins and languages.
    oForm.cboBase.SelectedIndex = 0

    oForm.lvwHostHeaders.Items.Clear()
    oForm.msHostHeaders = ""

    ' check to see if this site already exists in IIS
    Dim oWebServerManagerFactory As IWebServerManagerFactory = Website.GetWebServerManagerFactory()
    If oWebServerManagerFactory Is Nothing Then
      oForm.Dispose()
      Return False
    End If

    Using oCollection As IWebServerManager = oWebServerManagerFactory.InstantiateManager
      ' An unknown site id skips the dialog entirely, so mbSaveChanges stays False.
      If oCollection.Sites.ContainsKey(sSiteId) Then

        Dim oWebSite As IWebSite = oCollection.Sites(sSiteId)

        oForm.LoadDomainListForSite(oWebSite)

        If oForm.lvwHostHeaders.Items.Count = 0 Then
          MessageBox.Show("This site does not have any host headers. You will need to configure at least one for this" + vbCrLf + _
            "site through IIS before you can set its options.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
          oForm.Close()
          oForm.Dispose()

          ' Exit Function leaves the result at its default, False.
          Exit Function
        End If

        oForm.cboPostoffice.Items.Clear()
        oForm.cboPostoffice.Items.Add("Allow user to select")

        oPostoffice = New Postoffice

        With oPostoffice
          .Host = sHost
          .SetHost()

          .Account = ""
          .Name = ""
          .Status = -1

          ' The find calls return 1 while a postoffice is found; fields are cleared before each
          ' lookup so the next result fills them.
          If .FindFirstPostoffice() = 1 Then
            Do
              oForm.cboPostoffice.Items.Add(.Name)

              .Account = ""
              .Name = ""
              .Status = -1
            Loop While .FindNextPostoffice() = 1

          End If
        End With

        ' take the first host header for this site and take the skin and base from there
        Dim sDomain As String
        sDomain = GetFirstHostHeader(oWebSite)

        ' Current values are read from the first host header only, but the updates below are
        ' written for all headers in msHostHeaders.
        oForm.msOldPostoffice = WebApplication.Settings.GetSitePostoffice(sDomain, oForm.msHost)
        oForm.cboPostoffice.SelectedItem = oForm.msOldPostoffice

        oForm.msOldBase = WebApplication.Settings.GetSiteBaseName(sDomain, oForm.msHost)
        oForm.cboBase.SelectedItem = oForm.msOldBase

        LoadSkinList(oForm.cboSkin, oForm.cboBase.SelectedItem.ToString)

        oForm.msOldSkin = WebApplication.Settings.GetSiteSkinName(sDomain, oForm.msHost)
        oForm.cboSkin.SelectedItem = oForm.msOldSkin

        'language

        LoadLanguageList(oForm.cboLanguage, oForm.cboBase.SelectedItem.ToString)

        oForm.msOldLanguage = WebApplication.Settings.GetSiteLanguageName(sDomain, oForm.msHost)
        oForm.cboLanguage.SelectedItem = oForm.msOldLanguage

        oForm.ShowDialog()

        If oForm.mbSaveChanges Then
          ' Only changed values are written, e.g. an old skin of "" with index 0 chosen gives "" =
          ' "", so UpdateSiteSkin is not called.
          If oForm.msOldPostoffice <> oForm.msPostoffice Then
            WebApplication.Settings.UpdateSitePostoffice(oForm.msHostHeaders, oForm.msPostoffice, oForm.msHost)
          End If

          If oForm.msOldSkin <> oForm.msSkin Then
            WebApplication.Settings.UpdateSiteSkin(oForm.msHostHeaders, oForm.msSkin, oForm.msHost)
          End If

          If oForm.msOldBase <> oForm.msBase Then
            WebApplication.Settings.UpdateSiteBase(oForm.msHostHeaders, oForm.msBase, oForm.msHost)
          End If

          If oForm.msOldLanguage <> oForm.msLanguage Then
            WebApplication.Settings.UpdateSiteLanguage(oForm.msHostHeaders, oForm.msLanguage, oForm.msHost)
          End If


        End If

      End If
    End Using

    ConfigureSite = oForm.mbSaveChanges
    oForm.Dispose()
  End Function

  ''' <summary>
  ''' Fills the list view with each named binding and its port, appending to msHostHeaders rather
  ''' than resetting it, so callers must clear it first.
  ''' </summary>
  Public Sub LoadDomainListForSite(ByVal Site As IWebSite)

    lvwHostHeaders.Items.Clear()

    For Each oBinding As IBinding In Site.Bindings
      If Not String.IsNullOrEmpty(oBinding.Host) Then

        Dim oItem As ListViewItem = Me.lvwHostHeaders.Items.Add(oBinding.Host)
        oItem.SubItems.Add(CStr(oBinding.EndPoint.Port))

        Me.msHostHeaders = Me.msHostHeaders + ":" + oBinding.Host

      End If
    Next

    ' Closes the list so every host is wrapped in colons, e.g. a.com and b.com give
    ' ":a.com:b.com:"; with no named bindings it stays empty.
    If Not String.IsNullOrEmpty(Me.msHostHeaders) Then
      Me.msHostHeaders = Me.msHostHeaders & ":"
    End If

  End Sub


#End Region

End Class
