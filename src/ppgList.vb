' Provides a property page that creates a new mailing list or edits an existing one on a
' postoffice on a given host. Initialise reads the list, postoffice and host from the page data,
' fills the choice boxes and the domain list, and then either marks the page as new or loads the
' list, its address mapping and its campaign-tracking option into the controls. Each change
' handler sets Dirty, and some also set mbDoRefresh so that ApplyChanges refreshes the subject
' once afterwards. CanApplyChanges runs the name and moderator validators. ApplyChanges then
' either adds the list, its option and its mapping, or rereads the list and writes it back with
' EditList, updating the mapping and the option and moving members when the name changed.
Partial Friend Class ppgList
    Inherits GenericPropertyPageControl

#Region "Declarations"
    ''' <summary>
    ''' Holds the current list name. It is null or empty when Initialise runs for a new list, and it
    ''' is replaced by the entered name after each add or edit, so a later apply treats that name as
    ''' the current one.
    ''' </summary>
    Private msList As String
    Private msAccount As String
    ''' <summary>
    ''' Chooses the add or edit path in ApplyChanges and controls whether ValidateListName checks
    ''' for existing mappings. It stays true until AddList succeeds.
    ''' </summary>
    Private mbNew As Boolean
    Private msHost As String
    ''' <summary>
    ''' Set by changes to the disabled box, the tracking box, the description and the name.
    ''' ApplyChanges calls RefreshSubject once when it is set and then clears it.
    ''' </summary>
    Private mbDoRefresh As Boolean
    ''' <summary>
    ''' Holds the SMTP address, without brackets, that the list was mapped to when it was loaded or
    ''' last saved. The edit path wraps it as the old address so that EditMapping can replace that
    ''' mapping.
    ''' </summary>
    Private msOriginalAddressMap As String
    ''' <summary>
    ''' Receives the List object used by the latest ApplyChanges.
    ''' </summary>
    Private _List As List = Nothing

#End Region

    Public Property List() As List
        Get
            Return _List
        End Get
        Protected Set(ByVal value As List)
            _List = value
        End Set
    End Property

    Private Sub cboPosting_Change()
        Me.Dirty = True
    End Sub
    Private Sub cboReplies_Change()
        Me.Dirty = True
    End Sub
    Private Sub cboDomain_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDomain.SelectedIndexChanged
        Me.Dirty = True
        Me.txtAddress.Text = Me.txtName.Text & "@" & Me.cboDomain.Text
    End Sub


    Private Sub cboFromAddress_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFromAddress.SelectedIndexChanged
        Me.Dirty = True
    End Sub


    Private Sub cboType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboType.SelectedIndexChanged
        Me.Dirty = True
    End Sub

    ''' <summary>
    ''' Disabled and tracking changes also request a subject refresh after apply.
    ''' </summary>
    Private Sub chkDisabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDisabled.CheckStateChanged
        Me.Dirty = True
        mbDoRefresh = True
    End Sub
    Private Sub chkListHelp_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkListHelp.CheckStateChanged
        Me.Dirty = True
    End Sub
    Private Sub chkTracking_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTracking.CheckStateChanged
        Me.Dirty = True
        mbDoRefresh = True
    End Sub

    ''' <summary>
    ''' The combo items and validators must be set up before any list values are loaded, because
    ''' loading selects items by index.
    ''' </summary>
    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        Dim lsHelp As String = ""

        ' Cleared at the start. Change handlers fired while the controls are filled below can set
        ' it again.
        Me.mbDoRefresh = False

        ' All three keys must be present, because the Dictionary indexer throws
        ' KeyNotFoundException for a missing key.
        msList = CStr(Data("list"))
        msAccount = CStr(Data("postoffice"))
        msHost = CStr(Data("host"))

        ' The order of these items matters: indexes 0 and 1 match the stored FromAddressMode
        ' values 0 and 1, and index 2 matches stored mode 3, both here and in ApplyChanges.
        Me.cboFromAddress.Items.Add("Moderator address")
        Me.cboFromAddress.Items.Add("List address (change envelope only)")
        Me.cboFromAddress.Items.Add("List address (change header and envelope)")

        ' The selected index is used directly as the stored ListType, so 0 is unmoderated and 1 is
        ' moderated.
        Me.cboType.Items.Add("Unmoderated")
        Me.cboType.Items.Add("Moderated")

        ' Hooks up the validators that CanApplyChanges triggers through Validate, with errors
        ' shown on the shared ErrorProvider.
        txtName.RestrictionFunction = AddressOf ValidateListName
        txtName.ErrorProvider = Me.ErrorProvider
        txtModerator.RestrictionFunction = AddressOf ValidateModerator
        txtModerator.ErrorProvider = Me.ErrorProvider

        ' The tracking box is shown only when an enterprise install is found and the installed
        ' product version is above 3. VB And evaluates both calls. The edit path saves the option
        ' only while the box is visible.
        If modLicense.IsEnterpriseInstalled(lsHelp) And modLicense.GetInstalledProductVersion() > 3 Then
            chkTracking.Visible = True
        Else
            chkTracking.Visible = False
        End If

        ' populate cboDomain
        Using loDomain As New Domain
            ' Binds the domain object to the host and postoffice, and resets every other
            ' searchable field to an empty string or -1 before the lookup.
            With loDomain
                .Host = msHost
                .SetHost()
                .AccountName = msAccount
                .DomainName = ""
                .Status = -1
                .DomainRedirectionStatus = -1
                .DomainRedirectionHosts = ""
                .RetainMode = -1
                .PollForMessages = -1
                .UpStreamHost = ""
                .PollInterval = -1
                .AliasMode = -1
                .AliasName = ""

            End With


            ' A return of 1 means a domain was found. Each pass adds the name and then resets the
            ' fields, so every FindNextDomain call starts from the same blank values. Any other
            ' first result shows an error and leaves the combo empty.
            If loDomain.FindFirstDomain() = 1 Then
                Do
                    Me.cboDomain.Items.Add(loDomain.DomainName)
                    With loDomain
                        .AccountName = msAccount
                        .DomainName = ""
                        .Status = -1
                        .DomainRedirectionStatus = -1
                        .DomainRedirectionHosts = ""
                        .RetainMode = -1
                        .PollForMessages = -1
                        .UpStreamHost = ""
                        .PollInterval = -1
                        .AliasMode = -1
                        .AliasName = ""

                    End With

                Loop While loDomain.FindNextDomain() = 1
            Else

                CylaTia.Administration.Console.modMain.ShowMessageboxForPropertyPage(Page, "Error loading domains for postoffice " & msAccount & " on server " & msHost, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If
        End Using
        ' Selecting a domain fires cboDomain_SelectedIndexChanged, which sets Dirty and rebuilds
        ' txtAddress.
        If cboDomain.Items.Count > 0 Then
            cboDomain.SelectedIndex = 0
        End If

        ' A missing list name means create mode: the defaults are the first type (unmoderated) and
        ' the first from-address choice (moderator).
        If String.IsNullOrEmpty(msList) Then
            Me.mbNew = True
            Me.MarkAsNew()

            Me.cboType.SelectedIndex = 0
            Me.cboFromAddress.SelectedIndex = 0

        Else

            ' Only the host, postoffice and ListName identify the list. The other fields are reset
            ' to an empty string or -1 before GetList fills them.
            Using loList As New List
                With loList
                    .Host = msHost
                    .SetHost()
                    .AccountName = Me.msAccount
                    .Description = ""
                    .FooterAnnotation = ""
                    .FooterAnnotationStatus = -1
                    .HeaderAnnotation = ""
                    .HeaderAnnotationStatus = -1
                    .HelpMessageFileStatus = -1
                    .ListAddress = ""
                    .ListName = msList
                    .ListStatus = -1
                    .ListType = -1
                    .ModeratorAddress = ""
                    .Password = ""
                    .SubScriptionMode = -1
                    .SubjectPrefix = ""
                    .SubjectPrefixStatus = -1
                    .SubjectSuffix = ""
                    .SubjectSuffixStatus = -1
                    .SubScriptionMode = -1
                    .UnsubscribeMessageFile = ""
                    .UnsubscribeMessageFileStatus = -1
                End With

                ' A zero result means the load failed. The sub exits with the controls only partly
                ' filled and mbNew left false.
                If loList.GetList() = 0 Then
                    modMain.ShowMessageboxForPropertyPage(Page, "Failed to load list", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub

                End If
                Me.txtName.Text = Me.msList
                Me.txtModerator.Text = modMain.GetMailboxFromAddress(loList.ModeratorAddress)
                ' A ListStatus of 1 leaves the list enabled, and any other value checks Disabled.
                ' A HelpMessageFileStatus of 0 clears the help box, and any other value checks it.
                Me.chkDisabled.Checked = Not (loList.ListStatus = 1)
                Me.chkListHelp.Checked = Not (loList.HelpMessageFileStatus = 0)
                ' The address comes from the list's source mapping. It is also remembered as the
                ' original so that a later apply can replace that mapping.
                txtAddress.Text = modMain.GetSourceMapping("LS", msList, msAccount, Me.msHost)
                Me.msOriginalAddressMap = Me.txtAddress.Text
                ' ListType must be 0 or 1, because cboType has two items. Any other value makes
                ' the SelectedIndex setter throw ArgumentOutOfRangeException.
                Me.cboType.SelectedIndex = CInt(loList.ListType)
                ' A stored mode 3 is shown as the third choice, while stored modes 0 and 1 map
                ' straight to their index.
                If loList.FromAddressMode = 3 Then
                    ' #a380 5-resenter
                    Me.cboFromAddress.SelectedIndex = 2
                Else
                    Me.cboFromAddress.SelectedIndex = CInt(loList.FromAddressMode)
                End If
                Me.txtDescription.Text = loList.Description
                Me.cboDomain.SelectedItem = CylaTia.Administration.modConfig.GetListItem(Me.txtAddress.Text, "@", 2)

                ' The tracking option is stored per list in the List scope, keyed
                ' "postoffice/list". A value of "1" checks the box, and any other value clears it.
                Using loOption As New SystemOption()
                    With loOption
                        .Scope = CoreOptionScope.List
                        .Query = Me.msAccount & "/" & Me.msList
                        .ValueName = "List-CampaignTracking"
                        .GetOption()

                        If .Value = "1" Then
                            Me.chkTracking.Checked = True
                        Else
                            Me.chkTracking.Checked = False
                        End If
                    End With
                End Using
            End Using

        End If


    End Sub
    ''' <summary>
    ''' Rejects an empty name, then a name that ValidName refuses. It then checks whether
    ''' name@domain is already mapped, but only for a new list or when the name differs beyond case.
    ''' For example, renaming "News" to "news" skips the check. In edit mode, a clash whose mapping
    ''' is this list's own "[LS:postoffice/list]" entry is still accepted.
    ''' </summary>
    Private Function ValidateListName(ByVal ListName As String) As RestrictedInputTextBox.ValidationResult
        Dim loRet As New RestrictedInputTextBox.ValidationResult
        Dim lsEmailAddress As String
        Dim lsOwningPostoffice As String = String.Empty
        Dim lsExistingMapping As String = String.Empty

        loRet.Valid = Not String.IsNullOrEmpty(ListName)

        If Not loRet.Valid Then
            loRet.Message = "You must enter a list name."
            Return loRet
        End If

        loRet.Valid = modMain.ValidName(ListName)
        If Not loRet.Valid Then
            loRet.Message = "Must be a valid list name."
            Return loRet
        End If

        ' Uses the domain selected at the time of validation, so changing the domain changes which
        ' address is checked.
        lsEmailAddress = ListName & "@" & Me.cboDomain.Text
        If mbNew OrElse Not msList.ToUpper = ListName.ToUpper Then
            loRet.Valid = Not AddressMap.SMTPMappingExists(lsEmailAddress, lsOwningPostoffice, lsExistingMapping, msHost)

            If Not mbNew And Not loRet.Valid Then ' These mappings exist in edit mode
                loRet.Valid = lsExistingMapping = "[LS:" & Me.msAccount & "/" & Me.msList & "]"
            End If
        End If
        If Not loRet.Valid Then
            loRet.Message = "The email address " & lsEmailAddress & " is already being used in postoffice " & lsOwningPostoffice & _
                " (mapped to: " & lsExistingMapping & ") and cannot be added as a list name."
        End If

        Return loRet

    End Function

    ''' <summary>
    ''' Rejects empty text, then checks the email format. The postmaster rule runs afterwards and,
    ''' when it triggers, replaces any earlier message.
    ''' </summary>
    Private Function ValidateModerator(ByVal Text As String) As RestrictedInputTextBox.ValidationResult
        Dim loRet As New RestrictedInputTextBox.ValidationResult
        loRet.Valid = Not String.IsNullOrEmpty(Text)

        If Not loRet.Valid Then
            loRet.Message = "You must enter a list owner."
            Return loRet
        End If


        loRet.Valid = modMain.ValidEmail(Text)
        If Not loRet.Valid Then
            loRet.Message = "You must enter a valid email address."
        End If

        ' The registry read defaults to 1, so the postmaster rule applies when the value is
        ' absent. The prefix test ignores case.
        If RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Connectors\LS", "Bounce Postmaster", 1, "") = 1 Then
            If Text.StartsWith("postmaster@", StringComparison.InvariantCultureIgnoreCase) Then
                loRet.Valid = False
                loRet.Message = "A postmaster address cannot be used as a moderator."
            End If
        End If

        Return loRet

    End Function


    ''' <summary>
    ''' Each Validate call sits on the left of a non-short-circuit And, so both boxes are always
    ''' validated and both can show their errors at once.
    ''' </summary>
    Protected Overrides Function CanApplyChanges() As Boolean
        Dim lbValid As Boolean = True

        lbValid = txtName.Validate(Nothing) And lbValid
        lbValid = txtModerator.Validate(Nothing) And lbValid

        Return lbValid

    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Dim liListHelp, liStatus, liResult, liFromMode As Integer
        Dim lsModeratorAddress As String
        Try
            Using loList As New List
                ' Create path: builds a list from the control values with fixed defaults, adds it,
                ' then saves the tracking option and creates the address mapping.
                If mbNew Then

                    msList = txtName.Text

                    With loList
                        .Host = msHost
                        .SetHost()
                        .AccountName = msAccount
                        .Description = txtDescription.Text
                        .FooterAnnotation = ""
                        .FooterAnnotationStatus = 0
                        .HeaderAnnotation = ""
                        .HeaderAnnotationStatus = 0
                        ' The list address is stored in "[SMTP:...]" bracket form, while the
                        ' original map is kept without brackets for the edit path to wrap.
                        .ListAddress = "[SMTP:" & txtName.Text & "@" & Me.cboDomain.Text & "]"
                        Me.msOriginalAddressMap = txtName.Text & "@" & Me.cboDomain.Text
                        .ListName = txtName.Text
                        .ListStatus = IIf(chkDisabled.Checked, 0, 1)
                        .ListType = cboType.SelectedIndex
                        .ModeratorAddress = "[SMTP:" & txtModerator.Text & "]"
                        .ReplyToMode = 0
                        .PostingMode = 0
                        .Password = ""
                        .HelpMessageFileStatus = IIf(chkListHelp.Checked, 1, 0)
                        .SubScriptionMode = 0
                        .SubjectPrefix = ""
                        .SubjectPrefixStatus = 0
                        .SubjectSuffix = ""
                        .SubjectSuffixStatus = 0
                        .SubScriptionMode = 0
                        .UnsubscribeMessageFile = ""
                        .UnsubscribeMessageFileStatus = 0

                        ' The third from-address choice is stored as mode 3, matching how
                        ' Initialise reads it back.
                        If Me.cboFromAddress.SelectedIndex = 2 Then
                            ' #a380
                            .FromAddressMode = 3
                        Else
                            .FromAddressMode = cboFromAddress.SelectedIndex
                        End If

                    End With

                    ' A zero result means the add failed. The sub exits before the option or
                    ' mapping is written, and mbNew stays true, so the next apply tries to add
                    ' again.
                    If loList.AddList() = 0 Then
                        modMain.ShowMessageboxForPropertyPage(Page, "Could not add list", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Success = False
                        Exit Sub
                    End If

                    ' save option
                    Using loOption As New SystemOption
                        With loOption
                            .Scope = CoreOptionScope.List
                            .Query = Me.msAccount & "/" & Me.msList
                            .ValueName = "List-CampaignTracking"
                            .Value = IIf(Me.chkTracking.Checked, "1", "0")
                            .SetOption()
                        End With
                    End Using

                    ' From here the page is in edit mode, so later applies go through GetList and
                    ' EditList.
                    Me.msList = Me.txtName.Text
                    Me.mbNew = False

                    ' Maps name@domain to this list through an "LS" mapping in this postoffice on
                    ' this host.
                    modMain.CreateMapping("LS", Me.txtName.Text & "@" & Me.cboDomain.Text, Me.msAccount, Me.msList, Me.msHost)

                Else

                    ' Sets only the identifying fields so that GetList fills in the rest. Those
                    ' loaded values are then passed back unchanged to EditList.
                    With loList
                        .Host = msHost
                        .SetHost()
                        .AccountName = msAccount
                        .Description = ""
                        .FooterAnnotation = ""
                        .FooterAnnotationStatus = -1
                        .HeaderAnnotation = ""
                        .HeaderAnnotationStatus = -1
                        .ListAddress = ""
                        .ListName = msList
                        .ListStatus = -1
                        .ListType = -1
                        .ModeratorAddress = ""
                    End With

                    If loList.GetList() = 0 Then
                        modMain.ShowMessageboxForPropertyPage(Page, "Could not load list: " & msList, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Success = False
                        Exit Sub
                    End If

                    ' The status and help flags are converted the same way as in the create path.
                    liStatus = IIf(chkDisabled.Checked, 0, 1)
                    liListHelp = IIf(chkListHelp.Checked, 1, 0)
                    lsModeratorAddress = "[SMTP:" & txtModerator.Text & "]"

                    liFromMode = cboFromAddress.SelectedIndex
                    ' Index 2 becomes mode 3, while indexes 0 and 1 pass through unchanged.
                    If liFromMode = 2 Then liFromMode = 3

                    ' EditList takes its arguments by position. The description, name, type,
                    ' status, moderator, address, help status and from mode come from the
                    ' controls, and everything else comes from the loaded list. Passing txtName
                    ' while the list was loaded as msList is what renames it.
                    liResult = loList.EditList(txtDescription.Text, loList.AccountName, txtName.Text,
                                                     cboType.SelectedIndex, liStatus, loList.HeaderAnnotationStatus,
                                                     loList.HeaderAnnotation, loList.FooterAnnotationStatus,
                                                     loList.FooterAnnotation, lsModeratorAddress,
                                                     "[SMTP:" & txtAddress.Text & "]",
                                                     loList.SubscribeMessageFileStatus,
                                                     loList.SubscribeMessageFile,
                                                     loList.UnsubscribeMessageFileStatus,
                                                     loList.UnsubscribeMessageFile,
                                                     loList.SubjectSuffixStatus, loList.SubjectSuffix,
                                                     loList.SubjectPrefixStatus, loList.SubjectPrefix,
                                                     loList.Owner, liListHelp, loList.HelpMessageFile,
                                                     loList.RemovalMessageFileStatus, loList.RemovalMessageFile,
                                                     loList.ReplyToMode, loList.MaxMessageSize, loList.PostingMode,
                                                     loList.SubScriptionMode, loList.AuthenticationMode, loList.Password,
                                                     loList.DigestMode, loList.DigestMailbox, loList.DigestAnnotationMode,
                                                     loList.DigestAttachmentMode, loList.DigestMessageSeparationMode,
                                                     loList.DigestSchedulingStatus, loList.DigestSchedulingMode, loList.DigestSchedulingInterval, liFromMode)

                    ' A zero result reports the failure and clears Success.
                    If liResult = 0 Then
                        modMain.ShowMessageboxForPropertyPage(Page, "Could not edit list", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Success = False
                    End If

                    Dim lsMappedAddress = "[LS:" & Me.msAccount & "/" & Me.msList & "]"
                    Dim lsOriginalAddress = "[SMTP:" & Me.msOriginalAddressMap & "]"
                    modMain.EditMapping(lsMappedAddress, lsOriginalAddress, "LS", Me.txtAddress.Text, Me.msAccount, Me.txtName.Text, Me.msHost)
                    Me.msOriginalAddressMap = Me.txtAddress.Text

                    ' The option is written under the new name, and only while the tracking box is
                    ' shown.
                    If Me.chkTracking.Visible Then

                        Using loOption As New SystemOption
                            With loOption
                                .Scope = CoreOptionScope.List
                                .Query = Me.msAccount & "/" & Me.txtName.Text
                                .ValueName = "List-CampaignTracking"
                                .Value = IIf(Me.chkTracking.Checked, "1", "0")
                                .SetOption()
                            End With
                        End Using

                    End If

                    ' msList still holds the old name here, so this comparison must come before
                    ' msList is updated. Members are moved only when the names differ beyond case.
                    If Not Me.msList.ToUpper = Me.txtName.Text.ToUpper Then
                        modMain.MoveListMembers(Me.msAccount, Me.msHost, Me.msList, Me.txtName.Text)
                    End If
                    msList = Me.txtName.Text
                End If

                ' Refreshes the subject once per apply that followed a relevant change.
                If mbDoRefresh Then
                    mbDoRefresh = False
                    Me.RefreshSubject()
                End If

                Me.List = loList
            End Using

        Catch ex As Exception
            ' Any exception is reported through the snap-in and turns the apply into a failure.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    ''' <summary>
    ''' A description change also requests a subject refresh.
    ''' </summary>
    Private Sub txtDescription_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescription.TextChanged
        Me.Dirty = True
        Me.mbDoRefresh = True
    End Sub
    Private Sub txtModerator_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtModerator.TextChanged
        Me.Dirty = True
    End Sub
    ''' <summary>
    ''' A name change rebuilds the shown address from the current domain and requests a subject
    ''' refresh.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtName.TextChanged
        Me.Dirty = True
        Me.txtAddress.Text = Me.txtName.Text & "@" & Me.cboDomain.Text
        Me.mbDoRefresh = True
    End Sub

    Private Sub ppgList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
