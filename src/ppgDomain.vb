' Provides the property page that creates or edits one mail domain of a postoffice, together with
' its abuse, postmaster and catch-all address maps and its list of redirection hosts. Initialise
' must run first: it stores the postoffice, domain and host in fields that every later step uses,
' fills the combo boxes from the postoffice's mailboxes, and loads the existing domain unless the
' domain name is empty. Control events only set Dirty or toggle the redirection controls.
' CanApplyChanges validates every entry and the duplicate-name rule, and then ApplyChanges writes
' the domain through Domain before rewriting the three address maps through AddressMap. mbNew,
' msPreviousDomainName and msPreviousCatchall carry the loaded or last-saved state that
' ApplyChanges compares against.
Imports CylaTia.Administration

Imports Microsoft.ManagementConsole

Friend Class ppgDomain
	Inherits CylaTia.Administration.Console.GenericPropertyPageControl

	''' <summary>
	''' Domain name taken from Data("domain"), so it is empty for a new domain. After a save it
	''' holds the stored ASCII form, which is used to build source addresses such as "[SMTP:abuse@"
	''' &amp; msDomain &amp; "]".
	''' </summary>
	Private msDomain As String
	Private msAccount As String

	''' <summary>
	''' True when Initialise received an empty domain name. It chooses between AddDomain and
	''' EditDomain in ApplyChanges and forces the duplicate-name check in CanApplyChanges.
	''' </summary>
	Private mbNew As Boolean
	Private msPreviousCatchall As String
    ''' <summary>
    ''' Name exactly as GetDomain returned it, before any Unicode conversion for display. It is
    ''' compared with StoredDomainName() to tell whether the user renamed the domain.
    ''' </summary>
    Private msPreviousDomainName As String

    ''' <summary>
    ''' Host from Data("host"); it is assigned to every Mailbox, Domain and AddressMap object before
    ''' SetHost is called.
    ''' </summary>
    Private msHost As String

	''' <summary>
	''' This handler and the similar ones below only set the base page's Dirty flag, so any edit to
	''' a combo box or check box counts as a change.
	''' </summary>
	Private Sub cboAbuse_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAbuse.TextChanged
		Dirty = True
    End Sub

	Private Sub cboAbuse_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAbuse.SelectedIndexChanged
		Dirty = True
    End Sub

    Private Sub cboCatchAll_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCatchAll.TextChanged
		Dirty = True
    End Sub

    Private Sub cboCatchAll_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCatchAll.SelectedIndexChanged
		Dirty = True
    End Sub

    Private Sub cboPostmaster_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPostmaster.TextChanged
		Dirty = True
    End Sub

    Private Sub cboPostmaster_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPostmaster.SelectedIndexChanged
		Dirty = True
    End Sub

    Private Sub chkDisabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDisabled.CheckStateChanged
		Dirty = True
    End Sub

    Private Sub chkMustBeAuthenticated_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMustBeAuthenticated.CheckStateChanged
		Dirty = True
    End Sub

    Private Sub chkRedirected_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRedirected.CheckStateChanged
        Dirty = True

        ' Turning redirection on while a real catch-all is selected makes the user choose.
        ' Clearing the catch-all keeps redirection on. Answering No unchecks the box, which raises
        ' this handler again with Checked False, so the controls below end up disabled.
        If (chkRedirected.Checked) AndAlso (Not String.IsNullOrEmpty(Me.cboCatchAll.Text.Trim()) And Me.cboCatchAll.Text <> "(None)") Then
            If MessageBox.Show("In order to act as a Smart Host, the catch-all address has to be removed. Do you want to do this?", "Remove Catch-All", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                ' An empty catch-all text makes ApplyChanges remove the existing catch-all map
                ' when msPreviousCatchall is set.
                Me.cboCatchAll.Text = ""
            Else
                chkRedirected.Checked = False
            End If
        End If

        ' The redirection controls follow the check box. cmdRemove is left as it is here, because
        ' it is enabled only when lstDomains_SelectedIndexChanged sees a selection.
        lstDomains.Enabled = chkRedirected.Checked
        cmdAdd.Enabled = chkRedirected.Checked
        cmdMoveUp.Enabled = chkRedirected.Checked
        cmdMoveDown.Enabled = chkRedirected.Checked
        chkMustBeAuthenticated.Enabled = chkRedirected.Checked
        lblRedirectList.Enabled = chkRedirected.Checked
    End Sub

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim lsIP As String
        Dim lbEnabled As Boolean = False
        Dim lsPassword As String = ""
        Dim lsUsername As String = ""

        ' The dialog returns the host address the user entered, or an empty string. An empty
        ' result adds nothing and does not mark the page dirty.
        lsIP = frmAddIP.GetIP(lbEnabled, lsPassword, lsUsername, False, True, True, False)
        If Not String.IsNullOrEmpty(lsIP) Then
            lstDomains.Items.Add(lsIP)
            Dirty = True
        End If
    End Sub

    ''' <summary>
    ''' Example with three items, the selected index 2 and Offset -1: the new index is 1, the item
    ''' at 2 is removed, reinserted at 1 and selected. Offset +1 on the last item gives an index
    ''' equal to Count, which fails the range check, so nothing changes.
    ''' </summary>
    Private Sub MoveSelectedItemInList(ByVal List As ListBox, ByVal Offset As Integer)
        ' Moves selected item from 1 place in the list to another.

        Dim liNewIndex As Integer

        If List.SelectedItems.Count > 0 Then
            liNewIndex = List.SelectedIndex + Offset

            ' Check that index of item to be moved is within limits.
            If (liNewIndex >= 0 And liNewIndex < List.Items.Count) Then

                Dim loItem As Object

                ' Change list order.
                loItem = List.Items(List.SelectedIndex)  ' Copy item.
                ' liNewIndex - Offset equals the original SelectedIndex. After the removal the
                ' later items shift down by one, so inserting at liNewIndex places the item one
                ' step away in either direction.
                List.Items.RemoveAt(liNewIndex - Offset) ' Remove item.
                List.Items.Insert(liNewIndex, loItem)    ' Re-insert at new index.

                ' Select moved item
                List.SelectedIndex = liNewIndex
            End If
        End If
    End Sub

    Private Sub cmdMoveDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveDown.Click
        MoveSelectedItemInList(lstDomains, 1)
    End Sub

    Private Sub cmdMoveUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveUp.Click
        MoveSelectedItemInList(lstDomains, -1)
    End Sub

    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
        ' SelectedIndex is -1 when nothing is selected, so the click does nothing then. The button
        ' stays disabled until another item is selected.
        If lstDomains.SelectedIndex > -1 Then
            lstDomains.Items.RemoveAt(lstDomains.SelectedIndex)
            Dirty = True
            cmdRemove.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Set as the domain text box's RestrictionFunction. When GetMMCProductVersion("") is above 8,
    ''' an internationalised name is first converted to its ASCII form (for example "bücher.example"
    ''' becomes "xn--bcher-kva.example"). If the conversion throws, the text is checked unchanged,
    ''' and the final verdict comes from Domain.ValidDomain.
    ''' </summary>
    Private Function ValidateDomain(ByVal Domain As String) As RestrictedInputTextBox.ValidationResult
        Dim loResult As New RestrictedInputTextBox.ValidationResult

        ' Convert to ascii domain name if possible.
        If GetMMCProductVersion("") > 8 Then
            Dim Idn As New System.Globalization.IdnMapping()
            Try
                Domain = Idn.GetAscii(Domain)
            Catch ex As Exception
                ' Do nothing, previous domain name will just be used.
            End Try

        End If

        ' Only the message is set on failure; a valid result leaves Message at its default.
        loResult.Valid = CylaTia.Administration.Domain.ValidDomain(Domain, True)

        If Not loResult.Valid Then
            loResult.Message = "Must be a valid domain name."
        End If

        Return loResult
    End Function

    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))

        Dim loMailbox As Mailbox

        Dim liResult As Integer

        Dim lsTempMailboxName As String

        Dim lbProperties As Domain

        Dim lsPostmasterAddress As String

        Dim lsCatchAllAddress As String

        Dim lsAbuseAddress As String

        Dim laDomains() As String

        Dim lsDomain As String

        ' Data must contain the keys "postoffice", "domain" and "host"; the Dictionary indexer
        ' throws on a missing key before any control is filled.
        msAccount = Data("postoffice")

        msDomain = Data("domain")

        msHost = Data("host")

        ' The validator and error provider are attached before the text is set from the loaded
        ' domain.
        txtDomainName.RestrictionFunction = AddressOf ValidateDomain
        txtDomainName.ErrorProvider = ErrorProvider

        mbNew = String.IsNullOrEmpty(msDomain)

        ' One Mailbox object is first configured with Size -2 to call GetLength. Mailboxes are
        ' listed only when that call returns less than 501; otherwise the combo boxes get just the
        ' fixed entries added below.
        Using loMailBox_DIM As New Mailbox
            With loMailBox_DIM
                .Host = msHost
                .SetHost()
                .Postoffice = msAccount
                .MailboxName = ""
                .Limit = -1
                .RedirectAddress = ""
                .RedirectStatus = -1
                .Size = -2
            End With

            liResult = loMailBox_DIM.GetLength()

            If liResult < 501 Then
                ' loMailbox refers to the same object, which is reconfigured with Size -4 for the
                ' FindFirstMailbox/FindNextMailbox enumeration.
                loMailbox = loMailBox_DIM
                With loMailbox
                    .Host = msHost
                    .SetHost()
                    .Postoffice = msAccount
                    .MailboxName = ""
                    .Limit = -1
                    .RedirectAddress = ""
                    .RedirectStatus = -1
                    .Size = -4
                End With

                If loMailbox.FindFirstMailbox() = 1 Then
                    ' Each mailbox name found is offered in all three combo boxes. The request
                    ' fields are reset before every FindNextMailbox call because a find overwrites
                    ' them with the result.
                    Do
                        Me.cboAbuse.Items.Add(loMailbox.MailboxName)
                        Me.cboPostmaster.Items.Add(loMailbox.MailboxName)
                        Me.cboCatchAll.Items.Add(loMailbox.MailboxName)
                        With loMailbox
                            .Postoffice = msAccount
                            .MailboxName = ""
                            .Limit = -1
                            .RedirectAddress = ""
                            .RedirectStatus = -1
                            .Size = -4
                        End With
                    Loop While loMailbox.FindNextMailbox() = 1
                End If
            End If
        End Using

        ' "(None)" is inserted at index 0 after the mailboxes so it is listed first. The
        ' postmaster list gets no "(None)" entry because CanApplyChanges requires a postmaster for
        ' a domain that is not redirected.
        Me.cboAbuse.Items.Insert(0, "(None)")
        Me.cboCatchAll.Items.Insert(0, "(None)")

        ' For a new domain every combo box starts on its first, placeholder entry, and all
        ' redirection controls start disabled to match the unchecked redirection box.
        If mbNew Then
            Me.cboPostmaster.Items.Insert(0, "Please select postmaster")
            Me.cboAbuse.SelectedIndex = 0
            Me.cboPostmaster.SelectedIndex = 0
            Me.cboCatchAll.SelectedIndex = 0
            Me.lstDomains.Enabled = False
            chkMustBeAuthenticated.Enabled = False
            Me.cmdAdd.Enabled = False
            Me.cmdRemove.Enabled = False
            MarkAsNew()
        Else
            ' Request fields are set to "" or -1 so that GetDomain fills them from the stored
            ' domain.
            lbProperties = New Domain
            Try
                With lbProperties
                    .Host = msHost
                    .SetHost()
                    .AccountName = msAccount
                    .DomainName = msDomain
                    .DomainRedirectionHosts = ""
                    .DomainRedirectionStatus = -1
                    .Status = -1
                End With

                liResult = lbProperties.GetDomain()

                If liResult = 0 Then
                    ' A result of 0 means the domain could not be read. The page stays empty, and
                    ' the Finally block still disposes the Domain object.
                    MessageBox.Show("Could not get domain.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                lsTempMailboxName = lbProperties.DomainName
                ' The stored form is kept for rename detection; only the displayed text is
                ' converted to Unicode, and only when the product version is above 8.
                msPreviousDomainName = lsTempMailboxName
                If GetMMCProductVersion("") > 8 Then
                    Dim Idn As New System.Globalization.IdnMapping()
                    Try
                        lsTempMailboxName = Idn.GetUnicode(lsTempMailboxName)
                    Catch ex As Exception
                        ' Do nothing, previous domain name will just be used.
                    End Try

                End If

                txtDomainName.Text = lsTempMailboxName

                ' Status 0 means disabled, which is the same encoding ApplyChanges writes (checked
                ' gives 0, unchecked gives 1).
                Me.chkDisabled.Checked = (lbProperties.Status = 0)

                ' Redirection status 1 means redirected, 2 means redirected and requiring
                ' authentication, and any other value means not redirected. ApplyChanges writes
                ' back the same 0, 1 or 2 codes.
                Select Case lbProperties.DomainRedirectionStatus
                    Case 1
                        chkRedirected.Checked = True
                        chkMustBeAuthenticated.Enabled = True
                        chkMustBeAuthenticated.Checked = False
                        lstDomains.Enabled = True
                        cmdAdd.Enabled = True
                        cmdRemove.Enabled = False
                        cmdMoveUp.Enabled = True
                        cmdMoveDown.Enabled = True
                        lblRedirectList.Enabled = True

                    Case 2
                        chkRedirected.Checked = True
                        chkMustBeAuthenticated.Checked = True
                        chkMustBeAuthenticated.Enabled = True
                        lstDomains.Enabled = True
                        cmdAdd.Enabled = True
                        cmdRemove.Enabled = False
                        cmdMoveUp.Enabled = True
                        cmdMoveDown.Enabled = True
                        lblRedirectList.Enabled = True

                    Case Else
                        chkRedirected.Checked = False
                        chkMustBeAuthenticated.Enabled = False
                        chkMustBeAuthenticated.Checked = False
                        lstDomains.Enabled = False
                        cmdAdd.Enabled = False
                        cmdRemove.Enabled = False
                        cmdMoveUp.Enabled = False
                        cmdMoveDown.Enabled = False
                        lblRedirectList.Enabled = False
                End Select

                ' Each address starts empty, so a map that is not found shows the default entry
                ' below.
                lsAbuseAddress = String.Empty
                lsCatchAllAddress = String.Empty
                lsPostmasterAddress = String.Empty

                ' One AddressMap object is reused for three lookups by source address: abuse@,
                ' postmaster@ and *@ the domain. Every field is reset before each lookup, and a
                ' nonzero GetAddressMap result means a map was found and DestinationAddress now
                ' holds its target.
                Dim loMapAddress As New AddressMap
                Try
                    With loMapAddress
                        .Host = msHost
                        .SetHost()
                        .Account = msAccount
                        .DestinationAddress = ""
                        .Scope = ""
                        .SourceAddress = "[SMTP:abuse@" & msDomain & "]"
                        .Status = -1
                    End With
                    liResult = loMapAddress.GetAddressMap()

                    If liResult <> 0 Then
                        lsAbuseAddress = loMapAddress.DestinationAddress
                    End If
                    With loMapAddress
                        .Host = msHost
                        .SetHost()
                        .Account = msAccount
                        .DestinationAddress = ""
                        .Scope = ""
                        .SourceAddress = "[SMTP:postmaster@" & msDomain & "]"
                        .Status = -1
                    End With
                    liResult = loMapAddress.GetAddressMap()

                    If liResult <> 0 Then
                        lsPostmasterAddress = loMapAddress.DestinationAddress
                    End If

                    With loMapAddress
                        .Host = msHost
                        .SetHost()
                        .Account = msAccount
                        .DestinationAddress = ""
                        .Scope = ""
                        ' The "*@" source is the catch-all. Its destination is also kept in
                        ' msPreviousCatchall so ApplyChanges can edit or remove that exact record.
                        .SourceAddress = "[SMTP:*@" & msDomain & "]"
                        .Status = -1
                    End With
                    liResult = loMapAddress.GetAddressMap()

                    If liResult <> 0 Then
                        lsCatchAllAddress = loMapAddress.DestinationAddress
                        msPreviousCatchall = lsCatchAllAddress
                    End If

                Finally
                    If loMapAddress IsNot Nothing Then
                        loMapAddress.Dispose()
                    End If
                End Try

                ' Stored destinations are turned back into the text shown in the combo boxes
                ' through GetMailboxFromAddress. A missing map shows the placeholder entry.
                If Not String.IsNullOrEmpty(lsAbuseAddress) Then
                    Me.cboAbuse.Text = GetMailboxFromAddress(lsAbuseAddress)
                Else
                    Me.cboAbuse.Text = "(None)"
                End If
                If Not String.IsNullOrEmpty(lsPostmasterAddress) Then
                    Me.cboPostmaster.Text = GetMailboxFromAddress(lsPostmasterAddress)
                Else
                    Me.cboPostmaster.Text = "Please select postmaster"
                End If
                If Not String.IsNullOrEmpty(lsCatchAllAddress) Then
                    ' An "[SMS:*]" catch-all is shown as fixed text and the combo box is disabled.
                    ' While it is disabled, both CanApplyChanges and ApplyChanges skip the
                    ' catch-all, so this map is left untouched.
                    If lsCatchAllAddress = "[SMS:*]" Then
                        Me.cboCatchAll.Text = "SMS Catchall Enabled"
                        Me.cboCatchAll.Enabled = False
                    Else
                        Me.cboCatchAll.Text = GetMailboxFromAddress(lsCatchAllAddress)
                    End If
                Else
                    Me.cboCatchAll.Text = "(None)"
                End If

                If Not String.IsNullOrEmpty(lbProperties.DomainRedirectionHosts) Then
                    If lbProperties.DomainRedirectionHosts.IndexOf(";") > 0 Then
                        laDomains = lbProperties.DomainRedirectionHosts.Split(";".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                    Else
                        laDomains = lbProperties.DomainRedirectionHosts.Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                    End If

                    For Each lsDomain In laDomains
                        Me.lstDomains.Items.Add(lsDomain)
                    Next
                End If
            Finally
                If lbProperties IsNot Nothing Then
                    lbProperties.Dispose()
                End If
            End Try
        End If


        ' Select the loaded name so typing replaces it, then give the name box focus; this also
        ' runs for a new domain, where the text is empty.
        If Not String.IsNullOrEmpty(Me.txtDomainName.Text) Then
            Me.txtDomainName.SelectAll()
        End If

        Me.txtDomainName.Focus()
    End Sub

    Private Sub lstDomains_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstDomains.SelectedIndexChanged

        ' This handler only enables cmdRemove, and only while redirection is on. The
        ' non-short-circuit And evaluates both sides.
        If lstDomains.SelectedIndex >= 0 And chkRedirected.Checked Then
            cmdRemove.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Every check runs, even after an earlier one has failed, so the error provider can mark all
    ''' bad fields at once. The result is the And of all of them.
    ''' </summary>
    Protected Overrides Function CanApplyChanges() As Boolean
        Dim lbValid As Boolean


        lbValid = True

        ' A redirected domain needs at least one host in the list.
        If chkRedirected.Checked And lstDomains.Items.Count = 0 Then
            ErrorProvider.SetError(lstDomains, "If redirecting a domain, you need to enter an IP address to redirect to.")
            lbValid = False
        End If

        ' VB's And does not short-circuit, so the text box's own validation always runs and can
        ' set its error even when lbValid is already False.
        lbValid = lbValid And txtDomainName.Validate(Nothing)


        If chkRedirected.Checked Then
            If Not String.IsNullOrEmpty(cboPostmaster.Text) And cboPostmaster.Text <> "(None)" And cboPostmaster.Text <> "Please select postmaster" And Not ValidEmail(cboPostmaster.Text) And Not Mailbox.MailboxExists(msAccount, cboPostmaster.Text, "") Then
                ErrorProvider.SetError(cboPostmaster, "You must enter a valid SMTP address or local mailbox name.")
                lbValid = False
            ElseIf String.Compare(cboPostmaster.Text, "postmaster@" & msDomain, True) = 0 Then
                ErrorProvider.SetError(cboPostmaster, cboPostmaster.Text & " is a special address that cannot be used for this purpose; choose a different address.")
                lbValid = False
            End If
        Else
            If String.IsNullOrEmpty(cboPostmaster.Text) Or cboPostmaster.Text = "(None)" Or cboPostmaster.Text = "Please select postmaster" Then
                ErrorProvider.SetError(cboPostmaster, "You must select or enter a postmaster address for a domain.")
                lbValid = False
            ElseIf String.Compare(cboPostmaster.Text, "postmaster@" & msDomain, True) = 0 Then
                ErrorProvider.SetError(cboPostmaster, cboPostmaster.Text & " is a special address that cannot be used for this purpose; choose a different address.")
                lbValid = False
            End If
        End If

        ' The abuse address follows the same rule: it is optional, must be an email or an existing
        ' mailbox, and may not be the domain's own abuse@ address.
        If Not String.IsNullOrEmpty(cboAbuse.Text) And cboAbuse.Text <> "(None)" And Not ValidEmail(cboAbuse.Text) And Not Mailbox.MailboxExists(msAccount, cboAbuse.Text, "") Then
            ErrorProvider.SetError(cboAbuse, "You must enter a valid SMTP address or local mailbox name.")
            lbValid = False
        ElseIf String.Compare(cboAbuse.Text, "abuse@" & msDomain, True) = 0 Then
            ErrorProvider.SetError(cboAbuse, cboAbuse.Text & " is a special address that cannot be used for this purpose; choose a different address.")
            lbValid = False
        End If

        If Me.cboCatchAll.Enabled = True Then
            'Feb 15th 2013, perform if CatchAll Enabled
            If Not String.IsNullOrEmpty(cboCatchAll.Text) And cboCatchAll.Text <> "(None)" And Not ValidEmail(cboCatchAll.Text) And Not Mailbox.MailboxExists(msAccount, cboCatchAll.Text, "") Then
                ErrorProvider.SetError(cboCatchAll, "You must enter a valid SMTP address or local mailbox name.")
                lbValid = False
            End If
        End If

        ' The name is compared in its stored ASCII form. The duplicate lookup runs only for a new
        ' domain or a rename, so an unchanged name is never reported as clashing with itself.
        Dim lsAsciiName As String = StoredDomainName()
        If mbNew Or lsAsciiName <> msPreviousDomainName Then
            Dim lsPostOffice As String
            lsPostOffice = String.Empty
            ' DomainExists fills lsPostOffice with the owning postoffice, which is then quoted in
            ' the error text.
            If Domain.DomainExists(lsAsciiName, lsPostOffice, "") Then
                ErrorProvider.SetError(txtDomainName, "The domain you are trying to " & IIf(mbNew, "add", "rename to") & " is already allocated to the postoffice " & lsPostOffice & ". Please use another domain name.")
                lbValid = False
            End If
        End If

        Return lbValid

    End Function

    ' The name as it is stored: the ASCII form from product version 8 when conversion succeeds;
    ' otherwise the trimmed text as typed.
    Private Function StoredDomainName() As String
        ' Assigning to the function name sets the return value, so a failed IdnMapping conversion
        ' leaves the trimmed text in place. This check uses >= 8, whereas ValidateDomain and
        ' Initialise use > 8.
        StoredDomainName = Trim(txtDomainName.Text)
        If GetMMCProductVersion("") >= 8 Then
            Try
                Dim idn As New System.Globalization.IdnMapping()
                StoredDomainName = idn.GetAscii(StoredDomainName)
            Catch ex As Exception
            End Try
        End If
    End Function

    Public Shared Sub CreateNewDomainMappings(ByVal PostOffice As String, ByVal DomainName As String)
        If MessageBox.Show("Do you wish to add an alias email for this domain for each mailbox in the postoffice?", "Add emails?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Exit Sub
        End If

        ' The fields are set to "" or -1 so the find fills them; Size -4 matches the enumeration
        ' used in Initialise.
        Using loMailBox_DIM As New Mailbox
            With loMailBox_DIM
                .Host = gHost
                .SetHost()
                .Postoffice = PostOffice
                .MailboxName = ""
                .Limit = -1
                .RedirectAddress = ""
                .RedirectStatus = -1
                .Size = -4
                .Status = -1
            End With

            If loMailBox_DIM.FindFirstMailbox() = 1 Then
                Do
                    Dim lsMailBoxAddress As String
                    Dim lsMailboxName As String = String.Empty
                    Dim lsPostOfficeName As String = String.Empty
                    Dim lsDestinationAddress As String

                    lsMailBoxAddress = loMailBox_DIM.MailboxName & "@" & DomainName.Trim

                    ' Only add the alias if it does not already exist.
                    If Not AddressMap.SMTPMappingExists(lsMailBoxAddress, lsPostOfficeName, lsMailboxName, gHost) Then
                        lsDestinationAddress = "[SMTP:" & lsMailBoxAddress & "]"


                        Using loMapAddress As New AddressMap
                            With loMapAddress
                                .Host = gHost
                                .SetHost()
                                .Account = PostOffice
                                ' The destination uses the mailbox name of the current enumeration
                                ' result, read before the fields are reset below.
                                .DestinationAddress = "[SF:" & PostOffice & "/" & loMailBox_DIM.MailboxName & "]"
                                .Scope = ""
                                .SourceAddress = lsDestinationAddress
                                .AddAddressMap()
                            End With
                        End Using
                    End If

                    ' A find overwrites the fields, so they are reset before FindNextMailbox
                    ' continues the enumeration.
                    With loMailBox_DIM
                        .Host = gHost
                        .SetHost()
                        .Postoffice = PostOffice
                        .MailboxName = ""
                        .Limit = -1
                        .RedirectAddress = ""
                        .RedirectStatus = -1
                        .Size = -4
                        .Status = -1
                    End With

                Loop While loMailBox_DIM.FindNextMailbox = 1
            End If
        End Using
    End Sub

    ''' <summary>
    ''' First the domain record is written (added or edited), then the abuse, postmaster and
    ''' catch-all maps are rewritten under msDomain, and finally the console subject is refreshed.
    ''' Any exception is reported and Success is set to False.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            Dim lsDomainName As String

            Dim liResult As Integer

            Dim lbRedirectionRequired As Boolean

            Dim lsDomainList As String

            Dim lsItem As String


            lbRedirectionRequired = False
            lsDomainName = ""

            lsDomainList = String.Empty


            For Each lsItem In Me.lstDomains.Items
                If Not String.IsNullOrEmpty(lsDomainList) Then
                    lsDomainList = lsDomainList & ","
                End If

                lsDomainList = lsDomainList & lsItem
            Next

            ' The ASCII form computed here is both the name written to the store and the value
            ' compared with msPreviousDomainName.
            lsDomainName = StoredDomainName()

            If mbNew Then
                Dim loDomainProperties As Domain

                loDomainProperties = New Domain
                Try
                    With loDomainProperties
                        .Host = msHost
                        .SetHost()
                        .AccountName = msAccount
                        .DomainName = lsDomainName
                        .DomainRedirectionHosts = lsDomainList
                        ' The codes match those read in Initialise: 2 means authenticated
                        ' redirection, 1 means redirection, 0 means none. The status is 0 for
                        ' disabled and 1 for enabled.
                        If chkRedirected.Checked Then
                            If chkMustBeAuthenticated.Checked = True Then
                                .DomainRedirectionStatus = 2
                            Else
                                .DomainRedirectionStatus = 1
                            End If
                        Else
                            .DomainRedirectionStatus = 0
                        End If
                        If chkDisabled.Checked Then
                            .Status = 0
                        Else
                            .Status = 1
                        End If
                    End With

                    liResult = loDomainProperties.AddDomain()

                    ' A result of 0 shows an error and leaves the method before any address map is
                    ' written.
                    If liResult = 0 Then
                        MessageBox.Show("Failed to create domain", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Finally
                    If loDomainProperties IsNot Nothing Then
                        loDomainProperties.Dispose()
                    End If
                End Try

                ' Offering the aliases comes before msDomain is updated. msDomain must hold the
                ' new name, because the map writes below build their source addresses from it.
                CreateNewDomainMappings(msAccount, lsDomainName)
                msDomain = lsDomainName
                msPreviousDomainName = msDomain
            Else
                Dim loCurrentProperties As Domain

                loCurrentProperties = New Domain
                Try
                    With loCurrentProperties
                        .Host = msHost
                        .SetHost()
                        .AccountName = msAccount
                        .DomainName = msDomain
                        .DomainRedirectionHosts = ""
                        .DomainRedirectionStatus = -1
                        .Status = -1
                    End With
                    ' Read only so the stored Status can be compared with the status chosen on the
                    ' page.
                    loCurrentProperties.GetDomain()

                    ' lbCurrentlyRedirected receives the redirection code chosen on the page (0, 1
                    ' or 2), and lsNewDomain receives the status code (0 disabled, 1 enabled);
                    ' both are Integers.
                    Dim lbCurrentlyRedirected As Integer
                    Dim lsNewDomain As Integer

                    If chkRedirected.Checked Then
                        If chkMustBeAuthenticated.Checked = True Then
                            lbCurrentlyRedirected = 2
                        Else
                            lbCurrentlyRedirected = 1
                        End If
                    Else
                        lbCurrentlyRedirected = 0
                    End If

                    If chkDisabled.Checked Then
                        lsNewDomain = 0
                    Else
                        lsNewDomain = 1
                    End If


                    ' A change of enabled state or a rename sets lbRedirectionRequired, which
                    ' triggers RefreshSubject at the end.
                    If lsNewDomain <> loCurrentProperties.Status Then
                        lbRedirectionRequired = True
                    End If

                    ' A rename is detected on the stored ASCII form. The user may also have the
                    ' old addresses moved to the new name, and msDomain is switched to the new
                    ' name before the map section below uses it.
                    If lsDomainName <> msPreviousDomainName Then

                        lbRedirectionRequired = True

                        If (MessageBox.Show("You are about to rename the domain. Do you wish to also change the old domain email addresses to the new domain name?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes) Then
                            RenameDomainMappings(msAccount, msPreviousDomainName, lsDomainName)
                        End If

                        msPreviousDomainName = lsDomainName
                        msDomain = msPreviousDomainName


                    End If

                    With loCurrentProperties
                        .Host = msHost
                        .SetHost()
                        ' EditDomain receives every value from the page on each apply, whether or
                        ' not anything changed.
                        .EditDomain(lsDomainName, lsNewDomain, lbCurrentlyRedirected, lsDomainList, msAccount)
                    End With
                Finally
                    If loCurrentProperties IsNot Nothing Then
                        loCurrentProperties.Dispose()
                    End If
                End Try
            End If
            ' One AddressMap object serves every step below. The abuse and postmaster maps are
            ' always removed and then re-added when a value is chosen, while the catch-all is
            ' edited, removed or added according to msPreviousCatchall.
            Dim loMapAddress As New AddressMap
            Try

                'Remove Abuse account
                With loMapAddress
                    .Host = msHost
                    .SetHost()
                    .Account = msAccount
                    .DestinationAddress = ""
                    .Scope = ""
                    .SourceAddress = "[SMTP:abuse@" & msDomain & "]"
                    .RemoveAddressMap(False)
                End With

                If Not String.IsNullOrEmpty(cboAbuse.Text) And cboAbuse.Text <> "(None)" Then
                    With loMapAddress
                        .Host = msHost
                        .SetHost()
                        .Account = msAccount

                        If ValidEmail(cboAbuse.Text) Then
                            .DestinationAddress = "[SMTP:" & cboAbuse.Text & "]"
                        Else
                            .DestinationAddress = "[SF:" & msAccount & "/" & cboAbuse.Text & "]"
                        End If
                        .Scope = ""
                        .SourceAddress = "[SMTP:abuse@" & msDomain & "]"
                        .AddAddressMap()
                    End With
                End If


                'Remove Postmaster account
                With loMapAddress
                    .Host = msHost
                    .SetHost()
                    .Account = msAccount
                    .DestinationAddress = ""
                    .Scope = ""
                    .SourceAddress = "[SMTP:postmaster@" & msDomain & "]"
                    .RemoveAddressMap(False)
                End With

                ' The placeholder entry and "(None)" count as no postmaster, so in that case only
                ' the removal above takes effect.
                If Not String.IsNullOrEmpty(cboPostmaster.Text) And cboPostmaster.Text <> "(None)" And cboPostmaster.Text <> "Please select postmaster" Then
                    With loMapAddress
                        .Host = msHost
                        .SetHost()
                        .Account = msAccount

                        If ValidEmail(cboPostmaster.Text) Then
                            .DestinationAddress = "[SMTP:" & cboPostmaster.Text & "]"
                        Else
                            .DestinationAddress = "[SF:" & msAccount & "/" & cboPostmaster.Text & "]"
                        End If
                        .Scope = ""
                        .SourceAddress = "[SMTP:postmaster@" & msDomain & "]"
                        .AddAddressMap()
                    End With
                End If
                'Feb 15th 2013, apply only if CatchAll is enabled
                If Me.cboCatchAll.Enabled = True Then
                    ' This first case applies when there is a new catch-all and one already
                    ' exists: the stored record is edited in place. The next case removes it when
                    ' the box is cleared, and the last case adds one when none existed. When both
                    ' sides are empty, nothing is done.
                    If Not String.IsNullOrEmpty(cboCatchAll.Text) And cboCatchAll.Text <> "(None)" And Not String.IsNullOrEmpty(msPreviousCatchall) Then
                        With loMapAddress
                            .Host = msHost
                            .SetHost()
                            .Account = msAccount
                            .DestinationAddress = msPreviousCatchall
                            .Scope = ""
                            .SourceAddress = "[SMTP:*@" & msDomain & "]"
                        End With

                        Dim lsCatchAllAddress As String

                        lsCatchAllAddress = String.Empty

                        If ValidEmail(cboCatchAll.Text) Then
                            lsCatchAllAddress = "[SMTP:" & cboCatchAll.Text & "]"
                        Else
                            lsCatchAllAddress = "[SF:" & msAccount & "/" & cboCatchAll.Text & "]"
                        End If

                        ' The fields set just above describe the existing record through its
                        ' previous destination. The call passes the source and the new destination
                        ' explicitly.
                        loMapAddress.EditAddressMap(msAccount, "[SMTP:*@" & msDomain & "]", lsCatchAllAddress, "", loMapAddress.Status)

                        ' The edited value becomes the baseline, so another apply with no change
                        ' edits it to the same destination.
                        msPreviousCatchall = lsCatchAllAddress

                    ElseIf (String.IsNullOrEmpty(cboCatchAll.Text) Or cboCatchAll.Text = "(None)") And Not String.IsNullOrEmpty(msPreviousCatchall) Then

                        ' The existing catch-all is described by its previous destination before
                        ' it is rewritten to a placeholder source and destination.
                        With loMapAddress
                            .Host = msHost
                            .SetHost()
                            .Account = msAccount
                            .DestinationAddress = msPreviousCatchall
                            .Scope = ""
                            .SourceAddress = "[SMTP:*@" & msDomain & "]"
                        End With

                        ' Renaming the address is the hardest as the index on the address map changes, so I will just, rename the address,
                        ' remove the catchall address mapping.
                        loMapAddress.EditAddressMap(msAccount, "[SMTP:___~@" & msDomain & "]", "[SF:___~" & msAccount & "/toremove]", "", loMapAddress.Status)

                        ' These values match the placeholder source and destination just written
                        ' by EditAddressMap, so RemoveAddressMap deletes the former catch-all
                        ' record.
                        With loMapAddress
                            .Host = msHost
                            .SetHost()
                            .Account = msAccount
                            .DestinationAddress = "[SF:___~" & msAccount & "/toremove]"
                            .Scope = ""
                            .SourceAddress = "[SMTP:___~@" & msDomain & "]"
                            .RemoveAddressMap(False)
                        End With


                        ' Cleared so that a later apply with a catch-all takes the add branch
                        ' instead of the edit branch.
                        msPreviousCatchall = ""

                    ElseIf String.IsNullOrEmpty(msPreviousCatchall) And Not String.IsNullOrEmpty(cboCatchAll.Text) And cboCatchAll.Text <> "(None)" Then

                        Dim lsCatchAllAddress As String

                        lsCatchAllAddress = String.Empty

                        With loMapAddress
                            .Host = msHost
                            .SetHost()
                            .Account = msAccount
                        End With

                        ' The destination is built the same way as for abuse and postmaster: an
                        ' SMTP address if ValidEmail passes, otherwise a local mailbox in
                        ' msAccount.
                        If ValidEmail(cboCatchAll.Text) Then
                            lsCatchAllAddress = "[SMTP:" & cboCatchAll.Text & "]"
                        Else
                            lsCatchAllAddress = "[SF:" & msAccount & "/" & cboCatchAll.Text & "]"
                        End If

                        With loMapAddress
                            .DestinationAddress = lsCatchAllAddress
                            .Scope = ""
                            .SourceAddress = "[SMTP:*@" & msDomain & "]"
                            .AddAddressMap()
                        End With

                        ' Recording the new destination makes the next apply edit this record
                        ' instead of adding a second catch-all.
                        msPreviousCatchall = lsCatchAllAddress
                    End If
                End If
            Finally
                If loMapAddress IsNot Nothing Then
                    loMapAddress.Dispose()
                End If
            End Try

            ' The subject is refreshed only after a create, a rename or a change of enabled state.
            If mbNew Or lbRedirectionRequired Then
                RefreshSubject()
            End If
        Catch ex As Exception
            ' The Finally blocks have already disposed the AddressMap or Domain objects by the
            ' time the exception reaches here. Success is set to False only on this path.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try

    End Sub

    Private Sub txtDomainName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDomainName.TextChanged
        ' Any edit of the name marks the page dirty; the name is validated later through the text
        ' box's RestrictionFunction.
        Dirty = True
    End Sub

    Private Sub ppgDomain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
