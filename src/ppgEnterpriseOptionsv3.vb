''' <summary>
''' A property page that loads one host's webmail and server options into check boxes, a
''' filter-limit box and character set and time zone lists, then writes them back. Initialise reads
''' every value for the host named in Data("host") and shows or hides controls by whether Enterprise
''' is installed, the product version and the edition number. Each control's change handler only
''' sets Dirty. CanApplyChanges checks the filter limit before ApplyChanges writes the settings one
''' by one through modConfig. Character sets are stored under short names and shown under long
''' labels, and GetLongCharset and GetAbbrevCharset translate between the two.
''' </summary>
Friend Class ppgEnterpriseOptionsv3
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Cleared by Initialise; ApplyChanges shows its restart warning only when this is True after
    ''' all writes succeed.
    ''' </summary>
    Dim mbIISRestartNeeded As Boolean

    ' The current CylaTia host or server being administered
    Dim msHost As String

    Private Sub chkActivityViewer_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkActivityViewer.CheckStateChanged
        ' Marks the page changed. ApplyChanges writes the state of every control, not just the one
        ' that fired, apart from the version and visibility checks it makes.
        Dirty = True
    End Sub

    Private Sub chkAllowPOPConnector_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAllowPOPConnector.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkAllowRedirection_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAllowRedirection.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkAutoresponder_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoresponder.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkFilters_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFilters.CheckStateChanged
        ' Keeps the limit box enabled only while filters are on, as Initialise does.
        ' CanApplyChanges and ApplyChanges also ignore the limit when filters are off.
        Dirty = True
        'Stops enable/disable backcolor problem
        txtFilterLimit.Enabled = chkFilters.Checked
    End Sub




    Private Sub chkPublishResources_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPublishResources.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkShares_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShares.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkSpamProtection_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSpamProtection.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkUseDisplayName_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseDisplayName.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkUsePasswords_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUsePasswords.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkWhitelist_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkWhitelist.CheckStateChanged
        Dirty = True
    End Sub


    ''' <summary>
    ''' Needs a "host" key in Data. The Dictionary indexer throws KeyNotFoundException if it is
    ''' missing, before any control is filled.
    ''' </summary>
    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        mbIISRestartNeeded = False

        ' Every later read here and every write in ApplyChanges uses this host, so it must be set
        ' before any modConfig call.
        msHost = Data("host")

        'Set up validation
        txtFilterLimit.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, Me.ErrorProvider)
        ' With the positive-integer restriction, this bounds the limit to whole numbers up to 100.
        ' Validate in CanApplyChanges checks those bounds.
        txtFilterLimit.MaximumValue = 100

        ' config component
        ' Init
        Dim bEnterpriseInstalled As Boolean = modLicense.IsEnterpriseInstalled(msHost)
        Dim ltSKUEdition As CylaTiaEdition
        ' Edition and version are read once here and drive visibility below. Enterprise alone
        ' gates filters, shares and resources. Activity Viewer also needs version 4 or more,
        ' Blacklist version 5 or more, and several options need an edition value of at least 200.
        Dim lProductVersion As Integer = modConfig.GetCylaTiaProductVersion(msHost)

        ltSKUEdition = modLicense.GetCylaTiaEdition(msHost)

        ' Filters
        chkFilters.Visible = bEnterpriseInstalled
        lblFilter.Visible = bEnterpriseInstalled
        txtFilterLimit.Visible = bEnterpriseInstalled

        chkShares.Visible = bEnterpriseInstalled

        ' Resources

        chkPublishResources.Visible = bEnterpriseInstalled

        ' Activity Viewer
        chkActivityViewer.Visible = bEnterpriseInstalled And lProductVersion >= 4


        'BlackList
        chkBlacklist.Visible = bEnterpriseInstalled And lProductVersion >= 5

        ' Starter ONLY
        chkAllowPOPConnector.Visible = ltSKUEdition >= 200
        ' Each getter returns an integer in which only 1 counts as on, so 0 and 2 both leave the
        ' box unchecked. Setting Checked raises the change handler when the value differs, so
        ' loading can itself set Dirty.
        chkAllowPOPConnector.Checked = modConfig.GetPOPRetrievalEnabled(msHost) = 1
        chkAllowRedirection.Visible = ltSKUEdition >= 200
        ' Hidden boxes are still loaded, and ApplyChanges writes them back unchanged, so the
        ' stored values survive a save.
        chkAllowRedirection.Checked = modConfig.GetRedirectionEnabled(msHost) = 1

        ' Enterprise and Advanced and Starter
        chkAutoresponder.Visible = ltSKUEdition >= 200
        chkAutoresponder.Checked = modConfig.GetWebMailAutoResponderEnabled(msHost) = 1

        ' These two boxes are never hidden here, so every edition shows them.
        chkUseDisplayName.Checked = modConfig.GetUseDisplayName(msHost) = 1
        chkUsePasswords.Checked = modConfig.GetUsePasswords(msHost) = 1


        chkSpamProtection.Visible = ltSKUEdition >= 200

        ' Loaded even when hidden below edition 200; ApplyChanges writes it back whenever the
        ' product version is 3 or more.
        chkSpamProtection.Checked = modConfig.GetUseSpamProtection(msHost) = 1

        chkFilters.Checked = modConfig.GetUseFilters(msHost) = 1
        ' Repeats the handler's Enabled rule, because the handler does not run when the loaded
        ' value equals the box's current state.
        txtFilterLimit.Enabled = chkFilters.Checked
        txtFilterLimit.Text = modConfig.GetFilterLimit(msHost)

        chkShares.Checked = modConfig.GetUseShares(msHost) = 1

        chkPublishResources.Checked = modConfig.GetPublishResources(msHost) = 1

        chkWhitelist.Visible = ltSKUEdition >= 200
        ' The "Whitelist" and "Blacklist" key strings must match the ones passed to
        ' SetLongWebmailOption in ApplyChanges.
        chkWhitelist.Checked = modConfig.GetLongWebmailOption(msHost, "Whitelist", 0) = 1
        chkBlacklist.Checked = modConfig.GetLongWebmailOption(msHost, "Blacklist", 0) = 1

        ' VB's And does not short-circuit, so GetActivityViewer is always called. A hidden box
        ' always ends up unchecked, and ApplyChanges then skips writing it.
        chkActivityViewer.Checked = chkActivityViewer.Visible And modConfig.GetActivityViewer(msHost) = 1

        ' Charset
        With Me.cboCharacterset
            ' Each label must match a value returned by GetLongCharset exactly, because the stored
            ' charset is selected by setting Text to that label.
            .Items.Add("ASCII")
            .Items.Add("UTF-8")
            .Items.Add("Traditional Chinese (Big-5)")
            .Items.Add("Chinese (Simplified GB)")
            .Items.Add("CNS 11643 plane 1")
            .Items.Add("CNS 11643 plane 2")
            .Items.Add("CP 1250 (Windows Latin-2)")
            .Items.Add("CP 1251 (Windows Cyrillic)")
            .Items.Add("CP 1252 (Windows Latin-1)")
            .Items.Add("CP 1257 (Windows BalticRim)")
            .Items.Add("CP 1258 (Windows Vietnamese)")
            .Items.Add("CP 437")
            .Items.Add("CP 850 (DOS Latin-1)")
            .Items.Add("CP 864 (DOS Arabic)")
            .Items.Add("CP 866")
            .Items.Add("CP 874")
            .Items.Add("EUC-JP")
            .Items.Add("EUC-KR")
            .Items.Add("EUC-TW")
            .Items.Add("Greek CCITT")
            .Items.Add("HZ")
            .Items.Add("ISO 2022-JP ('JIS')")
            .Items.Add("ISO 2022-KR ('KSC')")
            .Items.Add("ISO 5428")
            .Items.Add("ISO 8859-1 (Latin-1)")
            .Items.Add("ISO 8859-2 (Latin-2)")
            .Items.Add("ISO 8859-3 (Latin-3)")
            .Items.Add("ISO 8859-3 (Latin-3)")
            .Items.Add("ISO 8859-4 (Latin-4)")
            .Items.Add("ISO 8859-5 (Cyrillic)")
            .Items.Add("ISO 8859-6 (arabic)")
            .Items.Add("ISO 8859-7 (Greek)")
            .Items.Add("ISO 8859-8 (Hebrew)")
            .Items.Add("ISO 8859-9 (Latin-5)")
            .Items.Add("ISO-8859-15 (Latin 9)")
            .Items.Add("KOI8-R")
            .Items.Add("Mac OS Arabic")
            .Items.Add("Mac OS Croatian")
            .Items.Add("Mac OS Cyrillic")
            .Items.Add("Mac OS Farsi")
            .Items.Add("Mac OS Greek")
            .Items.Add("Mac OS Hebrew")
            .Items.Add("Mac OS Icelandic")
            .Items.Add("Mac OS Latin-1")
            .Items.Add("Mac OS Roman")
            .Items.Add("Mac OS Romanian")
            .Items.Add("Mac OS Thai")
            .Items.Add("Mac OS Turkish")
            .Items.Add("Mac OS Ukrainian")
            .Items.Add("Mac Romanian")
            .Items.Add("Shift-JIS")
            .Items.Add("Thai")
            .Items.Add("VISCII")
            .Items.Add("Windows Arabic")
            .Items.Add("Windows Greek")
            .Items.Add("Windows Hebrew")
            .Items.Add("Windows Thai")
            .Items.Add("Windows Turkish")
        End With

        ' Timezones
        AddTimeZonesToComboBox(Me.cboTimezone)

        Try
            ' A stored name is turned into its label, e.g. "windows-1252" becomes "CP 1252
            ' (Windows Latin-1)". Names not in the table show as "UTF-8". If reading the setting
            ' throws, the first item, ASCII, is selected.
            Me.cboCharacterset.Text = GetLongCharset(modConfig.GetDefaultCharacterset(msHost))
        Catch ex As Exception
            Me.cboCharacterset.SelectedIndex = 0
        End Try

        ' Display timezone
        Try
            ' The stored ID is turned into its display name. If reading or converting throws, the
            ' first time zone in the list is selected.
            Me.cboTimezone.Text = (GetTimeZoneDisplayNameFromID(modConfig.GetDefaultTimezone(msHost)))
        Catch ex As Exception
            Me.cboTimezone.SelectedIndex = 0
        End Try

    End Sub

    ''' <summary>
    ''' Result starts True and is ANDed with each check, so adding more checks keeps the same
    ''' pattern.
    ''' </summary>
    Protected Overrides Function CanApplyChanges() As Boolean
        Dim Result As Boolean = True

        If chkFilters.Checked = True Then
            ' The limit is checked only while filters are on; a leftover bad value in the disabled
            ' box does not block applying, and ApplyChanges skips writing it.
            Result = txtFilterLimit.Validate(Nothing) And Result
        End If

        Return Result
    End Function

    ''' <summary>
    ''' Writes happen one after another. An exception stops the rest, and the values written before
    ''' it stay saved. Failures go to ReportSnapInException and set Success to False.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)


        Try
            ' IIf turns each box into 1 or 0, the values the getters in Initialise treat as off
            ' and on. POP and redirection are written for every edition, even while hidden.
            modConfig.SetPOPRetrievalEnabled(IIf(chkAllowPOPConnector.Checked, 1, 0), msHost)
            modConfig.SetRedirectionEnabled(IIf(chkAllowRedirection.Checked, 1, 0), msHost)


            modConfig.SetWebMailAutoresponderEnabled(IIf(chkAutoresponder.Checked, 1, 0), msHost)
            modConfig.SetUseDisplayName(IIf(chkUseDisplayName.Checked, 1, 0), msHost)
            modConfig.SetUsePasswords(IIf(chkUsePasswords.Checked, 1, 0), msHost)
            ' Both lists go through the same generic option setter, told apart only by the key
            ' string.
            modConfig.SetLongWebmailOption(IIf(chkWhitelist.Checked, 1, 0), msHost, "Whitelist")
            modConfig.SetLongWebmailOption(IIf(chkBlacklist.Checked, 1, 0), msHost, "Blacklist")

            modConfig.SetUseFilters(IIf(chkFilters.Checked, 1, 0), msHost)
            ' CInt depends on the text having passed validation. An empty or non-numeric value
            ' throws into the catch below, and the writes after it are skipped.
            If chkFilters.Checked Then modConfig.SetFilterLimit(CInt(txtFilterLimit.Text), msHost)

            ' Enterprise options only
            If modConfig.GetCylaTiaProductVersion(msHost) >= 3 Then
                ' This block reads the product version from the host again instead of using the
                ' value Initialise read. Shares, spam protection and resources are written
                ' whenever the version is 3 or more, even if their boxes are hidden.
                modConfig.SetUseShares(IIf(chkShares.Checked, 1, 0), msHost)
                modConfig.SetUseSpamProtection(IIf(chkSpamProtection.Checked, 1, 0), msHost)
                modConfig.SetPublishResources(IIf(chkPublishResources.Checked, 1, 0), msHost)
                ' When the box is hidden, the stored Activity Viewer value is left as it was
                ' rather than overwritten with the forced-unchecked state.
                If chkActivityViewer.Visible Then
                    modConfig.SetActivityViewer(IIf(chkActivityViewer.Checked, 1, 0), msHost)
                End If
            End If

            'Save settings
            modConfig.SetDefaultTimezone(GetTimeZoneIDFromDisplayName(Me.cboTimezone.Text), msHost)
            ' Turns the label back into a short name, e.g. "Mac OS Roman" gives "mac". Text
            ' matching no label is stored as typed.
            modConfig.SetDefaultCharacterset(GetAbbrevCharset(cboCharacterset.Text), msHost)

            ' Shown only after every write above has succeeded, since any exception jumps straight
            ' to the catch.
            If mbIISRestartNeeded Then
                ' Prompt for IIS restart
                ShowMessageboxForPropertyPage(Me.Page, "The changes you have made require any website using webmail to be stopped and started before they become active.", "Warning", _
                   MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            ' Success is only ever set to False here; on success it keeps the value the caller
            ' passed in.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            ' Lets the caller see that some settings may be saved and others not.
            Success = False
        End Try


    End Sub

    ''' <summary>
    ''' Filters keystrokes only. Pasted text does not raise KeyPress, so CanApplyChanges still has
    ''' to validate the box.
    ''' </summary>
    Private Sub txtFilterLimit_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFilterLimit.KeyPress
        ' This ensures only numbers can be typed into this text box
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Keys.D0 to Keys.D9 are 48 to 57, the same codes as the characters '0' to '9'. Keys.Enter
        ' is 13, carriage return, and 8 is backspace. For example '7' (55) passes and 'a' (97) is
        ' zeroed.
        If (KeyAscii < Keys.D0 Or KeyAscii > Keys.D9) And KeyAscii <> Keys.Enter And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        ' A rejected key becomes Chr(0), and Handled = True stops it from reaching the box.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Maps a stored charset name to its list label. Select Case takes the first matching Case, so
    ''' order only matters for repeated keys. Any other name, including Nothing or an empty string,
    ''' gives "UTF-8", so Initialise never leaves the list on an unknown entry.
    ''' </summary>
    Private Function GetLongCharset(ByRef sCharset As String) As String

        ' Keys are compared as exact strings, so a stored name differing only in letter case from
        ' an entry may fall through to Case Else.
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
            Case Else
                GetLongCharset = "UTF-8"
        End Select

    End Function

    ''' <summary>
    ''' The inverse of GetLongCharset, used only when saving. Each label added in Initialise needs a
    ''' Case here, or its label text is stored as the charset name.
    ''' </summary>
    Private Function GetAbbrevCharset(ByRef sCharset As String) As String

        ' Labels come from the list items, so a new item needs entries in both tables to survive a
        ' save and reload.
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
                ' Unknown labels pass through unchanged instead of falling back to UTF-8 as
                ' GetLongCharset does, so a short name typed into the box saves and loads
                ' correctly.
                GetAbbrevCharset = sCharset
        End Select

    End Function


    Private Sub cboCharacterset_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCharacterset.SelectedIndexChanged
        ' Also fires when Initialise selects the stored charset, not just on user changes.
        Dirty = True
    End Sub

    Private Sub cboTimezone_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboTimezone.SelectedIndexChanged
        ' Also fires when Initialise selects the stored time zone or falls back to the first
        ' entry.
        Dirty = True
    End Sub

    Private Sub chkBlacklist_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBlacklist.CheckedChanged
        ' Uses CheckedChanged rather than CheckStateChanged like the other boxes; for a two-state
        ' box both fire on each toggle.
        Dirty = True
    End Sub

    Private Sub txtFilterLimit_TextChanged(sender As Object, e As EventArgs) Handles txtFilterLimit.TextChanged
        ' Also fires when Initialise loads the stored limit, and on each accepted keystroke.
        Dirty = True
    End Sub
End Class
