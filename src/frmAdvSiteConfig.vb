' Windows form that lists the web server's sites and lets the user install or remove the webmail
' application on checked sites, and assign a base or skin to them. LoadSites fills lvwSites from a
' fresh IWebServerManager. Each action handler opens its own manager, matches checked rows back to
' sites through the identifier column (subitem 1), applies its change and then reloads the list.
' Install and remove change server objects and call CommitChanges. Base and skin are written
' through WebApplication.Settings, keyed by the site's host headers and msHost. Properties and
' double-click hand one site's identifier to frmSiteConfig for detailed editing.
Imports CylaTia.Administration.Web.Servers

Friend Class frmAdvSiteConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Host value passed to every Settings read and write and to GetProxyPassword, so all lookups
    ''' and updates in this form go through it.
    ''' </summary>
    Private msHost As String

    ''' <summary>
    ''' Rebuilds lvwSites from scratch, and other methods read its columns by index, so keep this
    ''' order: 0 name, 1 identifier, 2 state, 3 webmail, 4 base, 5 skin, 6 postoffice, 7 language, 8
    ''' first host header.
    ''' </summary>
    Private Sub LoadSites()

        lvwSites.Items.Clear()

        ' A Nothing factory leaves the list empty with no message, since the Clear above has
        ' already run.
        Dim instance As Administration.Web.Servers.IWebServerManagerFactory = Web.Servers.Site.GetWebServerManagerFactory
        If Not instance Is Nothing Then
            Using webServerMgr As Administration.Web.Servers.IWebServerManager = instance.InstantiateManager
                For Each vsSite As Administration.Web.Servers.IWebSite In webServerMgr.Sites.Values
                    ' Sites whose name starts with "CylaTia " (with the trailing space) are
                    ' hidden, so they can never be checked or edited here.
                    If Not vsSite.Name.StartsWith("CylaTia ") Then
                        Dim Item As ListViewItem = lvwSites.Items.Add(vsSite.Name)
                        Item.SubItems.Add(vsSite.Identifier)
                        Item.SubItems.Add(vsSite.State.ToString)
                        If IsWebmailConfigured(vsSite) Then
                            Item.SubItems.Add("Installed")
                        Else
                            Item.SubItems.Add("-")
                        End If

                        ' Only the first host header is used to look up base, skin, postoffice and
                        ' language, while the update handlers pass all headers from
                        ' GetHostHeadersForSite.
                        Dim hostheader As String = GetFirstHostHeader(vsSite)

                        Item.SubItems.Add(Administration.Web.WebApplication.Settings.GetSiteBaseName(hostheader, msHost))
                        Item.SubItems.Add(Administration.Web.WebApplication.Settings.GetSiteSkinName(hostheader, msHost))
                        Item.SubItems.Add(Administration.Web.WebApplication.Settings.GetSitePostoffice(hostheader, msHost))
                        Item.SubItems.Add(Administration.Web.WebApplication.Settings.GetSiteLanguageName(hostheader, msHost))
                        Item.SubItems.Add(hostheader)
                    End If
                Next
            End Using
        End If
    End Sub


    Private Sub cmdChooseBase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChooseBase.Click
        ' Acts on checked rows, not the highlighted selection; with none checked the user is
        ' warned and nothing else happens.
        Dim bCheckItems As Boolean = (lvwSites.CheckedItems.Count > 0)
        If bCheckItems = False Then
            MessageBox.Show("Please select one or more sites to change by clicking the checkbox on the left of the site name.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' An empty or Nothing result counts as cancel and skips all updates and the reload.
        Dim sThemeBase As String = frmSelectBase.SelectBase("", "")

        If Not String.IsNullOrEmpty(sThemeBase) Then
            ' Assign this base to each of the sites.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim instance As Administration.Web.Servers.IWebServerManagerFactory = Web.Servers.Site.GetWebServerManagerFactory
            If Not instance Is Nothing Then
                Using webServerMgr As Administration.Web.Servers.IWebServerManager = instance.InstantiateManager
                    Dim Item As ListViewItem
                    For Each Item In lvwSites.CheckedItems
                        Dim sIdentifier As String = Item.SubItems(1).Text
                        ' Rows whose identifier no longer exists on the server are skipped without
                        ' a message.
                        If webServerMgr.Sites.ContainsKey(sIdentifier) Then
                            Dim vsSite = webServerMgr.Sites.Item(sIdentifier)
                            Dim hostheaders As String = GetHostHeadersForSite(vsSite)
                            ' A site without host headers can't be keyed in the settings store, so
                            ' each such site is reported on its own and the loop goes on with the
                            ' rest.
                            If String.IsNullOrEmpty(hostheaders) Then
                                MessageBox.Show("Could not set the base for site " & Item.Text & " since it does not have any host headers. Host headers are needed in order to set a base this way.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Else
                                Administration.Web.WebApplication.Settings.UpdateSiteBase(hostheaders, sThemeBase, msHost)
                            End If
                        End If
                    Next
                End Using
            End If
            ' No CommitChanges here because the base is stored through Settings, not on the server
            ' objects; the reload shows the new base column.
            LoadSites()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If

    End Sub

    Private Sub cmdChooseSkin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChooseSkin.Click
        Dim bCheckItems As Boolean = (lvwSites.CheckedItems.Count > 0)
        If bCheckItems = False Then
            MessageBox.Show("Please select one or more sites to change by clicking the checkbox on the left of the site name.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim frmSiteSkins As New frmConfigureSiteSkins
        frmSiteSkins.ShowDialog()

        ' Proceed is read after the modal dialog returns; when it is False nothing is changed and
        ' the form is only disposed.
        If frmSiteSkins.Proceed = True Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim instance As Administration.Web.Servers.IWebServerManagerFactory = Web.Servers.Site.GetWebServerManagerFactory
            If Not instance Is Nothing Then
                Using webServerMgr As Administration.Web.Servers.IWebServerManager = instance.InstantiateManager
                    ' Assign the chosen skin to each of the sites.
                    Dim item As ListViewItem
                    For Each item In lvwSites.CheckedItems
                        Dim sIdentifier As String = item.SubItems(1).Text
                        If webServerMgr.Sites.ContainsKey(sIdentifier) Then
                            Dim vsSite = webServerMgr.Sites.Item(sIdentifier)
                            Dim hostheaders As String = GetHostHeadersForSite(vsSite)
                            If String.IsNullOrEmpty(hostheaders) Then
                                MessageBox.Show("Could not set the skin for site " & item.Text & " since it does not have any host headers. Host headers are needed in order to set a skin this way.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Else
                                Dim myItem As ListViewItem
                                ' Skins are chosen per base: a checked row takes the skin listed
                                ' in the dialog beside the row's base column (subitem 4). For
                                ' example, a site whose base column reads X gets the skin on the
                                ' lvwSkinSelect row whose text is X; if no row matches, that
                                ' site's skin is left unchanged.
                                For Each myItem In frmSiteSkins.lvwSkinSelect.Items
                                    If item.SubItems(4).Text = myItem.Text Then
                                        ' Any skin text containing "use default" stores an empty
                                        ' string instead of that text.
                                        If InStr(myItem.SubItems(1).Text, "use default") > 0 Then
                                            Administration.Web.WebApplication.Settings.UpdateSiteSkin(hostheaders, "", msHost)
                                        Else
                                            Administration.Web.WebApplication.Settings.UpdateSiteSkin(hostheaders, myItem.SubItems(1).Text, msHost)
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    Next
                End Using
            End If
            ' This branch closes and then disposes the dialog; the cancel branch reaches only the
            ' Dispose below.
            frmSiteSkins.Close()
            LoadSites()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
        frmSiteSkins.Dispose()

    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdInstall_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInstall.Click
        Dim bCheckItems As Boolean = (lvwSites.CheckedItems.Count > 0)
        If bCheckItems = False Then
            MessageBox.Show("Please select one or more sites to change by clicking the checkbox on the left of the site name.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' One Try covers the whole loop, so the first site that throws stops the rest and skips
        ' CommitChanges; the list is still reloaded after the message.
        Try
            Dim instance As Administration.Web.Servers.IWebServerManagerFactory = Web.Servers.Site.GetWebServerManagerFactory
            If Not instance Is Nothing Then
                Using webServerMgr As Administration.Web.Servers.IWebServerManager = instance.InstantiateManager

                    Dim item As ListViewItem
                    For Each item In lvwSites.CheckedItems
                        Dim sIdentifier As String = item.SubItems(1).Text

                        Dim vsSite As IWebSite
                        If webServerMgr.Sites.ContainsKey(sIdentifier) Then
                            ' ConfigureSite may prompt for the proxy password on the first site,
                            ' and the value it saves is reused for the remaining checked sites.
                            vsSite = webServerMgr.Sites.Item(sIdentifier)

                            ' Now install the webmail vdir for this site.
                            ConfigureSite(vsSite)
                        End If
                    Next
                    ' Changes made by ConfigureSite are applied only when this commit runs, after
                    ' every checked site has been processed.
                    webServerMgr.CommitChanges()
                End Using
            End If

        Catch ex As Exception
            ' The cursor is reset before the message box so the wait cursor doesn't show over it.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBox.Show("Error trying to install the virtual directory: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

        LoadSites()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cmdProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProperties.Click
        ' Uses the highlighted row, not the checkboxes; the SelectedIndexChanged handler keeps
        ' this button enabled only while a row is selected.
        If lvwSites.SelectedItems.Count > 0 Then
            Dim siteKey As ListViewItem = lvwSites.SelectedItems(0)
            ConfigureSite(siteKey)
        End If
    End Sub

    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
        Dim bCheckItems As Boolean = (lvwSites.CheckedItems.Count > 0)
        If bCheckItems = False Then
            MessageBox.Show("Please select one or more sites to change by clicking the checkbox on the left of the site name.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Try
            Dim instance As Administration.Web.Servers.IWebServerManagerFactory = Web.Servers.Site.GetWebServerManagerFactory
            If Not instance Is Nothing Then
                Using webServerMgr As Administration.Web.Servers.IWebServerManager = instance.InstantiateManager

                    Dim item As ListViewItem
                    For Each item In lvwSites.CheckedItems
                        Dim sIdentifier As String = item.SubItems(1).Text

                        Dim vsSite As IWebSite
                        If webServerMgr.Sites.ContainsKey(sIdentifier) Then
                            vsSite = webServerMgr.Sites.Item(sIdentifier)

                            ' Removes the directory under the lowercase path that
                            ' IsWebmailConfigured checks.
                            Web.Servers.Site.RemoveWebDirectory(vsSite, "/mewebmail")
                        End If
                    Next
                    ' As with install, removals take effect only when this commit runs, and an
                    ' exception in the loop skips it.
                    webServerMgr.CommitChanges()
                End Using
            End If

        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBox.Show("Error trying to install the virtual directory: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

        LoadSites()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets the checkbox on every row currently in the list; the ByRef parameter is never assigned,
    ''' so callers' values are left as they were.
    ''' </summary>
    Private Sub SetCheckAllItems(ByRef bState As Boolean)
        Dim Item As ListViewItem
        For Each Item In lvwSites.Items
            Item.Checked = bState
        Next
    End Sub

    Private Sub cmdSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectAll.Click
        SetCheckAllItems(True)
    End Sub

    Private Sub cmdSelectNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectNone.Click
        SetCheckAllItems(False)
    End Sub

    ''' <summary>
    ''' Opened for viewing only; its result isn't read and the list isn't reloaded.
    ''' </summary>
    Private Sub cmdSkinAvail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSkinAvail.Click
        Dim frmAvailSkins As New frmAvailableSkins
        frmAvailSkins.ShowDialog()
    End Sub

    Private Sub frmAdvSiteConfig_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        LoadSites()

    End Sub

    ''' <summary>
    ''' Webmail counts as installed when the site has an application keyed /mewebmail; the result
    ''' depends on how the Applications dictionary compares keys.
    ''' </summary>
    Private Function IsWebmailConfigured(ByVal Site As Administration.Web.Servers.IWebSite) As Boolean
        Return Site.Applications.ContainsKey("/mewebmail")
    End Function

    ''' <summary>
    ''' Installs webmail on one site: it creates the directory from the program folder's NetWebMail
    ''' under the app pool, then sets the proxy account, default document and footer. It doesn't
    ''' commit; the caller does.
    ''' </summary>
    Private Sub ConfigureSite(ByVal Site As Administration.Web.Servers.IWebSite)
        Dim vDir As Administration.Web.Servers.IWebSite = Site

        Dim webApp As Administration.Web.Servers.IApplication = Web.Servers.Site.CreateWebDirectory(vDir, "/MEWebMail", modLibrary.GetApplicationDirectory() & "\NetWebMail", 1, "CylaTiaAppPool")

        ' Get the new proxy password.
        Dim sNewProxyPassword As String = Web.Servers.Site.GetProxyPassword(msHost)
        ' A stored proxy password is reused without asking. Only when none is stored is the user
        ' prompted, and the entered one is saved through SetProxyPassword.
        If String.IsNullOrEmpty(sNewProxyPassword) Then
            If InputBox.GetInput("Warning", "Please enter a new password for the IME_USER Windows account for the webmail sites to run under.", sNewProxyPassword) = False Then
                ' Cancelling returns after CreateWebDirectory has run, so the directory stays
                ' without the proxy account, default document or footer setting and is still
                ' committed by the caller.
                Exit Sub
            End If
            sNewProxyPassword = sNewProxyPassword.Trim
            ' The entry is trimmed first, so "  abc  " is accepted as "abc", while "ab c" or an
            ' all-blank entry is rejected and returns as in the cancel case.
            If String.IsNullOrEmpty(sNewProxyPassword) Or sNewProxyPassword.Contains(" ") Then
                MessageBox.Show("Not a valid password.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Else
                Web.Servers.Site.SetProxyPassword(sNewProxyPassword, "")
            End If
        End If

        ' Runs the application under the IME_USER account with the password found or entered
        ' above.
        Web.Servers.Site.SetWebProxyUserAccount(webApp, "IME_USER", sNewProxyPassword, True)

        Web.Servers.Site.SetDefaultDocument(webApp, "DEFAULT.ASPX")

        Web.Servers.Site.SetDefaultFooter(Site, False)

    End Sub
    ''' <summary>
    ''' Opens frmSiteConfig for a single row, passing its identifier column (subitem 1).
    ''' </summary>
    Private Sub ConfigureSite(ByVal SiteItem As ListViewItem)

        Dim lsItem As ListViewItem.ListViewSubItem = SiteItem.SubItems(1)
        Dim sField As String = lsItem.Text

        Dim bChanged As Boolean = frmSiteConfig.ConfigureSite(sField, "")

        ' sField is written back to the identifier column after the dialog, so the row shows
        ' whatever value it holds then; a full reload follows only when the dialog reports a
        ' change.
        lsItem.Text = sField

        If bChanged Then
            LoadSites()
        End If

    End Sub

    Private Sub lvwSites_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwSites.MouseDoubleClick
        ' GetItemAt returns Nothing for a double-click on empty space, which is ignored.
        Dim lvItem As ListViewItem = lvwSites.GetItemAt(e.X, e.Y)

        If Not lvItem Is Nothing Then
            ConfigureSite(lvItem)
        End If

    End Sub

    Private Sub lvwSites_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwSites.SelectedIndexChanged

        ' Keeps cmdProperties usable only while a row is highlighted, since its handler reads
        ' SelectedItems(0).
        If lvwSites.SelectedItems.Count > 0 Then
            cmdProperties.Enabled = True
        Else
            cmdProperties.Enabled = False
        End If

    End Sub
End Class
