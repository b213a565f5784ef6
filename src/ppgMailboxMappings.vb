' Edits a mailbox's address mappings, reply-to and default addresses, and display name on a
' console property page. Initialise stores the mailbox, postoffice and host from the data
' dictionary, and every later call uses them to build the "[SF:postoffice/mailbox]" destination
' and the option query. Adding and removing addresses writes AddressMap changes at once. The
' reply, default and display-name edits only mark the page dirty and are saved in ApplyChanges
' once CanApplyChanges passes. GetMailUserMapping rebuilds the list and both dropdowns from the
' stored maps.
Imports CylaTia.Administration

Friend Class ppgMailboxMappings
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    ''' <summary>
    ''' Set once in Initialise and read by every other method, so Initialise must run before any
    ''' handler fires.
    ''' </summary>
    Dim msMailbox As String
    Dim msPostoffice As String
    Dim msHost As String

    Private Sub cboAbuse_Change()
        Me.Dirty = True
    End Sub

    Private Sub cboDefault_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDefault.TextChanged

        Me.Dirty = True

    End Sub

    Private Sub cboDefault_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboDefault.SelectedIndexChanged
        Me.Dirty = True
    End Sub

    Private Sub cmdAddMapping_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddMapping.Click
        Dim szAddress As String

        ' AddMapping returns the address to add; an empty or null result means nothing is added.
        szAddress = frmMapping.AddMapping(msPostoffice, msHost)

        If Not String.IsNullOrEmpty(szAddress) Then
            Dim szEmailHost As String = String.Empty
            Dim szEmailMailbox As String
            Dim szDestinationAddress As String = String.Empty

            ' When the address is already mapped anywhere, SMTPMappingExists fills szEmailHost and
            ' szDestinationAddress with the owning postoffice and target, so duplicates are
            ' blocked across postoffices.
            If AddressMap.SMTPMappingExists(szAddress, szEmailHost, szDestinationAddress, "") Then
                MessageBox.Show("The email address you wish to add is already being used in postoffice " & szEmailHost & " (mapped to: " & szDestinationAddress & ").", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                ' The decoded form goes into the list and both dropdowns, while the stored source
                ' keeps the returned form wrapped as "[SMTP:...]". For example, a returned value X
                ' is stored as "[SMTP:X]".
                szEmailMailbox = DecodeEmailAddress(szAddress)
                lstMappings.Items.Add(szEmailMailbox)
                cboDefault.Items.Add(szEmailMailbox)
                cboDefaultAddress.Items.Add(szEmailMailbox)
                szAddress = "[SMTP:" & szAddress & "]"

                ' The map is saved immediately rather than in ApplyChanges, so cancelling the page
                ' does not undo an added address.
                Using oMap As AddressMap = New AddressMap
                    With oMap
                        .Host = msHost
                        .SetHost()
                        .Account = msPostoffice
                        ' This destination format must match the one GetMailUserMapping searches
                        ' by, or the new address would not appear on reload.
                        .DestinationAddress = "[SF:" & msPostoffice & "/" & msMailbox & "]"
                        .Scope = ""
                        .SourceAddress = szAddress
                        .AddAddressMap()
                    End With
                End Using

                Me.Dirty = True
            End If
        End If
    End Sub

    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
        Dim szAddress, szSourceAddress As String

        If lstMappings.SelectedIndex >= 0 Then

            szAddress = lstMappings.SelectedItem.ToString
            szSourceAddress = ""
            szSourceAddress = szAddress

            ' Items already in bracketed form are used as they stand; plain addresses are encoded
            ' and wrapped in "[SMTP:...]" to match the stored source.
            If szSourceAddress.StartsWith("[") Then
            Else
                szSourceAddress = "[SMTP:" & EncodeEmailAddress(szSourceAddress) & "]"
            End If

            Using oMap As AddressMap = New AddressMap
                With oMap
                    .Host = msHost
                    .SetHost()
                    .Account = msPostoffice
                    .DestinationAddress = "[SF:" & msPostoffice & "/" & msMailbox & "]"
                    .Scope = ""
                    .SourceAddress = szSourceAddress
                    ' Removal takes two steps. EditAddressMap rewrites the selected map to the
                    ' placeholder source "[SMTP:___~@mailbox]" and destination
                    ' "[SF:___~postoffice/toremove]", and then that placeholder map is deleted.
                    .EditAddressMap(msPostoffice, "[SMTP:___~@" & msMailbox & "]", "[SF:___~" & msPostoffice & "/toremove]", "", 0)

                    ' These properties must equal the placeholder values written just above, since
                    ' RemoveAddressMap acts on the map they describe.
                    .Account = msPostoffice
                    .DestinationAddress = "[SF:___~" & msPostoffice & "/toremove]"
                    .Scope = ""
                    .SourceAddress = "[SMTP:___~@" & msMailbox & "]"
                    .RemoveAddressMap(False)
                End With
            End Using

            lstMappings.Items.RemoveAt(lstMappings.SelectedIndex)

            ' Only one warning is shown. If the removed address was both the default and the
            ' reply-to, only the default warning appears.
            If "[SMTP:" & EncodeEmailAddress(cboDefaultAddress.Text) & "]" = szSourceAddress Then
                MessageBox.Show("The default address is no longer mapped to this mailbox. Please update this if required.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf "[SMTP:" & EncodeEmailAddress(cboDefault.Text) & "]" = szSourceAddress Then
                MessageBox.Show("The reply to address is no longer mapped to this mailbox. Please update this if required.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            ' The refill clears both dropdowns' items, so their current text is saved here and
            ' restored afterwards. Passing True leaves lstMappings alone, because its item was
            ' already removed.
            Dim defaultAddress = cboDefault.Text
            Dim defaultDefaultAddress = cboDefaultAddress.Text

            GetMailUserMapping(True)

            cboDefault.Text = defaultAddress
            cboDefaultAddress.Text = defaultDefaultAddress

            Me.Dirty = True

        End If

        ' Runs whether or not anything was selected, since no selection remains after this
        ' handler.
        cmdRemove.Enabled = False

    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' The dictionary must hold the "mailbox", "postoffice" and "host" keys; a missing key
        ' makes the indexer throw.
        msMailbox = Data("mailbox")
        msPostoffice = Data("postoffice")
        msHost = Data("host")

        ' Loading the mappings first fills the dropdown items before their text is set from the
        ' stored options below.
        GetMailUserMapping(False)

        Using oOption As SystemOption = New SystemOption
            With oOption
                .Host = msHost
                .SetHost()
                ' Scope 2 with the query "postoffice/mailbox" selects this mailbox's options;
                ' ApplyChanges writes with the same scope and query.
                .Scope = 2
                .Query = msPostoffice & "/" & msMailbox
                .ValueName = "ReplyAddress"
                Call .GetOption()
                ' Stored option values are decoded for display here and encoded again in
                ' ApplyChanges.
                cboDefault.Text = DecodeEmailAddress(.Value)
                .ValueName = "DefaultAddress"
                Call .GetOption()
                cboDefaultAddress.Text = DecodeEmailAddress(.Value)
            End With

        End Using

        Using oMailUser As CylaTia.Mailbox = New CylaTia.Mailbox
            With oMailUser
                .Postoffice = msPostoffice
                .Mailbox = msMailbox
                .Host = msHost
                .SetHost()
                txtFriendlyName.Text = .GetDisplayName()
            End With
        End Using
    End Sub

    ''' <summary>
    ''' True refills only the two dropdowns and keeps lstMappings as it is; False clears and
    ''' rebuilds all three.
    ''' </summary>
    Private Sub GetMailUserMapping(ByRef bDropdownOnly As Boolean)
        Dim szAddress As String
        Dim szAddress2 As String
        Dim szTemp() As String
        Dim szEmailMailbox As String
        Dim szEmailDomain As String

        Using oMap As AddressMap = New AddressMap
            Dim idn = New System.Globalization.IdnMapping()
            cboDefault.Items.Clear()
            cboDefaultAddress.Items.Clear()
            If Not bDropdownOnly Then lstMappings.Items.Clear()
            With oMap
                .Host = msHost
                .SetHost()
                .Account = msPostoffice
                .DestinationAddress = "[SF:" & msPostoffice & "/" & msMailbox & "]"
                .Scope = ""
                .SourceAddress = ""
                ' An empty source and Status -1 leave only the postoffice and this mailbox's
                ' destination as the search criteria, so every map pointing at this mailbox is
                ' visited.
                .Status = -1
                ' The loop continues while the find calls return 1; each successful find loads the
                ' found map's values into oMap's properties.
                If .FindFirstAddressMap = 1 Then
                    Do
                        szAddress = StripAddress(.SourceAddress)
                        szTemp = szAddress.Split("@".ToCharArray)
                        szEmailMailbox = String.Empty
                        szEmailDomain = String.Empty

                        'idn.GetUnicode expects punycode format (xn--*), Me.GetMMCProductVersion < 9 are saving addresses in none-puncode (Unicode) format
                        If GetMMCProductVersion("") > 8 Then
                            ' When GetMMCProductVersion returns more than 8, the part after "@" is
                            ' converted with GetUnicode. If that throws, the raw domain is kept,
                            ' and an address without "@" is shown unchanged.
                            If szTemp.Length >= 1 Then szEmailMailbox = szTemp(0)
                            If szTemp.Length >= 2 Then
                                Try
                                    szEmailDomain = idn.GetUnicode(szTemp(1))
                                Catch ex As Exception
                                    szEmailDomain = szTemp(1)
                                End Try
                                szAddress2 = szEmailMailbox & "@" & szEmailDomain
                            Else
                                szAddress2 = szAddress
                            End If
                        Else
                            szAddress2 = szAddress
                        End If

                        If Not bDropdownOnly Then lstMappings.Items.Add(szAddress2)
                        ' Sources containing "*" are listed but not offered as reply or default
                        ' addresses, which matches the catch-all rule in CanApplyChanges.
                        If InStr(1, .SourceAddress, "*") = 0 Then
                            cboDefault.Items.Add(szAddress2)
                            cboDefaultAddress.Items.Add(szAddress2)
                        End If
                        ' The search fields are reset before each FindNextAddressMap because the
                        ' previous find overwrote them with the found map's values.
                        .Account = msPostoffice
                        .DestinationAddress = "[SF:" & msPostoffice & "/" & msMailbox & "]"
                        .Scope = ""
                        .SourceAddress = ""
                        .Status = -1
                    Loop While .FindNextAddressMap = 1
                End If
            End With
        End Using
    End Sub

    Private Sub lstMappings_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstMappings.SelectedIndexChanged
        ' Remove is enabled only while a list item is selected.
        cmdRemove.Enabled = (lstMappings.SelectedIndex >= 0)
    End Sub
    Protected Overrides Function CanApplyChanges() As Boolean
        Dim CanApply As Boolean = True
        Dim szEmailAddress As String

        ' Both boxes are checked the same way. An empty value passes, a value starting with "*" is
        ' rejected as a catch-all, and anything else must pass ValidEmail. Neither check stops the
        ' other, so both boxes can show errors at once.
        szEmailAddress = EncodeEmailAddress(cboDefault.Text)
        If szEmailAddress.StartsWith("*") Then
            CanApply = False
            ErrorProvider.SetError(cboDefault, "You cannot set a catch all as the reply to address for the mailbox.")
        ElseIf Not String.IsNullOrEmpty(szEmailAddress) And Not ValidEmail(szEmailAddress) Then
            CanApply = False
            ErrorProvider.SetError(cboDefault, "You must supply a valid reply to email address.")
        End If

        szEmailAddress = EncodeEmailAddress(cboDefaultAddress.Text)
        If szEmailAddress.StartsWith("*") Then
            CanApply = False
            ErrorProvider.SetError(cboDefaultAddress, "You cannot set a catch all as the default address for the mailbox.")
        ElseIf Not String.IsNullOrEmpty(szEmailAddress) And Not ValidEmail(szEmailAddress) Then
            CanApply = False
            ErrorProvider.SetError(cboDefaultAddress, "You must supply a valid default email address.")
        End If

        Return CanApply
    End Function
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try

            Using oOption As SystemOption = New SystemOption
                With oOption
                    .Host = msHost
                    .SetHost()
                    .Scope = 2
                    .Query = msPostoffice & "/" & msMailbox
                    .ValueName = "ReplyAddress"
                    ' Box text is encoded before saving, the reverse of the decoding done in
                    ' Initialise.
                    .Value = EncodeEmailAddress(cboDefault.Text)
                    .SetOption()
                    .ValueName = "DefaultAddress"
                    .Value = EncodeEmailAddress(cboDefaultAddress.Text)
                    .SetOption()
                End With

                Using oMailUser As CylaTia.Mailbox = New CylaTia.Mailbox
                    With oMailUser
                        .Postoffice = msPostoffice
                        .Mailbox = msMailbox
                        .Host = msHost
                        .SetHost()
                        ' The display name is trimmed of surrounding spaces before it is saved.
                        .SetDisplayName(Trim(txtFriendlyName.Text))
                    End With
                End Using
            End Using

            '************************************************************************************
            ' Update any autoresponders
            '************************************************************************************

            Dim sResponseFile, sResponseText, sSubject As String
            Dim iResEnabled As Integer

            ' The autoresponder text and subject are read from AUTORESPOND.CF_ in the mailbox
            ' folder. It counts as enabled only if AUTORESPOND.CFG exists. UpdateAutoresponder is
            ' then called with the same text, subject and state after the address options above
            ' are saved.
            sResponseFile = GetMailRoot(gHost) & "\" & msPostoffice & "\MAILROOT\" & msMailbox & "\AUTORESPOND.CF_"
            sResponseText = String.Empty
            sSubject = String.Empty
            Call GetAutoresponderText(sResponseFile, sResponseText, sSubject) ' getting text

            sResponseFile = GetMailRoot(gHost) & "\" & msPostoffice & "\MAILROOT\" & msMailbox & "\AUTORESPOND.CFG"
            iResEnabled = 0
            If System.IO.File.Exists(sResponseFile) Then
                iResEnabled = 1
            End If

            Call UpdateAutoresponder(msPostoffice, msMailbox, msHost, sResponseText, sSubject, iResEnabled) ' this one sets if enabled or not

        Catch ex As Exception
            ' Any exception in the save is reported and Success is set to False. On success
            ' Success is not assigned, so the caller's value stands.
            Call BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub txtFriendlyName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFriendlyName.TextChanged
        Me.Dirty = True
    End Sub

    Private Sub ppgMailboxMappings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cboDefaultAddress_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDefaultAddress.SelectedIndexChanged
        Me.Dirty = True
    End Sub

    Private Sub cboDefaultAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDefaultAddress.TextChanged
        ' Editing either dropdown or the name box marks the page dirty so that its changes are
        ' applied.
        Me.Dirty = True
    End Sub
End Class
