''' <summary>
''' Loads one contact record from the store's directory into text inputs, lets the user edit it and
''' writes it back, optionally publishing or unpublishing it. Initialise takes the postoffice,
''' mailbox and locator from its Data dictionary, decides whether a new entry is being made and, if
''' not, positions the store's current entry and copies its decoded properties into the inputs.
''' CanApplyChanges checks the two required inputs. ApplyChanges re-finds or clears that current
''' entry, writes every input back encoded, creates or commits it, then adds or removes the
''' directory listing when Publish changed. Postoffice, Mailbox and DirectoryEntryID tie the load
''' and the save to one record.
''' </summary>
Public Class ppgMailboxContactProperties
    Inherits GenericPropertyPageControl


    ''' <summary>
    ''' Postoffice name taken from Data("postoffice"). It is used as a lookup filter, as the stored
    ''' POSTOFFICE property and as the Account of a published directory entry.
    ''' </summary>
    Private Postoffice As String = String.Empty
    ''' <summary>
    ''' Stays empty for a contact with no mailbox. That empty value makes the entry new when no
    ''' locator is given either, drops the MAILBOX filter and property in ApplyChanges, and makes
    ''' ApplyChanges call RefreshSubject after saving.
    ''' </summary>
    Private Mailbox As String = String.Empty

    ''' <summary>
    ''' The record's identifier. It is "[mailbox]" when a mailbox is given, or Data("entryid") when
    ''' a locator is given. It is replaced by the stored DIRECTORYID after loading or creating, and
    ''' ApplyChanges filters on it to find the record again.
    ''' </summary>
    Private DirectoryEntryID As String = String.Empty

    ''' <summary>
    ''' Publish state as loaded, true when the DLID lookup found an entry. ApplyChanges adds or
    ''' removes the listing only when the checkbox differs from this value.
    ''' </summary>
    Private bOriginalPublishingStatus As Boolean = False
    ''' <summary>
    ''' True only when neither a locator nor a mailbox was supplied. It is switched off after the
    ''' first create in ApplyChanges.
    ''' </summary>
    Private CreatingNewEntry As Boolean = False

    Private _DirectoryLocatorID As String = String.Empty
    ''' <summary>
    ''' Returns the supplied locator. When none was given, it builds one from the current fields on
    ''' every read without storing it, so the result follows later changes to DirectoryEntryID.
    ''' </summary>
    Private Property DirectoryLocatorID() As String
        Get
            Dim tmpString As String = _DirectoryLocatorID
            If String.IsNullOrEmpty(tmpString) Then
                tmpString = String.Format("VCF://{0}/{1}/$VCFROOT/{2}", Postoffice, Mailbox, DirectoryEntryID)
            End If
            Return tmpString
        End Get
        Set(ByVal value As String)
            _DirectoryLocatorID = value
        End Set
    End Property

    Private _DirectoryEntry As Directory
    ''' <summary>
    ''' The Directory object last published by ApplyChanges. It is Nothing until the page publishes
    ''' an entry, and it is not reset when publishing is turned off.
    ''' </summary>
    Public Property DirectoryEntry() As Directory
        Get
            Return _DirectoryEntry
        End Get
        Protected Set(ByVal value As Directory)
            _DirectoryEntry = value
        End Set
    End Property

    ''' <summary>
    ''' Data must hold "postoffice", because the Dictionary indexer throws when a key is missing;
    ''' "entryid" is likewise required whenever "locator" is present. The values are Object, so
    ''' these assignments rely on implicit conversion to String.
    ''' </summary>
    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        Postoffice = Data("postoffice")
        If Data.ContainsKey("mailbox") Then
            Mailbox = Data("mailbox")
            ' A mailbox contact's entry id is the mailbox name in brackets, so "bob" becomes
            ' "[bob]".
            DirectoryEntryID = String.Format("[{0}]", Mailbox)
        End If
        If Data.ContainsKey("locator") Then
            ' This block runs after the mailbox block, so an explicit locator and entry id win
            ' over the mailbox-derived id.
            DirectoryLocatorID = Data("locator")
            DirectoryEntryID = Data("entryid")
            ' Hiding the checkbox means publishing cannot be toggled for an entry opened by
            ' locator, so ApplyChanges never reaches its publish step for it.
            Publish.Visible = False
        End If

        ' Tests the backing field rather than DirectoryLocatorID, because the property never
        ' returns an empty string. The two NonEmpty restrictions below are what CanApplyChanges
        ' later validates.
        CreatingNewEntry = String.IsNullOrEmpty(_DirectoryLocatorID) And String.IsNullOrEmpty(Mailbox)
        DisplayNameInput.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.NonEmpty, ErrorProvider)
        PrimaryEmailInput.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.NonEmpty, ErrorProvider)
        If CreatingNewEntry Then
            MarkAsNew()
        Else
            Dim iStatus As Integer
            ' Clears the current entry and any earlier filter before looking up by postoffice and
            ' locator, so stale values do not narrow the search or linger in the buffer.
            StoreLibrary.DirectoryEntry_Clear()
            StoreLibrary.Directory_ClearFilter()
            StoreLibrary.Directory_SetFilterProperty("POSTOFFICE", Postoffice)
            StoreLibrary.Directory_SetFilterProperty("DLID", DirectoryLocatorID)
            ' A non-zero status means the entry was found in the directory, and that result is
            ' taken as its published state.
            iStatus = StoreLibrary.Directory_GetEntry
            Publish.Checked = (iStatus <> 0)
            bOriginalPublishingStatus = Publish.Checked

            ' When the entry is not in the directory, the code falls back to opening it directly
            ' by its locator. If both calls return zero, the inputs are left unfilled.
            If iStatus = 0 Then
                iStatus = StoreLibrary.Directory_OpenEntry(DirectoryLocatorID, String.Empty)
            End If

            If iStatus <> 0 Then
                ' Each stored property is MIME-header encoded text and is decoded as UTF-8.
                ' ApplyChanges writes the same property names back through EncodeMIMEHeader, so a
                ' name changed here must also change there. The display name is read from
                ' DISPLAYNAME and the email from PR_EMAIL_ADDRESS.
                FirstNameInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_GIVEN_NAME"), "UTF-8", False, False)
                MiddleNameInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_MIDDLE_NAME"), "UTF-8", False, False)
                SurnameInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_SURNAME"), "UTF-8", False, False)
                DisplayNameInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "DISPLAYNAME"), "UTF-8", False, False)
                NicknameInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_NICKNAME"), "UTF-8", False, False)
                PrimaryEmailInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_EMAIL_ADDRESS"), "UTF-8", False, False)
                CompanyInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_COMPANY_NAME"), "UTF-8", False, False)
                ' TitleInput holds the name prefix. The job title is read separately into
                ' JobTitleInput from PR_TITLE.
                TitleInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_DISPLAY_NAME_PREFIX"), "UTF-8", False, False)
                HomePhoneInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_HOME_TELEPHONE_NUMBER"), "UTF-8", False, False)
                WorkPhoneInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_OFFICE_TELEPHONE_NUMBER"), "UTF-8", False, False)
                MobilePhoneInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_CELLULAR_TELEPHONE_NUMBER"), "UTF-8", False, False)
                HomeStreetAddressInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_HOME_STREET_ADDRESS"), "UTF-8", False, False)
                HomeLocalityInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_HOME_LOCALITY"), "UTF-8", False, False)
                HomeStateInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_HOME_STATE_OR_PROVINCE"), "UTF-8", False, False)
                HomePostcodeInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_HOME_POSTAL_CODE"), "UTF-8", False, False)
                HomeCountryInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_HOME_COUNTRY"), "UTF-8", False, False)
                BusinessStreetAddressInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_STREET_ADDRESS"), "UTF-8", False, False)
                BusinessLocalityInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_LOCALITY"), "UTF-8", False, False)
                BusinessStateInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_STATE_OR_PROVINCE"), "UTF-8", False, False)
                BusinessPostcodeInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_POSTAL_CODE"), "UTF-8", False, False)
                BusinessCountryInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_COUNTRY"), "UTF-8", False, False)
                OtherStreetAddressInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_OTHER_STREET_ADDRESS"), "UTF-8", False, False)
                OtherLocalityInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_OTHER_LOCALITY"), "UTF-8", False, False)
                OtherStateInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_OTHER_STATE_OR_PROVINCE"), "UTF-8", False, False)
                OtherPostcodeInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_OTHER_POSTAL_CODE"), "UTF-8", False, False)
                OtherCountryInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_OTHER_COUNTRY"), "UTF-8", False, False)
                DepartmentInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_DEPARTMENT_NAME"), "UTF-8", False, False)
                AssistantInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_ASSISTANT"), "UTF-8", False, False)
                HomepageInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_BUSINESS_HOME_PAGE"), "UTF-8", False, False)
                FaxInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_BUSINESS_FAX_NUMBER"), "UTF-8", False, False)
                PagerInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_PAGER_TELEPHONE_NUMBER"), "UTF-8", False, False)
                MessengerInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_MSMESSENGER"), "UTF-8", False, False)
                JobTitleInput.Text = PriraTo.TransferEncoding.DecodeMIMEHeader(Directory.VB_DirectoryEntry_GetProperty("", "PR_TITLE"), "UTF-8", False, False)

                ' Read without decoding. A non-empty stored id replaces the one from Data, which
                ' also changes a derived DirectoryLocatorID and the DIRECTORYID filter used when
                ' saving.
                Dim tmpDirectoryID As String = Directory.VB_DirectoryEntry_GetProperty("", "DIRECTORYID")

                If Not String.IsNullOrEmpty(tmpDirectoryID) Then
                    Me.DirectoryEntryID = tmpDirectoryID
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Uses And rather than AndAlso, so both inputs are validated and both can show their
    ''' ErrorProvider message even when the first one fails.
    ''' </summary>
    Protected Overrides Function CanApplyChanges() As Boolean
        Dim Valid As Boolean = True

        Valid = DisplayNameInput.Validate(Nothing) And PrimaryEmailInput.Validate(Nothing) And Valid
        Return Valid
    End Function

    ''' <summary>
    ''' All work runs in one Try block. Any exception from the store or directory calls is reported
    ''' through the snap-in and not rethrown, and effects already made before the failure are not
    ''' undone here.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            If CreatingNewEntry Then
                ' A new entry starts from a cleared buffer, so no properties of a previously
                ' loaded entry are carried into it.
                StoreLibrary.DirectoryEntry_Clear()
            Else
                ' Re-finds the existing record by postoffice, by mailbox when there is one, and by
                ' DIRECTORYID, not by the DLID used in Initialise. That record becomes the current
                ' entry whose properties are overwritten below and then committed.
                StoreLibrary.Directory_ClearFilter()
                StoreLibrary.Directory_SetFilterProperty("POSTOFFICE", Postoffice)
                If Not String.IsNullOrEmpty(Mailbox) Then
                    StoreLibrary.Directory_SetFilterProperty("MAILBOX", Mailbox)
                End If
                StoreLibrary.Directory_SetFilterProperty("DIRECTORYID", DirectoryEntryID)
                StoreLibrary.Directory_GetEntry()
            End If

            ' Identity fields are written unencoded. Every other value is MIME-header encoded as
            ' UTF-8, mirroring the decoding in Initialise.
            Directory.VB_DirectoryEntry_SetProperty("", "POSTOFFICE", Postoffice)
            If Not String.IsNullOrEmpty(Mailbox) Then
                Directory.VB_DirectoryEntry_SetProperty("", "MAILBOX", Mailbox)
            End If
            Directory.VB_DirectoryEntry_SetProperty("", "DIRECTORYID", DirectoryEntryID)
            ' The display name and email are each stored under two names: DISPLAYNAME and
            ' PR_DISPLAY_NAME, and EMAIL and PR_EMAIL_ADDRESS. Initialise reads back only
            ' DISPLAYNAME and PR_EMAIL_ADDRESS.
            Directory.VB_DirectoryEntry_SetProperty("", "DISPLAYNAME", PriraTo.TransferEncoding.EncodeMIMEHeader(DisplayNameInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "EMAIL", PriraTo.TransferEncoding.EncodeMIMEHeader(PrimaryEmailInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_DISPLAY_NAME", PriraTo.TransferEncoding.EncodeMIMEHeader(DisplayNameInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_GIVEN_NAME", PriraTo.TransferEncoding.EncodeMIMEHeader(FirstNameInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_MIDDLE_NAME", PriraTo.TransferEncoding.EncodeMIMEHeader(MiddleNameInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_SURNAME", PriraTo.TransferEncoding.EncodeMIMEHeader(SurnameInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_NICKNAME", PriraTo.TransferEncoding.EncodeMIMEHeader(NicknameInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_DISPLAY_NAME_PREFIX", PriraTo.TransferEncoding.EncodeMIMEHeader(TitleInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_EMAIL_ADDRESS", PriraTo.TransferEncoding.EncodeMIMEHeader(PrimaryEmailInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_COMPANY_NAME", PriraTo.TransferEncoding.EncodeMIMEHeader(CompanyInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_HOME_TELEPHONE_NUMBER", PriraTo.TransferEncoding.EncodeMIMEHeader(HomePhoneInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_OFFICE_TELEPHONE_NUMBER", PriraTo.TransferEncoding.EncodeMIMEHeader(WorkPhoneInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_CELLULAR_TELEPHONE_NUMBER", PriraTo.TransferEncoding.EncodeMIMEHeader(MobilePhoneInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_HOME_STREET_ADDRESS", PriraTo.TransferEncoding.EncodeMIMEHeader(HomeStreetAddressInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_HOME_LOCALITY", PriraTo.TransferEncoding.EncodeMIMEHeader(HomeLocalityInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_HOME_STATE_OR_PROVINCE", PriraTo.TransferEncoding.EncodeMIMEHeader(HomeStateInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_HOME_POSTAL_CODE", PriraTo.TransferEncoding.EncodeMIMEHeader(HomePostcodeInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_HOME_COUNTRY", PriraTo.TransferEncoding.EncodeMIMEHeader(HomeCountryInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_STREET_ADDRESS", PriraTo.TransferEncoding.EncodeMIMEHeader(BusinessStreetAddressInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_LOCALITY", PriraTo.TransferEncoding.EncodeMIMEHeader(BusinessLocalityInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_STATE_OR_PROVINCE", PriraTo.TransferEncoding.EncodeMIMEHeader(BusinessStateInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_POSTAL_CODE", PriraTo.TransferEncoding.EncodeMIMEHeader(BusinessPostcodeInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_COUNTRY", PriraTo.TransferEncoding.EncodeMIMEHeader(BusinessCountryInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_OTHER_STREET_ADDRESS", PriraTo.TransferEncoding.EncodeMIMEHeader(OtherStreetAddressInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_OTHER_LOCALITY", PriraTo.TransferEncoding.EncodeMIMEHeader(OtherLocalityInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_OTHER_STATE_OR_PROVINCE", PriraTo.TransferEncoding.EncodeMIMEHeader(OtherStateInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_OTHER_POSTAL_CODE", PriraTo.TransferEncoding.EncodeMIMEHeader(OtherPostcodeInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_OTHER_COUNTRY", PriraTo.TransferEncoding.EncodeMIMEHeader(OtherCountryInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_DEPARTMENT_NAME", PriraTo.TransferEncoding.EncodeMIMEHeader(DepartmentInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_ASSISTANT", PriraTo.TransferEncoding.EncodeMIMEHeader(AssistantInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_BUSINESS_HOME_PAGE", PriraTo.TransferEncoding.EncodeMIMEHeader(HomepageInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_BUSINESS_FAX_NUMBER", PriraTo.TransferEncoding.EncodeMIMEHeader(FaxInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_PAGER_TELEPHONE_NUMBER", PriraTo.TransferEncoding.EncodeMIMEHeader(PagerInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_MSMESSENGER", PriraTo.TransferEncoding.EncodeMIMEHeader(MessengerInput.Text, "UTF-8", False, False))
            Directory.VB_DirectoryEntry_SetProperty("", "PR_TITLE", PriraTo.TransferEncoding.EncodeMIMEHeader(JobTitleInput.Text, "UTF-8", False, False))

            If (CreatingNewEntry) Then
                ' Reading DIRECTORYID back after creation keeps DirectoryEntryID in step with the
                ' stored record. This also changes a derived DirectoryLocatorID used by the
                ' publish step below.
                StoreLibrary.Directory_CreateEntry()
                ' Once created, later applies on this page update the same entry in place.
                Dim tmpCreatedID As String = Directory.VB_DirectoryEntry_GetProperty("", "DIRECTORYID")
                If Not String.IsNullOrEmpty(tmpCreatedID) Then
                    Me.DirectoryEntryID = tmpCreatedID
                End If
                CreatingNewEntry = False
            Else
                StoreLibrary.DirectoryEntry_Commit()
            End If

            ' Publishing is touched only when the checkbox changed. Example: the entry loaded
            ' unpublished (false) and the user ticks Publish, so AddDirectory runs and the
            ' baseline becomes true; a second apply with no further change skips this block.
            If Publish.Checked <> bOriginalPublishingStatus Then
                Dim TmpDirectoryEntry As Directory = New Directory
                TmpDirectoryEntry.Account = Postoffice
                TmpDirectoryEntry.DirectoryLocatorID = DirectoryLocatorID
                ' The listing is identified by account, locator and entry id, so adding and
                ' removing use the same three values.
                TmpDirectoryEntry.DirectoryEntryID = DirectoryEntryID

                If Publish.Checked = True Then
                    TmpDirectoryEntry.DisplayName = DisplayNameInput.Text
                    ' The address is wrapped as "[SMTP:address]", so "x@y" becomes "[SMTP:x@y]".
                    TmpDirectoryEntry.MailAddress = String.Format("[SMTP:{0}]", PrimaryEmailInput.Text)
                    TmpDirectoryEntry.EntryType = 0
                    TmpDirectoryEntry.AddDirectory()
                    Me.DirectoryEntry = TmpDirectoryEntry
                Else
                    TmpDirectoryEntry.DisplayName = ""
                    TmpDirectoryEntry.MailAddress = ""
                    TmpDirectoryEntry.EntryType = -1
                    TmpDirectoryEntry.RemoveDirectory()
                End If
                ' Updating the baseline means that toggling the checkbox back later reverses the
                ' listing on the next apply.
                bOriginalPublishingStatus = Publish.Checked
            End If

            ' Called only for contacts without a mailbox, after the save and publish steps have
            ' finished.
            If String.IsNullOrEmpty(Mailbox) Then
                RefreshSubject()
            End If

        Catch ex As Exception
            ' The exception is passed to the snap-in's reporter with Nothing as the second
            ' argument and goes no further.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the page dirty. ApplyChanges then compares Publish.Checked with
    ''' bOriginalPublishingStatus to decide whether to add or remove the listing. Setting Checked in
    ''' Initialise also raises this event when the loaded state is true.
    ''' </summary>
    Private Sub Publish_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Publish.CheckedChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Each input's TextChanged handler only sets Dirty, and ApplyChanges reads the text back from
    ''' the control. Assigning Text in Initialise raises these handlers too whenever the loaded
    ''' value differs from the current text.
    ''' </summary>
    Private Sub FirstNameInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstNameInput.TextChanged
        Dirty = True
    End Sub

    Private Sub MiddleNameInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MiddleNameInput.TextChanged
        Dirty = True
    End Sub

    Private Sub SurnameInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SurnameInput.TextChanged
        Dirty = True
    End Sub

    Private Sub TitleInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TitleInput.TextChanged
        Dirty = True
    End Sub

    Private Sub NicknameInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NicknameInput.TextChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' DisplayNameInput also carries the NonEmpty restriction that CanApplyChanges checks, and its
    ''' text is saved under both display-name properties.
    ''' </summary>
    Private Sub DisplayNameInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayNameInput.TextChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' PrimaryEmailInput is required by CanApplyChanges, saved as both EMAIL and PR_EMAIL_ADDRESS,
    ''' and used for the SMTP address when publishing.
    ''' </summary>
    Private Sub PrimaryEmailInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrimaryEmailInput.TextChanged
        Dirty = True
    End Sub

    Private Sub CompanyInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CompanyInput.TextChanged
        Dirty = True
    End Sub

    Private Sub HomePhoneInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HomePhoneInput.TextChanged
        Dirty = True
    End Sub

    Private Sub WorkPhoneInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WorkPhoneInput.TextChanged
        Dirty = True
    End Sub

    Private Sub MobilePhoneInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MobilePhoneInput.TextChanged
        Dirty = True
    End Sub

    Private Sub HomeStreetAddressInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HomeStreetAddressInput.TextChanged
        Dirty = True
    End Sub

    Private Sub HomeLocalityInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HomeLocalityInput.TextChanged
        Dirty = True
    End Sub

    Private Sub HomeStateInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HomeStateInput.TextChanged
        Dirty = True
    End Sub

    Private Sub HomePostcodeInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HomePostcodeInput.TextChanged
        Dirty = True
    End Sub

    Private Sub HomeCountryInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HomeCountryInput.TextChanged
        Dirty = True
    End Sub

    Private Sub BusinessStreetAddressInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BusinessStreetAddressInput.TextChanged
        Dirty = True
    End Sub

    Private Sub BusinessLocalityInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BusinessLocalityInput.TextChanged
        Dirty = True
    End Sub

    Private Sub BusinessStateInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BusinessStateInput.TextChanged
        Dirty = True
    End Sub

    Private Sub BusinessPostcodeInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BusinessPostcodeInput.TextChanged
        Dirty = True
    End Sub

    Private Sub BusinessCountryInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BusinessCountryInput.TextChanged
        Dirty = True
    End Sub

    Private Sub OtherStreetAddressInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtherStreetAddressInput.TextChanged
        Dirty = True
    End Sub

    Private Sub OtherLocalityInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtherLocalityInput.TextChanged
        Dirty = True
    End Sub

    Private Sub OtherStateInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtherStateInput.TextChanged
        Dirty = True
    End Sub

    Private Sub OtherPostcodeInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtherPostcodeInput.TextChanged
        Dirty = True
    End Sub

    Private Sub OtherCountryInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtherCountryInput.TextChanged
        Dirty = True
    End Sub

    Private Sub DepartmentInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DepartmentInput.TextChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' JobTitleInput maps to PR_TITLE, unlike TitleInput, which maps to PR_DISPLAY_NAME_PREFIX.
    ''' </summary>
    Private Sub JobTitleInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JobTitleInput.TextChanged
        Dirty = True
    End Sub

    Private Sub AssistantInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AssistantInput.TextChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' HomepageInput is loaded from and saved as PR_BUSINESS_HOME_PAGE.
    ''' </summary>
    Private Sub HomepageInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HomepageInput.TextChanged
        Dirty = True
    End Sub

    Private Sub FaxInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FaxInput.TextChanged
        Dirty = True
    End Sub

    Private Sub PagerInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PagerInput.TextChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' MessengerInput is loaded from and saved to PR_MSMESSENGER in the same encoded form as the
    ''' other text inputs.
    ''' </summary>
    Private Sub MessengerInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MessengerInput.TextChanged
        Dirty = True
    End Sub
End Class
