' Builds a property page that loads one host's webmail settings into controls, tracks edits
' through Dirty, and writes the settings back to that host on apply. Initialise reads the host
' from its data, fills the character set and time zone lists, and adds each checked-list option
' only when its license, product version or edition test passes, ticking it from the host's
' current value. Options are found by their exact display text, both by CheckItem when loading and
' by GetSetting_Renamed when saving, so the two sets of strings must match word for word.
' ApplyChanges writes each option, the inbox values or help path, the time zone and the character
' set, translating display names back to stored ones. Editing either inbox text box sets a flag
' that makes ApplyChanges warn that webmail sites need restarting.
Imports System.DirectoryServices
Imports CylaTia.Administration
Imports CylaTia.Administration.MEAObjectConstants
Imports System.IO

Public Class ppgWebMailOptions
    Inherits GenericPropertyPageControl
    ''' <summary>
    ''' Set by the TextChanged handlers of both inbox text boxes. It is cleared at the end of
    ''' Initialise and read at the end of ApplyChanges to decide whether to show the restart
    ''' warning.
    ''' </summary>
    Private mbIISRestartNeeded As Boolean
    ''' <summary>
    ''' msHost is the host key passed to every getter and setter on this page. msHelpPath is loaded
    ''' only when the product version is 3 or higher, can be changed by double-clicking the help
    ''' option, and is written back in the version 3 and higher branch of ApplyChanges.
    ''' </summary>
    Private msHost As String, msHelpPath As String

    ' Provides the settings for web mail, including the size of the inbox
    ' and other configuration settings

    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))
        ' The data dictionary must contain a "host" entry; the Dictionary indexer throws
        ' KeyNotFoundException when the key is absent, so the page cannot initialise without it.
        msHost = Data("host")
        ' The version decides which controls are shown and which options are added. ApplyChanges
        ' reads the version again from the host rather than keeping this value.
        Dim lVersion As Integer = GetCylaTiaProductVersion(msHost)

        ' Initialise validation functions
        txtMessagesPerPage.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, _
                                MyBase.ErrorProvider)
        ' These limits are replaced by the assignments a few lines below, which apply to the same
        ' text box.
        txtMessagesPerPage.MinimumValue = 1
        txtMessagesPerPage.MaximumValue = 300

        ' The restriction is applied to txtMessagesPerPage a second time. Because these
        ' assignments run last, the limits left on that box are 1 to 500. In this file
        ' txtInboxHeight gets only the digit filtering in its KeyPress handler.
        txtMessagesPerPage.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, _
                                MyBase.ErrorProvider)
        txtMessagesPerPage.MinimumValue = 1
        txtMessagesPerPage.MaximumValue = 500

        ' Remote machine?
        If IsRemote(msHost) = True Then
            ' On a remote host the site configuration frame is hidden; on a local host its
            ' visibility is left as designed.
            frSiteConfig.Visible = False
        End If

        ' Add character sets
        cboCharacterset.Items.Add("ASCII")
        ' The order of these Add calls is the order shown in the list. Each text must also appear
        ' exactly as a Case label in GetAbbrevCharset; an entry with no matching label would be
        ' saved as "US-ASCII" through that function's Case Else.
        cboCharacterset.Items.Add("UTF-8")
        cboCharacterset.Items.Add("Traditional Chinese (Big-5)")
        cboCharacterset.Items.Add("Chinese (Simplified GB)")
        cboCharacterset.Items.Add("CNS 11643 plane 1")
        cboCharacterset.Items.Add("CNS 11643 plane 2")
        cboCharacterset.Items.Add("CP 1250 (Windows Latin-2)")
        cboCharacterset.Items.Add("CP 1251 (Windows Cyrillic)")
        cboCharacterset.Items.Add("CP 1252 (Windows Latin-1)")
        cboCharacterset.Items.Add("CP 1257 (Windows BalticRim)")
        cboCharacterset.Items.Add("CP 1258 (Windows Vietnamese)")
        cboCharacterset.Items.Add("CP 437")
        cboCharacterset.Items.Add("CP 850 (DOS Latin-1)")
        cboCharacterset.Items.Add("CP 864 (DOS Arabic)")
        cboCharacterset.Items.Add("CP 866")
        cboCharacterset.Items.Add("CP 874")
        cboCharacterset.Items.Add("EUC-JP")
        cboCharacterset.Items.Add("EUC-KR")
        cboCharacterset.Items.Add("EUC-TW")
        cboCharacterset.Items.Add("Greek CCITT")
        cboCharacterset.Items.Add("HZ")
        cboCharacterset.Items.Add("ISO 2022-JP ('JIS')")
        cboCharacterset.Items.Add("ISO 2022-KR ('KSC')")
        cboCharacterset.Items.Add("ISO 5428")
        cboCharacterset.Items.Add("ISO 8859-1 (Latin-1)")
        cboCharacterset.Items.Add("ISO 8859-2 (Latin-2)")
        cboCharacterset.Items.Add("ISO 8859-3 (Latin-3)")
        cboCharacterset.Items.Add("ISO 8859-3 (Latin-3)")
        cboCharacterset.Items.Add("ISO 8859-4 (Latin-4)")
        cboCharacterset.Items.Add("ISO 8859-5 (Cyrillic)")
        cboCharacterset.Items.Add("ISO 8859-6 (arabic)")
        cboCharacterset.Items.Add("ISO 8859-7 (Greek)")
        cboCharacterset.Items.Add("ISO 8859-8 (Hebrew)")
        cboCharacterset.Items.Add("ISO 8859-9 (Latin-5)")
        cboCharacterset.Items.Add("ISO-8859-15 (Latin 9)")
        cboCharacterset.Items.Add("KOI8-R")
        cboCharacterset.Items.Add("Mac OS Arabic")
        cboCharacterset.Items.Add("Mac OS Croatian")
        cboCharacterset.Items.Add("Mac OS Cyrillic")
        cboCharacterset.Items.Add("Mac OS Farsi")
        cboCharacterset.Items.Add("Mac OS Greek")
        cboCharacterset.Items.Add("Mac OS Hebrew")
        cboCharacterset.Items.Add("Mac OS Icelandic")
        cboCharacterset.Items.Add("Mac OS Latin-1")
        cboCharacterset.Items.Add("Mac OS Roman")
        cboCharacterset.Items.Add("Mac OS Romanian")
        cboCharacterset.Items.Add("Mac OS Thai")
        cboCharacterset.Items.Add("Mac OS Turkish")
        cboCharacterset.Items.Add("Mac OS Ukrainian")
        cboCharacterset.Items.Add("Mac Romanian")
        cboCharacterset.Items.Add("Shift-JIS")
        cboCharacterset.Items.Add("Thai")
        cboCharacterset.Items.Add("VISCII")
        cboCharacterset.Items.Add("Windows Arabic")
        cboCharacterset.Items.Add("Windows Greek")
        cboCharacterset.Items.Add("Windows Hebrew")
        cboCharacterset.Items.Add("Windows Thai")
        cboCharacterset.Items.Add("Windows Turkish")

        ' Time zones are listed by display name; ApplyChanges turns the chosen name back into an
        ' ID with GetTimeZoneIDFromDisplayName.
        AddTimeZonesToComboBox(cboTimezone)

        ' Get default character set
        Try
            ' The host stores a short charset name, which GetLongCharset turns into the display
            ' text that selects the matching list entry. For example, a stored "windows-1251"
            ' becomes "CP 1251 (Windows Cyrillic)". A stored name with no Case falls back to
            ' "ASCII".
            cboCharacterset.Text = GetLongCharset(GetDefaultCharacterset(msHost))
        Catch ex As Exception
            ' If reading the host fails, index 0 is chosen, which is "ASCII" because it was the
            ' first entry added above.
            cboCharacterset.SelectedIndex = 0
        End Try

        ' Same pattern as the character set. A failure to read or convert the host's time zone
        ' selects the first entry that AddTimeZonesToComboBox put in the list.
        Try
            ' Get default timezone
            cboTimezone.Text = GetTimeZoneDisplayNameFromID(GetDefaultTimezone(msHost))
        Catch ex As Exception
            cboTimezone.SelectedIndex = 0
        End Try

        ' An option inside a GrantedLicense test is added only when the call returns non-zero.
        ' When an option is not added, GetSetting_Renamed later returns 3 for it, and ApplyChanges
        ' writes nothing for that setting.
        If GrantedLicense(11200) <> 0 Then
            lstOptions.Items.Add("Users can configure POP Retrieval items")
            ' Only a value of exactly 1 ticks the item; 0 or any other value leaves it unticked.
            ' Most of the options below follow the same rule.
            If GetPOPRetrievalEnabled(msHost) = 1 Then
                ' Enables or disables the configuration of POP retrieval items for the user
                CheckItem("Users can configure POP Retrieval items", 1)
            Else
                CheckItem("Users can configure POP Retrieval items", 0)
            End If
        End If

        ' The same license test gates the redirection, autoresponder, calendaring and tasks
        ' options. Each repeats the test rather than sharing one block.
        If GrantedLicense(10500) <> 0 Then
            lstOptions.Items.Add("Users can add a redirection")

            ' Enables or disables the configuration of redirection items for the user
            If GetRedirectionEnabled(msHost) = 1 Then
                CheckItem("Users can add a redirection", 1)
            Else
                CheckItem("Users can add a redirection", 0)
            End If
        End If

        If GrantedLicense(10500) <> 0 Then
            lstOptions.Items.Add("Users can configure autoresponders")

            ' Enables or disables the configuration of autoresponders for the user
            If GetWebMailAutoResponderEnabled(msHost) = 1 Then
                CheckItem("Users can configure autoresponders", 1)
            Else
                CheckItem("Users can configure autoresponders", 0)
            End If
        End If

        If GrantedLicense(10500) <> 0 Then
            ' Enables or disables the configuration of calendaring functionality
            lstOptions.Items.Add("Enable calendaring")

            ' Enables or disables the configuration of calendaring functionality
            If GetCalendaring(msHost) = 1 Then
                CheckItem("Enable calendaring", 1)
            Else
                CheckItem("Enable calendaring", 0)
            End If
        End If

        If GrantedLicense(10500) <> 0 Then
            ' Enables or disables the configuration of tasks functionality
            lstOptions.Items.Add("Enable tasks")

            ' Enables or disables the configuration of tasks functionality
            If GetTasks(msHost) = 1 Then
                CheckItem("Enable tasks", 1)
            Else
                CheckItem("Enable tasks", 0)
            End If
        End If

        ' Users can adjust their spam protection level
        If GrantedLicense(10105) <> 0 Then
            ' ApplyChanges repeats this license test before writing the spam protection setting.
            ' Most other options rely only on whether their item is in the list.
            lstOptions.Items.Add("Users can change their spam protection level")

            ' Enables or disables the configuration of spam protection for the user
            If GetUseSpamProtection(msHost) = 1 Then
                CheckItem("Users can change their spam protection level", 1)
            Else
                CheckItem("Users can change their spam protection level", 0)
            End If
        End If

        ' Users can adjust their display name
        lstOptions.Items.Add("Users can set their display name")

        ' Enables or disables the configuration of display names for the user
        If GetUseDisplayName(msHost) = 1 Then
            CheckItem("Users can set their display name", 1)
        Else
            CheckItem("Users can set their display name", 0)
        End If

        ' Enables or disables password changes for the user
        lstOptions.Items.Add("Users can change passwords")

        ' Enables or disables password changes for the user
        If GetUsePasswords(msHost) = 1 Then
            CheckItem("Users can change passwords", 1)
        Else
            CheckItem("Users can change passwords", 0)
        End If


        ' Enables or disables the creation of URL or email hyperlinks for plain text message
        lstOptions.Items.Add("Create URL and email hyperlinks for plain text messages")

        ' Enables or disables the creation of URL or email hyperlinks for plain text message
        If GetHyperlinkEnabled(msHost) = 1 Then
            CheckItem("Create URL and email hyperlinks for plain text messages", 1)
        Else
            CheckItem("Create URL and email hyperlinks for plain text messages", 0)
        End If


        ' Enables or disables the display of HTML emails in message preview window
        lstOptions.Items.Add("Display HTML mails in preview window")

        ' Enables or disables the display of HTML emails in message preview window
        If GetPreviewHTMLEnabled(msHost) = 1 Then
            CheckItem("Display HTML mails in preview window", 1)
        Else
            CheckItem("Display HTML mails in preview window", 0)
        End If

        ' Inbox Count
        If lVersion >= 3 Then
            ' From version 3, the inbox count and height boxes are hidden and the options list is
            ' set to a height of 217. Hiding txtMessagesPerPage also makes CanApplyChanges skip
            ' its validation and sends ApplyChanges into its Else branch, which saves the version
            ' 3 and higher options.
            lblNumberOfMessages.Visible = False
            lblHeight.Visible = False
            txtMessagesPerPage.Visible = False
            txtInboxHeight.Visible = False
            lstOptions.Height = 217

            ' Can publish resources
            If GrantedLicense(11200) <> 0 Then
                lstOptions.Items.Add("Users can publish resources")

                ' Enables or disables publishing of resources
                If GetPublishResources(msHost) = 1 Then
                    CheckItem("Users can publish resources", 1)
                Else
                    CheckItem("Users can publish resources", 0)
                End If
            End If


            ' Enables or disables the help association for webmail
            lstOptions.Items.Add("Enable help (double click to edit path)")
            ' The help path is loaded only here, so msHelpPath stays unset for hosts below version
            ' 3. ApplyChanges writes it only in the branch those hosts never take.
            msHelpPath = GetHelpBase(msHost)
            ' Each GetLongWebmailOption call passes its own third argument. It is 1 here and for
            ' the mobile prompt and import options, and 0 for the rest. The item is ticked only
            ' when the result is 1.
            If GetLongWebmailOption(msHost, _
                             "Help Status", 1) = 1 Then
                CheckItem("Enable help (double click to edit path)", 1)
            Else
                CheckItem("Enable help (double click to edit path)", 0)
            End If

            ' Version 4 shows "Enable banner and usage display", and later versions show "Show
            ' branded logos". Both read the same "BannerStatus" key. ApplyChanges tries both
            ' labels, and only the one in the list causes a write, so exactly one of them stores
            ' the value.
            If lVersion = 4 Then
                ' Enables or disables the banner display for webmail
                lstOptions.Items.Add("Enable banner and usage display")

                ' Enables or disables the banner display for webmail
                If GetLongWebmailOption(msHost, _
                                    "BannerStatus", 0) = 1 Then
                    CheckItem("Enable banner and usage display", 1)
                Else
                    CheckItem("Enable banner and usage display", 0)
                End If
            ElseIf lVersion > 4 Then

                ' Enables or disables the banner display for webmail
                lstOptions.Items.Add("Show branded logos")

                ' Enables or disables the banner display for webmail
                If GetLongWebmailOption(msHost, _
                                    "BannerStatus", 0) = 1 Then
                    CheckItem("Show branded logos", 1)
                Else
                    CheckItem("Show branded logos", 0)
                End If


                ' Enables or disables the client IP header for webmail
                lstOptions.Items.Add("Don't add client IP address to headers")

                ' Enables or disables the client IP header for webmail
                If GetLongWebmailOption(msHost, _
                                    "Hide Client IP", 0) = 1 Then
                    CheckItem("Don't add client IP address to headers", 1)
                Else
                    CheckItem("Don't add client IP address to headers", 0)
                End If

                ' This license test also gates the file storage option further down, and
                ' ApplyChanges repeats it for the activity view.
                If GrantedLicense(11600) <> 0 Then
                    lstOptions.Items.Add("Users can access activity view")

                    ' Enables or disables the activity view
                    If GetLongWebmailOption(msHost, _
                                        "ActivityView Enabled", 0) = 1 Then
                        CheckItem("Users can access activity view", 1)
                    Else
                        CheckItem("Users can access activity view", 0)
                    End If
                End If

                ' The whitelist and blacklist options share one license test, but each checks it
                ' separately. ApplyChanges writes both without checking the license again and
                ' relies on the item being present.
                If GrantedLicense(10701) <> 0 Then
                    lstOptions.Items.Add("Users can edit their whitelist")

                    ' Enables or disables editing of the whitelist
                    If GetLongWebmailOption(msHost, "Whitelist", 0) = 1 Then
                        CheckItem("Users can edit their whitelist", 1)
                    Else
                        CheckItem("Users can edit their whitelist", 0)
                    End If
                End If

                If GrantedLicense(10701) <> 0 Then
                    lstOptions.Items.Add("Users can edit their blacklist")

                    ' Enables or disables editing of the blacklist
                    If GetLongWebmailOption(msHost, "Blacklist", 0) = 1 Then
                        CheckItem("Users can edit their blacklist", 1)
                    Else
                        CheckItem("Users can edit their blacklist", 0)
                    End If
                End If

                ' From version 6 the video preview and media player options are added, along with
                ' spell checking when the license allows. All three are nested inside the version
                ' above 4 branch.
                If lVersion >= 6 Then
                    lstOptions.Items.Add("Show YouTube previews")

                    ' Enables or disables video previews
                    If GetLongWebmailOption(msHost, _
                                        "Embed Video Links", 0) = 1 Then
                        CheckItem("Show YouTube previews", 1)
                    Else
                        CheckItem("Show YouTube previews", 0)
                    End If

                    lstOptions.Items.Add("Enable media player")

                    ' Enables or disables the media player
                    If GetLongWebmailOption(msHost, _
                                        "Media Player Enabled", 0) = 1 Then
                        CheckItem("Enable media player", 1)
                    Else
                        CheckItem("Enable media player", 0)
                    End If

                    If GrantedLicense(11200) <> 0 Then
                        lstOptions.Items.Add("Require spell check before sending email")

                        ' Enables or disables the required spell check
                        If GetSpellcheckOption(msHost) = 0 Then
                            CheckItem("Require spell check before sending email", 0)
                        Else
                            CheckItem("Require spell check before sending email", 1)
                        End If

                    End If
                End If
            End If


        Else
            ' Below version 3 the inbox count and height boxes are shown. ApplyChanges then saves
            ' their numbers instead of the version 3 and higher options.
            lblNumberOfMessages.Visible = True
            lblHeight.Visible = True
            txtMessagesPerPage.Visible = True
            txtInboxHeight.Visible = True
        End If

        ' The file storage item is added at any version when licensed. Its value is saved only in
        ' the branch ApplyChanges takes when the inbox text boxes are hidden.
        If GrantedLicense(11600) <> 0 Then
            lstOptions.Items.Add("File storage is enabled")

            ' Enables or disables file storage
            If GetFilestoreOption(msHost) = 1 Then
                CheckItem("File storage is enabled", 1)
            Else
                CheckItem("File storage is enabled", 0)
            End If
        End If


        ' The edition value is compared as a number. ApplyChanges repeats this edition test and
        ' the version tests below before writing the two mobile options.
        If GetCylaTiaEdition(msHost) >= 200 Then

            If lVersion >= 7 Then
                ' IIf reduces the option to 1 or 0, which CheckItem then turns into the item's
                ' ticked state.
                lstOptions.Items.Add("Show link to mobile webmail on login page")

                ' Sets whether the login page links to mobile webmail
                CheckItem("Show link to mobile webmail on login page", IIf(GetLongWebmailOption(msHost, "Mobile Webmail Association Mode", 0) = 1, 1, 0))
            End If

            If lVersion >= 8 Then
                lstOptions.Items.Add("Detect mobile devices and prompt to use mobile webmail")

                ' Sets whether mobile devices are prompted to use mobile webmail
                CheckItem("Detect mobile devices and prompt to use mobile webmail", IIf(GetLongWebmailOption(msHost, "Prompt For Mobile", 1) = 1, 1, 0))
            End If
        End If


        If lVersion >= 9 Then
            ' The import option appears only from version 9. ApplyChanges saves it under the same
            ' version test, independent of the inbox box branch.
            lstOptions.Items.Add("Users can import mailboxes")

            ' Sets whether users can import mailboxes or not
            CheckItem("Users can import mailboxes", IIf(GetLongWebmailOption(msHost, "Import Status", 1) = 1, 1, 0))
        End If

        ' This is safe because the four options added unconditionally above keep the list from
        ' being empty.
        lstOptions.SelectedIndex = 0

        ' Get values for inbox
        txtMessagesPerPage.Text = GetInboxCount(msHost)
        ' Both inbox values are loaded even when their boxes are hidden for version 3 and higher.
        ' The text assignments raise the TextChanged handlers.
        txtInboxHeight.Text = GetInboxHeight(msHost)
        ' Loading the values above raises TextChanged, which is not a user change.
        mbIISRestartNeeded = False
    End Sub

#Region " Commands "

    ''' <summary>
    ''' Scans the list and sets the ticked state of every item whose text equals sItem exactly; a
    ''' non-zero lValue ticks it. If no item matches, nothing changes. Each SetItemChecked raises
    ''' ItemCheck, whose handler sets Dirty, so loading options during Initialise also sets Dirty.
    ''' </summary>
    Private Sub CheckItem(ByRef sItem As String, ByRef lValue As Integer)
        Dim lIndex As Integer

        For lIndex = 0 To lstOptions.Items.Count - 1
            If lstOptions.Items.Item(lIndex) = sItem Then
                lstOptions.SetItemChecked(lIndex, lValue <> 0)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns 1 if the first item whose text equals sItem is ticked and 0 if it is not. It returns
    ''' 3 when no item matches. Every Select Case in ApplyChanges handles only 1 and 0, so an option
    ''' that Initialise did not add is skipped. For example, on a version 4 host, "Show branded
    ''' logos" gives 3 and nothing is written for it.
    ''' </summary>
    Private Function GetSetting_Renamed(ByRef sItem As String) As Short
        Dim lIndex As Integer

        For lIndex = 0 To lstOptions.Items.Count - 1
            If lstOptions.Items.Item(lIndex) = sItem Then
                If lstOptions.GetItemChecked(lIndex) Then
                    GetSetting_Renamed = 1
                Else
                    GetSetting_Renamed = 0
                End If

                Exit Function
            End If
        Next

        GetSetting_Renamed = 3
    End Function

#End Region

    ''' <summary>
    ''' Any change of selection, including the one made by Initialise when it sets the text, marks
    ''' the page dirty.
    ''' </summary>
    Private Sub cboCharacterset_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCharacterset.SelectedIndexChanged
        Dirty = True
    End Sub

    Private Sub cboTimezone_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTimezone.SelectedIndexChanged
        Dirty = True
    End Sub

    Private Sub cmdConfigureSites_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConfigureSites.Click
        ' Opens the site selection form with a fixed virtual path, label and folder. Its button
        ' sits in the frame that Initialise hides for remote hosts.
        frmSiteSelection.Open("/mewebmail", "WebMail", "\NetWebMail")
    End Sub

    ''' <summary>
    ''' sNewPath starts as the current help path, so the prompt opens with it. It is passed to
    ''' GetInput, which is expected to return the edited text.
    ''' </summary>
    Private Sub lstOptions_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstOptions.DoubleClick
        Dim sNewPath As String = msHelpPath

        ' The handler acts only when the selected item is the help option, matched by its exact
        ' display text. Double-clicks on other items do nothing here.
        If lstOptions.Items.Item(lstOptions.SelectedIndex) = "Enable help (double click to edit path)" Then
            If InputBox.GetInput("Help path", "Enter the path to the default help path:", sNewPath) Then
                ' An empty or cancelled entry leaves the old path. An entry equal to the current
                ' path does not mark the page dirty.
                If Not String.IsNullOrEmpty(sNewPath) Then
                    If sNewPath <> msHelpPath Then
                        Dirty = True
                        msHelpPath = sNewPath
                    End If
                End If
            End If

            ' Flips the help item's ticked state whether or not the prompt was confirmed. Through
            ' ItemCheck, this also marks the page dirty.
            lstOptions.SetItemChecked(lstOptions.SelectedIndex, _
                                      Not lstOptions.GetItemChecked(lstOptions.SelectedIndex))
        End If
    End Sub

    ''' <summary>
    ''' Any tick or untick, whether by the user or by CheckItem, marks the page dirty.
    ''' </summary>
    Private Sub lstOptions_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lstOptions.ItemCheck
        Dirty = True
    End Sub

    ''' <summary>
    ''' Validates the messages-per-page box only while it is visible, which is for hosts below
    ''' version 3. The non-short-circuit And makes Validate run even if bCanApply were already
    ''' False. The inbox height box is not validated here.
    ''' </summary>
    Protected Overrides Function CanApplyChanges() As Boolean
        Dim bCanApply As Boolean = True

        If txtMessagesPerPage.Visible Then
            bCanApply = txtMessagesPerPage.Validate(Nothing) And bCanApply
        End If

        Return bCanApply
    End Function

    ''' <summary>
    ''' All writes run inside one Try. The first exception stops the remaining writes, while those
    ''' already made stay on the host. The error is then reported and Success is set to False.
    ''' Success is never set to True here.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        ' User Can Configure POP Retrieval Items
        Try
            ' Each Select Case writes 1 or 0 to match the item's ticked state. It writes nothing
            ' for 3, the value returned when the option was not added.
            Select Case GetSetting_Renamed("Users can configure POP Retrieval items")
                Case 1
                    SetPOPRetrievalEnabled(1, msHost)
                Case 0
                    SetPOPRetrievalEnabled(0, msHost)
            End Select

            Select Case GetSetting_Renamed("Users can add a redirection")
                Case 1
                    SetRedirectionEnabled(1, msHost)
                Case 0
                    SetRedirectionEnabled(0, msHost)
            End Select

            Select Case GetSetting_Renamed("Display HTML mails in preview window")
                Case 1
                    SetPreviewHTMLEnabled(1, msHost)
                Case 0
                    SetPreviewHTMLEnabled(0, msHost)
            End Select

            Select Case GetSetting_Renamed("Users can configure autoresponders")
                Case 1
                    SetWebMailAutoresponderEnabled(1, msHost)
                Case 0
                    SetWebMailAutoresponderEnabled(0, msHost)
            End Select

            Select Case GetSetting_Renamed("Create URL and email hyperlinks for plain text messages")
                Case 1
                    SetHyperlinkEnabled(1, msHost)
                Case 0
                    SetHyperlinkEnabled(0, msHost)
            End Select

            Select Case GetSetting_Renamed("Users can set their display name")
                Case 1
                    SetUseDisplayName(1, msHost)
                Case 0
                    SetUseDisplayName(0, msHost)
            End Select

            Select Case GetSetting_Renamed("Users can change passwords")
                Case 1
                    SetUsePasswords(1, msHost)
                Case 0
                    SetUsePasswords(0, msHost)
            End Select

            ' This label and "Show branded logos" below both write "BannerStatus". Only one of the
            ' two is ever in the list, so exactly one of these blocks writes.
            Select Case GetSetting_Renamed("Enable banner and usage display")
                Case 1
                    SetLongWebmailOption(1, msHost, "BannerStatus")
                Case 0
                    SetLongWebmailOption(0, msHost, "BannerStatus")
            End Select


            Select Case GetSetting_Renamed("Show branded logos")
                Case 1
                    SetLongWebmailOption(1, msHost, "BannerStatus")
                Case 0
                    SetLongWebmailOption(0, msHost, "BannerStatus")
            End Select

            ' Unlike most options here, the spam protection setting is guarded by its license
            ' again. It is also covered by the missing-item check inside GetSetting_Renamed.
            If GrantedLicense(10105) <> 0 Then
                Select Case GetSetting_Renamed("Users can change their spam protection level")
                    Case 1
                        SetUseSpamProtection(1, msHost)
                    Case 0
                        SetUseSpamProtection(0, msHost)
                End Select
            End If

            If txtMessagesPerPage.Visible = True Then
                ' CInt throws on empty or non-numeric text. The exception is caught below, and any
                ' writes made before it are kept. Only txtMessagesPerPage was checked by
                ' CanApplyChanges.
                SetInboxCount(CInt(txtMessagesPerPage.Text), msHost)
                SetInboxHeight(CInt(txtInboxHeight.Text), msHost)
            Else
                ' User can enable or disable calendaring functionality
                Select Case GetSetting_Renamed("Enable calendaring")
                    Case 1
                        SetCalendaring(1, msHost)
                    Case 0
                        SetCalendaring(0, msHost)
                End Select

                ' User can enable or disable task functionality
                Select Case GetSetting_Renamed("Enable tasks")
                    Case 1
                        SetTasks(1, msHost)
                    Case 0
                        SetTasks(0, msHost)
                End Select

                Select Case GetSetting_Renamed("Users can publish resources")
                    Case 1
                        SetPublishResources(1, msHost)
                    Case 0
                        SetPublishResources(0, msHost)
                End Select

                Select Case GetSetting_Renamed("Enable help (double click to edit path)")
                    Case 1
                        SetLongWebmailOption(1, msHost, "Help Status")
                    Case 0
                        SetLongWebmailOption(0, msHost, "Help Status")
                End Select
                ' The help path is written every time this branch runs, whether or not it was
                ' changed.
                SetHelpBase(msHelpPath, msHost)

                Select Case GetSetting_Renamed("File storage is enabled")
                    Case 1
                        SetFilestoreOption(1, msHost)
                    Case 0
                        SetFilestoreOption(0, msHost)
                End Select

                If GrantedLicense(11600) <> 0 Then
                    Select Case GetSetting_Renamed("Users can access activity view")
                        Case 1
                            ' Can access activity view
                            SetLongWebmailOption(1, msHost, "ActivityView Enabled")
                        Case 0
                            SetLongWebmailOption(0, msHost, "ActivityView Enabled")
                    End Select
                End If

                Select Case GetSetting_Renamed("Users can edit their whitelist")
                    Case 1
                        ' Can edit whitelist
                        SetLongWebmailOption(1, msHost, "Whitelist")
                    Case 0
                        SetLongWebmailOption(0, msHost, "Whitelist")
                End Select
                Select Case GetSetting_Renamed("Users can edit their blacklist")
                    Case 1
                        ' Can edit blacklist
                        SetLongWebmailOption(1, msHost, "Blacklist")
                    Case 0
                        SetLongWebmailOption(0, msHost, "Blacklist")
                End Select

                Select Case GetSetting_Renamed("Don't add client IP address to headers")
                    Case 1
                        SetLongWebmailOption(1, msHost, "Hide Client IP")
                    Case 0
                        SetLongWebmailOption(0, msHost, "Hide Client IP")
                End Select

                ' Embed YouTube
                Select Case GetSetting_Renamed("Show YouTube previews")
                    Case 1
                        SetLongWebmailOption(1, msHost, "Embed Video Links")
                    Case 0
                        SetLongWebmailOption(0, msHost, "Embed Video Links")
                End Select

                ' Media player
                Select Case GetSetting_Renamed("Enable media player")
                    Case 1
                        SetLongWebmailOption(1, msHost, "Media Player Enabled")
                    Case 0
                        SetLongWebmailOption(0, msHost, "Media Player Enabled")
                End Select

                Select Case GetSetting_Renamed("Require spell check before sending email")
                    Case 1
                        SetSpellcheckOption(1, msHost)
                    Case 0
                        SetSpellcheckOption(0, msHost)
                End Select
            End If


            ' Version and edition are read again from the host here, not taken from Initialise.
            ' The mobile and import writes below use the same thresholds as Initialise.
            Dim lVersion As Integer = GetCylaTiaProductVersion(msHost)
            Dim lEdition As CylaTiaEdition = GetCylaTiaEdition(msHost)
            If lEdition >= 200 Then
                If lVersion >= 7 Then
                    Select Case GetSetting_Renamed("Show link to mobile webmail on login page")
                        Case 1
                            SetLongWebmailOption(1, msHost, "Mobile Webmail Association Mode")
                        Case 0
                            SetLongWebmailOption(0, msHost, "Mobile Webmail Association Mode")
                    End Select
                End If
                If lVersion >= 8 Then
                    Select Case GetSetting_Renamed("Detect mobile devices and prompt to use mobile webmail")
                        Case 1
                            SetLongWebmailOption(1, msHost, "Prompt For Mobile")
                        Case 0
                            SetLongWebmailOption(0, msHost, "Prompt For Mobile")
                    End Select
                End If
            End If


            If lVersion >= 9 Then
                Select Case GetSetting_Renamed("Users can import mailboxes")
                    Case 1
                        SetLongWebmailOption(1, msHost, "Import Status")
                    Case 0
                        SetLongWebmailOption(0, msHost, "Import Status")
                End Select
            End If

            ' Converts the chosen display name back into the ID stored on the host.
            SetDefaultTimezone(GetTimeZoneIDFromDisplayName(cboTimezone.Text), msHost)

            ' Converts the chosen display name to the stored short name; for example, "CP 1252
            ' (Windows Latin-1)" becomes "windows-1252".
            SetDefaultCharacterset(GetAbbrevCharset(cboCharacterset.Text), msHost)

            ' The warning appears only when an inbox text box was edited after Initialise cleared
            ' the flag. It is shown after all the writes above have succeeded.
            If mbIISRestartNeeded Then
                ShowMessageboxForPropertyPage(Me.Page, "The changes you have made require any website using webmail to be stopped and started before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            ' Any failure from a getter or setter, or from CInt, ends up here and marks the apply
            ' as unsuccessful.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub





    Private Sub txtInboxHeight_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInboxHeight.TextChanged
        ' Also sets the restart flag, so ApplyChanges shows the restart warning after saving.
        Dirty = True
        mbIISRestartNeeded = True
    End Sub

    Private Sub txtInboxHeight_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtInboxHeight.KeyPress
        ' Lets through only digits (codes 48 to 57), Enter (13) and Backspace (8). Any other key
        ' is turned into 0 and marked handled, so it is not entered; for example, "a" (97) is
        ' dropped.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 13 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtMessagesPerPage_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMessagesPerPage.TextChanged
        ' Same as the inbox height handler: the page is marked dirty and the restart warning is
        ' armed.
        Dirty = True
        mbIISRestartNeeded = True
    End Sub

    Private Sub txtMessagesPerPage_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMessagesPerPage.KeyPress
        ' Uses the same digit, Enter and Backspace filter as the inbox height box.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 13 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

#Region " Utility Functions "


    ''' <summary>
    ''' Maps a display name from the character set list to the short name stored on the host. Select
    ''' Case compares strings exactly, and case matters unless Option Compare Text is in effect. Any
    ''' text with no Case returns "US-ASCII", the stored form of the first list entry.
    ''' </summary>
    Private Function GetAbbrevCharset(ByRef sCharset As String) As String
        Select Case sCharset
            Case "ASCII"
                GetAbbrevCharset = "US-ASCII"
            Case "UTF-8"
                GetAbbrevCharset = "UTF-8"
            Case "Traditional Chinese (Big-5)"
                GetAbbrevCharset = "Big5"
            Case "Chinese (Simplified GB)"
                GetAbbrevCharset = "GB2312"
            Case "CNS 11643 plane 1"
                GetAbbrevCharset = "x-cns11643-1"
            Case "CNS 11643 plane 2"
                GetAbbrevCharset = "x-cns11643-2"
            Case "CP 1250 (Windows Latin-2)"
                GetAbbrevCharset = "windows-1250"
            Case "CP 1251 (Windows Cyrillic)"
                GetAbbrevCharset = "windows-1251"
            Case "CP 1252 (Windows Latin-1)"
                GetAbbrevCharset = "windows-1252"
            Case "CP 1257 (Windows BalticRim)"
                GetAbbrevCharset = "windows-1257"
            Case "CP 1258 (Windows Vietnamese)"
                GetAbbrevCharset = "windows-1258"
            Case "CP 437"
                GetAbbrevCharset = "cp437"
            Case "CP 850 (DOS Latin-1)"
                GetAbbrevCharset = "cp850"
            Case "CP 864 (DOS Arabic)"
                GetAbbrevCharset = "cp864"
            Case "CP 866"
                GetAbbrevCharset = "cp866"
            Case "CP 874"
                GetAbbrevCharset = "cp874"
            Case "EUC-JP"
                GetAbbrevCharset = "EUC-JP"
            Case "EUC-KR"
                GetAbbrevCharset = "EUC-KR"
            Case "EUC-TW"
                GetAbbrevCharset = "X-EUC-TW"
            Case "Greek CCITT"
                GetAbbrevCharset = "greek-ccitt"
            Case "HZ"
                GetAbbrevCharset = "HZ-GB-2312"
            Case "ISO 2022-JP ('JIS')"
                GetAbbrevCharset = "ISO-2022-JP"
            Case "ISO 2022-KR ('KSC')"
                GetAbbrevCharset = "ISO-2022-KR"
            Case "ISO 5428"
                GetAbbrevCharset = "ISO_5428"
            Case "ISO 8859-1 (Latin-1)"
                GetAbbrevCharset = "ISO-8859-1"
            Case "ISO 8859-2 (Latin-2)"
                GetAbbrevCharset = "ISO-8859-2"
            Case "ISO 8859-3 (Latin-3)"
                GetAbbrevCharset = "ISO-8859-3"
            Case "ISO 8859-3 (Latin-3)"
                GetAbbrevCharset = "ISO-8859-3"
            Case "ISO 8859-4 (Latin-4)"
                GetAbbrevCharset = "ISO-8859-4"
            Case "ISO 8859-5 (Cyrillic)"
                GetAbbrevCharset = "ISO-8859-5"
            Case "ISO 8859-6 (arabic)"
                GetAbbrevCharset = "ISO-8859-6"
            Case "ISO 8859-7 (Greek)"
                GetAbbrevCharset = "ISO-8859-7"
            Case "ISO 8859-8 (Hebrew)"
                GetAbbrevCharset = "ISO-8859-8"
            Case "ISO 8859-9 (Latin-5)"
                GetAbbrevCharset = "ISO-8859-9"
            Case "ISO-8859-15 (Latin 9)"
                GetAbbrevCharset = "ISO-8859-15"
            Case "KOI8-R"
                GetAbbrevCharset = "KOI8-R"
            Case "Mac OS Arabic"
                GetAbbrevCharset = "x-mac-arabic"
            Case "Mac OS Croatian"
                GetAbbrevCharset = "x-mac-croatian"
            Case "Mac OS Cyrillic"
                GetAbbrevCharset = "x-mac-cyrillic"
            Case "Mac OS Farsi"
                GetAbbrevCharset = "x-mac-farsi"
            Case "Mac OS Greek"
                GetAbbrevCharset = "x-mac-greek"
            Case "Mac OS Hebrew"
                GetAbbrevCharset = "x-mac-hebrew"
            Case "Mac OS Icelandic"
                GetAbbrevCharset = "x-mac-icelandic"
            Case "Mac OS Latin-1"
                GetAbbrevCharset = "x-mac-latin1"
            Case "Mac OS Roman"
                ' The stored name "mac" pairs with "Mac OS Roman" in both directions; the other
                ' Mac entries use "x-mac-" names.
                GetAbbrevCharset = "mac"
            Case "Mac OS Romanian"
                GetAbbrevCharset = "x-mac-romanian"
            Case "Mac OS Thai"
                GetAbbrevCharset = "x-mac-thai"
            Case "Mac OS Turkish"
                GetAbbrevCharset = "x-mac-turkish"
            Case "Mac OS Ukrainian"
                GetAbbrevCharset = "x-mac-ukrainian"
            Case "Mac Romanian"
                ' "Mac Romanian" and "Mac OS Romanian" map to different stored names.
                ' GetLongCharset reverses each one separately.
                GetAbbrevCharset = "x-mac-centraleurroman"
            Case "Shift-JIS"
                GetAbbrevCharset = "Shift_JIS"
            Case "Thai"
                GetAbbrevCharset = "tis-620"
            Case "VISCII"
                GetAbbrevCharset = "VISCII"
            Case "Windows Arabic"
                GetAbbrevCharset = "windows-1256"
            Case "Windows Greek"
                GetAbbrevCharset = "windows-1253"
            Case "Windows Hebrew"
                GetAbbrevCharset = "windows-1255"
            Case "Windows Thai"
                GetAbbrevCharset = "windows-874"
            Case "Windows Turkish"
                GetAbbrevCharset = "windows-1254"
            Case Else
                GetAbbrevCharset = "US-ASCII"
        End Select
    End Function

    ''' <summary>
    ''' The reverse of GetAbbrevCharset: it turns a stored short name into the display text
    ''' Initialise uses to select the list entry. For example, "Big5" becomes "Traditional Chinese
    ''' (Big-5)", and GetAbbrevCharset turns that back into "Big5". An unknown or differently cased
    ''' stored name becomes "ASCII", which is then saved as "US-ASCII" on the next apply.
    ''' </summary>
    Private Function GetLongCharset(ByRef sCharset As String) As String
        Select Case sCharset
            Case "US-ASCII"
                GetLongCharset = "ASCII"
            Case "UTF-8"
                GetLongCharset = "UTF-8"
            Case "Big5"
                GetLongCharset = "Traditional Chinese (Big-5)"
            Case "GB2312"
                GetLongCharset = "Chinese (Simplified GB)"
            Case "x-cns11643-1"
                GetLongCharset = "CNS 11643 plane 1"
            Case "x-cns11643-2"
                GetLongCharset = "CNS 11643 plane 2"
            Case "windows-1250"
                GetLongCharset = "CP 1250 (Windows Latin-2)"
            Case "windows-1251"
                GetLongCharset = "CP 1251 (Windows Cyrillic)"
            Case "windows-1252"
                GetLongCharset = "CP 1252 (Windows Latin-1)"
            Case "windows-1257"
                GetLongCharset = "CP 1257 (Windows BalticRim)"
            Case "windows-1258"
                GetLongCharset = "CP 1258 (Windows Vietnamese)"
            Case "cp437"
                GetLongCharset = "CP 437"
            Case "cp850"
                GetLongCharset = "CP 850 (DOS Latin-1)"
            Case "cp864"
                GetLongCharset = "CP 864 (DOS Arabic)"
            Case "cp866"
                GetLongCharset = "CP 866"
            Case "cp874"
                GetLongCharset = "CP 874"
            Case "EUC-JP"
                GetLongCharset = "EUC-JP"
            Case "EUC-KR"
                GetLongCharset = "EUC-KR"
            Case "X-EUC-TW"
                GetLongCharset = "EUC-TW"
            Case "greek-ccitt"
                GetLongCharset = "Greek CCITT"
            Case "HZ-GB-2312"
                GetLongCharset = "HZ"
            Case "ISO-2022-JP"
                GetLongCharset = "ISO 2022-JP ('JIS')"
            Case "ISO-2022-KR"
                GetLongCharset = "ISO 2022-KR ('KSC')"
            Case "ISO_5428"
                GetLongCharset = "ISO 5428"
            Case "ISO-8859-1"
                GetLongCharset = "ISO 8859-1 (Latin-1)"
            Case "ISO-8859-2"
                GetLongCharset = "ISO 8859-2 (Latin-2)"
            Case "ISO-8859-3"
                GetLongCharset = "ISO 8859-3 (Latin-3)"
            Case "ISO-8859-3"
                GetLongCharset = "ISO 8859-3 (Latin-3)"
            Case "ISO-8859-4"
                GetLongCharset = "ISO 8859-4 (Latin-4)"
            Case "ISO-8859-5"
                GetLongCharset = "ISO 8859-5 (Cyrillic)"
            Case "ISO-8859-6"
                GetLongCharset = "ISO 8859-6 (arabic)"
            Case "ISO-8859-7"
                GetLongCharset = "ISO 8859-7 (Greek)"
            Case "ISO-8859-8"
                GetLongCharset = "ISO 8859-8 (Hebrew)"
            Case "ISO-8859-9"
                GetLongCharset = "ISO 8859-9 (Latin-5)"
            Case "ISO-8859-15"
                GetLongCharset = "ISO-8859-15 (Latin 9)"
            Case "KOI8-R"
                GetLongCharset = "KOI8-R"
            Case "x-mac-arabic"
                GetLongCharset = "Mac OS Arabic"
            Case "x-mac-croatian"
                GetLongCharset = "Mac OS Croatian"
            Case "x-mac-cyrillic"
                GetLongCharset = "Mac OS Cyrillic"
            Case "x-mac-farsi"
                GetLongCharset = "Mac OS Farsi"
            Case "x-mac-greek"
                GetLongCharset = "Mac OS Greek"
            Case "x-mac-hebrew"
                GetLongCharset = "Mac OS Hebrew"
            Case "x-mac-icelandic"
                GetLongCharset = "Mac OS Icelandic"
            Case "x-mac-latin1"
                GetLongCharset = "Mac OS Latin-1"
            Case "mac"
                GetLongCharset = "Mac OS Roman"
            Case "x-mac-romanian"
                GetLongCharset = "Mac OS Romanian"
            Case "x-mac-thai"
                GetLongCharset = "Mac OS Thai"
            Case "x-mac-turkish"
                GetLongCharset = "Mac OS Turkish"
            Case "x-mac-ukrainian"
                GetLongCharset = "Mac OS Ukrainian"
            Case "x-mac-centraleurroman"
                GetLongCharset = "Mac Romanian"
            Case "Shift_JIS"
                GetLongCharset = "Shift-JIS"
            Case "tis-620"
                GetLongCharset = "Thai"
            Case "VISCII"
                GetLongCharset = "VISCII"
            Case "windows-1256"
                GetLongCharset = "Windows Arabic"
            Case "windows-1253"
                GetLongCharset = "Windows Greek"
            Case "windows-1255"
                GetLongCharset = "Windows Hebrew"
            Case "windows-874"
                GetLongCharset = "Windows Thai"
            Case "windows-1254"
                GetLongCharset = "Windows Turkish"
            ' This fallback selects the first list entry rather than leaving the list without a
            ' selection.
            Case Else
                GetLongCharset = "ASCII"
        End Select
    End Function

#End Region

End Class
