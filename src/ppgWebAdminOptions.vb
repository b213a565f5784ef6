' Loads and saves the web administration settings of one postoffice on one host through a single
' SystemOption object, reading and writing "WebAdmin-*" values in postoffice scope. Initialise
' pulls the host and postoffice from the data dictionary, sets numeric input rules, reads each
' value into the controls and sets which controls are enabled and visible. The control event
' handlers mark the page Dirty and cascade enabled states: the master enable box gates every
' feature box, and the mailbox and list boxes gate their limit fields. CanApplyChanges validates
' only the limits that are in effect, and ApplyChanges writes values back. Flags are stored as "1"
' or "0", and a mailbox size of "-1" means unlimited.
Imports Microsoft.Win32
Imports CylaTia.Administration

Public Class ppgWebAdminOptions
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Postoffice name taken from Data("postoffice") in Initialise; it is the Query for every
    ''' option read and write on this page.
    ''' </summary>
    Private msPostoffice As String
    ''' <summary>
    ''' Host name from Data("host"); it is used for option access and for the product version and
    ''' licence checks.
    ''' </summary>
    Private msHost As String

    ''' <summary>
    ''' Marks the page as changed so that the edit is picked up by ApplyChanges.
    ''' </summary>
    Private Sub chkBranding_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBranding.CheckStateChanged

        Dirty = True

    End Sub

    Private Sub chkDirectoryEntries_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDirectoryEntries.CheckStateChanged

        Dirty = True

    End Sub

    Private Sub chkDomains_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDomains.CheckStateChanged

        Dirty = True

    End Sub

    ''' <summary>
    ''' Master switch. It enables or disables every feature box, and through SetMailboxStatus and
    ''' SetListStatus the limit fields. The limit fields follow this box and not chkMailboxes or
    ''' chkLists, so turning it on enables them even when the feature box beneath is unchecked.
    ''' </summary>
    Private Sub chkEnableAdmin_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableAdmin.CheckStateChanged

        Dirty = True

        chkMailboxes.Enabled = chkEnableAdmin.Checked
        chkLists.Enabled = chkEnableAdmin.Checked
        chkDomains.Enabled = chkEnableAdmin.Checked
        chkDirectoryEntries.Enabled = chkEnableAdmin.Checked
        chkBranding.Enabled = chkEnableAdmin.Checked
        chkFooters.Enabled = chkEnableAdmin.Checked

        SetMailboxStatus(chkEnableAdmin.Checked)
        SetListStatus(chkEnableAdmin.Checked)

    End Sub

    ''' <summary>
    ''' Enables or disables the two list limit boxes along with the list editing box.
    ''' </summary>
    Private Sub chkLists_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLists.CheckStateChanged

        Dirty = True

        SetListStatus(chkLists.Checked)

    End Sub

    ''' <summary>
    ''' Always switches both list limit boxes together; the argument is only read.
    ''' </summary>
    Private Sub SetListStatus(ByRef bValue As Boolean)
        txtMaxListCount.Enabled = bValue
        txtMaxListMemberCount.Enabled = bValue
    End Sub

    ''' <summary>
    ''' Enables or disables the mailbox limit controls along with the mailbox editing box.
    ''' </summary>
    Private Sub chkMailboxes_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMailboxes.CheckStateChanged

        Dirty = True
        SetMailboxStatus(chkMailboxes.Checked)


    End Sub

    ''' <summary>
    ''' Switches the mailbox count box, both size radio buttons, the size box and the select-size
    ''' box as one group. The size box is enabled even when the unlimited radio is selected; only
    ''' the radio handlers tie it to the selection.
    ''' </summary>
    Private Sub SetMailboxStatus(ByRef bValue As Boolean)
        txtMaxMailboxes.Enabled = bValue
        optUnlimitedMailboxSize.Enabled = bValue
        optMaxMailboxKb.Enabled = bValue
        txtMaxMailboxSize.Enabled = bValue
        chkSelectMailboxSize.Enabled = bValue
    End Sub


    Private Sub chkSelectMailboxSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSelectMailboxSize.CheckStateChanged

        Dirty = True

    End Sub

    ''' <summary>
    ''' The order matters. The enabled states are set straight from WebAdmin-Enabled before the
    ''' feature boxes are read, because assigning Checked raises CheckStateChanged only when the
    ''' value actually changes, so the handlers cannot be relied on to set the initial state.
    ''' </summary>
    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))
        msPostoffice = CType(Data("postoffice"), String)
        msHost = CType(Data("host"), String)

        txtMaxMailboxes.ApplyCommonRestrictionSettings( _
            RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)


        txtMaxMailboxSize.ApplyCommonRestrictionSettings( _
            RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)

        txtMaxListCount.ApplyCommonRestrictionSettings( _
            RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
        txtMaxListMemberCount.ApplyCommonRestrictionSettings( _
            RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)


        ' One SystemOption is reused for every read. Host, scope and query are set once, and each
        ' later read changes only ValueName before calling GetOption.
        Dim oOption As New SystemOption
        With oOption
            .Host = msHost
            .SetHost()
            .Scope = SystemOption.SystemSettingScope.Postoffice
            .Query = msPostoffice
            .ValueName = "WebAdmin-Enabled"
            .GetOption()
        End With

        ' A flag counts as on only when its value, trimmed, is exactly "1". Nothing, "", "0" and
        ' "true" all give False, and the same test is used for every flag below.
        Dim bEnabled As Boolean = (Not oOption.Value Is Nothing AndAlso oOption.Value.Trim = "1")

        chkEnableAdmin.Checked = bEnabled
        chkMailboxes.Enabled = bEnabled
        SetMailboxStatus(bEnabled)
        chkLists.Enabled = bEnabled
        SetListStatus(bEnabled)
        chkDomains.Enabled = bEnabled
        chkDirectoryEntries.Enabled = bEnabled
        chkBranding.Enabled = bEnabled
        chkFooters.Enabled = bEnabled

        Dim iMailboxSize As Int32

        With oOption
            .ValueName = "WebAdmin-CanEditMailboxes"
            .GetOption()
            chkMailboxes.Checked = (Not .Value Is Nothing AndAlso .Value.Trim = "1")

            .ValueName = "WebAdmin-MaxMailboxes"
            .GetOption()
            txtMaxMailboxes.Text = .Value

            ' The default mailbox size in KB decides the radio choice.
            .ValueName = "WebAdmin-DefaultMailboxSize"
            .GetOption()

            ' A missing or empty value falls back to the quota from GetDefaultMailboxQuota(""). A
            ' result of -1 selects unlimited; any other number selects the KB radio and fills the
            ' box, e.g. "2048" checks optMaxMailboxKb and shows "2048". Int32.Parse throws on
            ' non-numeric text, and nothing in this method catches it.
            iMailboxSize = -1
            If String.IsNullOrEmpty(.Value) Then
                iMailboxSize = modConfig.GetDefaultMailboxQuota("")
            Else
                iMailboxSize = Int32.Parse(.Value)
            End If

            If iMailboxSize = -1 Then
                optUnlimitedMailboxSize.Checked = True
            Else
                optMaxMailboxKb.Checked = True
                txtMaxMailboxSize.Text = CStr(iMailboxSize)
            End If
            ' Assigning False to a box that is already unchecked raises no CheckStateChanged, so
            ' the mailbox limit boxes are disabled here explicitly.
            If chkMailboxes.Checked = False Then SetMailboxStatus(False)


            .ValueName = "WebAdmin-CanEditMailboxSize"
            .GetOption()
            chkSelectMailboxSize.Checked = (Not .Value Is Nothing AndAlso .Value.Trim = "1")

            .ValueName = "WebAdmin-CanEditLists"
            .GetOption()
            chkLists.Checked = (Not .Value Is Nothing AndAlso .Value.Trim = "1")
            ' Same reason as for mailboxes: an unchecked box that stays unchecked raises no event,
            ' so the list limits are disabled here directly.
            If chkLists.Checked = False Then SetListStatus(False)
            .ValueName = "WebAdmin-MaxLists"
            .GetOption()
            txtMaxListCount.Text = .Value

            .ValueName = "WebAdmin-MaxListMembers"
            .GetOption()
            txtMaxListMemberCount.Text = .Value

            .ValueName = "WebAdmin-CanEditDomains"
            .GetOption()
            chkDomains.Checked = (Not .Value Is Nothing AndAlso .Value.Trim = "1")

            .ValueName = "WebAdmin-CanEditDirectoryEntries"
            .GetOption()
            chkDirectoryEntries.Checked = (Not .Value Is Nothing AndAlso .Value.Trim = "1")

            .ValueName = "WebAdmin-CanEditFooter"
            .GetOption()
            chkFooters.Checked = (Not .Value Is Nothing AndAlso .Value.Trim = "1")

        End With

        ' The trim means a value of only spaces also gets the default of 10. The mailbox size box
        ' has no such fallback.
        If String.IsNullOrEmpty(txtMaxMailboxes.Text.Trim()) Then
            ' Fallback, the system option exists but has no value!
            txtMaxMailboxes.Text = "10"
        End If

        If String.IsNullOrEmpty(txtMaxListCount.Text.Trim()) Then
            ' Fallback, the system option exists but has no value!
            txtMaxListCount.Text = "10"
        End If

        If String.IsNullOrEmpty(txtMaxListMemberCount.Text.Trim()) Then
            ' Fallback, the system option exists but has no value!
            txtMaxListMemberCount.Text = "10"
        End If


        ' Hide "enterprise" options that are only available with 3.0 or later versions
        If (modConfig.GetCylaTiaProductVersion(msHost) >= 3) Then
            ' Branding needs product version 3 or later, and directory entries also need the
            ' enterprise licence. Hidden boxes are skipped by ApplyChanges, so older hosts never
            ' have these values written.
            chkBranding.Visible = True
            chkDirectoryEntries.Visible = modLicense.IsEnterpriseInstalled(msHost)

            ' Repeats the host, scope and query setup on the same object; only the new ValueName
            ' changes what is read.
            With oOption
                .Host = msHost
                .SetHost()
                .Scope = SystemOption.SystemSettingScope.Postoffice
                .Query = msPostoffice

                .ValueName = "WebAdmin-Branding"
                .GetOption()
                chkBranding.Checked = (Not .Value Is Nothing AndAlso .Value.Trim = "1")
            End With
        Else
            ' On hosts older than version 3, both boxes are hidden whatever values were read
            ' above.
            chkBranding.Visible = False
            chkDirectoryEntries.Visible = False
        End If

        ' Hide "Enterprise" only options such as footers
        If (modConfig.GetCylaTiaProductVersion(msHost) >= 8) And (modLicense.IsEnterpriseInstalled(msHost)) Then

            ' Footers need version 8 or later and the enterprise licence. The non-short-circuit
            ' And calls both checks every time.
            chkFooters.Visible = True
        Else

            chkFooters.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' The two radio buttons each raise CheckedChanged when the selection moves, and both handlers
    ''' leave the size box enabled only for the KB option.
    ''' </summary>
    Private Sub optMaxMailboxKb_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optMaxMailboxKb.CheckedChanged

        Dirty = True
        txtMaxMailboxSize.Enabled = optMaxMailboxKb.Checked

    End Sub

    Private Sub optUnlimitedMailboxSize_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optUnlimitedMailboxSize.CheckedChanged

        Dirty = True
        txtMaxMailboxSize.Enabled = Not optUnlimitedMailboxSize.Checked

    End Sub

    ''' <summary>
    ''' Only fields that ApplyChanges will save are validated. The non-short-circuit And makes every
    ''' applicable Validate run, so all invalid boxes are flagged at once. For example, a bad
    ''' mailbox count still lets the list boxes be checked, and the result is False.
    ''' </summary>
    Protected Overrides Function CanApplyChanges() As Boolean
        Dim bIsOk As Boolean = True

        If chkEnableAdmin.Checked = True And chkMailboxes.Checked = True Then
            bIsOk = txtMaxMailboxes.Validate(Nothing) And bIsOk
            If optMaxMailboxKb.Checked = True Then
                bIsOk = txtMaxMailboxSize.Validate(Nothing) And bIsOk
            End If

        End If

        If chkEnableAdmin.Checked = True And chkLists.Checked = True Then
            bIsOk = (txtMaxListCount.Validate(Nothing) And txtMaxListMemberCount.Validate(Nothing)) And bIsOk
        End If

        Return bIsOk
    End Function

    ''' <summary>
    ''' Success is set only on failure; otherwise it keeps the value the caller passed in.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            Dim oOption As New SystemOption

            With oOption
                .Host = msHost
                .SetHost()
                .Query = msPostoffice
                .Scope = SystemOption.SystemSettingScope.Postoffice

                .ValueName = "WebAdmin-Enabled"
                .Value = IIf(chkEnableAdmin.Checked, "1", "0")
                .SetOption()

                ' When admin is off, only WebAdmin-Enabled="0" is written, so the stored feature
                ' values from before are kept for when it is turned back on.
                If chkEnableAdmin.Checked() = True Then
                    .ValueName = "WebAdmin-CanEditMailboxes"
                    .Value = IIf(chkMailboxes.Checked, "1", "0")
                    .SetOption()

                    ' The mailbox limits are saved only while mailbox editing is allowed, which
                    ' matches the fields that CanApplyChanges validated.
                    If (chkMailboxes.Checked = True) Then
                        .ValueName = "WebAdmin-MaxMailboxes"
                        .Value = txtMaxMailboxes.Text
                        .SetOption()

                        .Scope = SystemOption.SystemSettingScope.Postoffice
                        .ValueName = "WebAdmin-DefaultMailboxSize"
                        ' "-1" for unlimited is the same value that Initialise turns back into the
                        ' unlimited radio.
                        .Value = IIf(optMaxMailboxKb.Checked, txtMaxMailboxSize.Text, "-1")
                        .SetOption()

                        .ValueName = "WebAdmin-CanEditMailboxSize"
                        .Value = IIf(chkSelectMailboxSize.Checked, "1", "0")
                        .SetOption()
                    End If

                    .ValueName = "WebAdmin-CanEditLists"
                    .Value = IIf(chkLists.Checked, "1", "0")
                    .SetOption()

                    ' Unlike the mailbox limits, the list limits are written whenever admin is
                    ' enabled, even if chkLists is unchecked and they were not validated.
                    .ValueName = "WebAdmin-MaxLists"
                    .Value = txtMaxListCount.Text
                    .SetOption()

                    .ValueName = "WebAdmin-MaxListMembers"
                    .Value = txtMaxListMemberCount.Text
                    .SetOption()

                    .ValueName = "WebAdmin-CanEditDomains"
                    .Value = IIf(chkDomains.Checked, "1", "0")
                    .SetOption()

                    ' Visibility was set in Initialise from the host version and licence, so
                    ' hidden options are left untouched on the host.
                    If chkDirectoryEntries.Visible() = True Then
                        .ValueName = "WebAdmin-CanEditDirectoryEntries"
                        .Value = IIf(chkDirectoryEntries.Checked, "1", "0")
                        .SetOption()
                    End If

                    If chkBranding.Visible() = True Then
                        .ValueName = "WebAdmin-Branding"
                        .Value = IIf(chkBranding.Checked, "1", "0")
                        .SetOption()
                    End If

                    If chkFooters.Visible() = True Then
                        .ValueName = "WebAdmin-CanEditFooter"
                        .Value = IIf(chkFooters.Checked, "1", "0")
                        .SetOption()
                    End If

                End If
            End With
        Catch ex As Exception
            ' Any exception stops the remaining writes; values already written by SetOption stay
            ' written. The error is reported and the apply is marked as failed.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    ''' <summary>
    ''' Also raised when Initialise assigns Text, whenever the new text differs from the current
    ''' one.
    ''' </summary>
    Private Sub txtMaxListCount_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxListCount.TextChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Lets through only digits, Backspace and Enter. The Keys values D0 to D9 (48 to 57), Back (8)
    ''' and Return (13) equal the matching character codes, so for example 'a' (97) is blocked and
    ''' '5' (53) passes. A blocked key is turned into Chr(0) and marked Handled, so nothing is
    ''' inserted.
    ''' </summary>
    Private Sub txtMaxListCount_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxListCount.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If ((KeyAscii < System.Windows.Forms.Keys.D0) Or (KeyAscii > System.Windows.Forms.Keys.D9)) And KeyAscii <> System.Windows.Forms.Keys.Back And KeyAscii <> System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If


    End Sub

    Private Sub txtMaxListMemberCount_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxListMemberCount.TextChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Same digit filter as txtMaxListCount_KeyPress.
    ''' </summary>
    Private Sub txtMaxListMemberCount_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxListMemberCount.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If ((KeyAscii < System.Windows.Forms.Keys.D0) Or (KeyAscii > System.Windows.Forms.Keys.D9)) And KeyAscii <> System.Windows.Forms.Keys.Back And KeyAscii <> System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtMaxMailboxes_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxMailboxes.TextChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Same digit filter as txtMaxListCount_KeyPress.
    ''' </summary>
    Private Sub txtMaxMailboxes_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxMailboxes.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If ((KeyAscii < System.Windows.Forms.Keys.D0) Or (KeyAscii > System.Windows.Forms.Keys.D9)) And KeyAscii <> System.Windows.Forms.Keys.Back And KeyAscii <> System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtMaxMailboxSize_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxMailboxSize.TextChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Same digit filter as txtMaxListCount_KeyPress. It gives no upper bound; the size range is
    ''' left to Validate in CanApplyChanges.
    ''' </summary>
    Private Sub txtMaxMailboxSize_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxMailboxSize.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If ((KeyAscii < System.Windows.Forms.Keys.D0) Or (KeyAscii > System.Windows.Forms.Keys.D9)) And KeyAscii <> System.Windows.Forms.Keys.Back And KeyAscii <> System.Windows.Forms.Keys.Return Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Uses CheckedChanged rather than CheckStateChanged; for a two-state box both are raised on
    ''' each toggle.
    ''' </summary>
    Private Sub chkFooters_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFooters.CheckedChanged

        Dirty = True
    End Sub
End Class
