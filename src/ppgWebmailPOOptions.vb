' Loads and saves the webmail spam action, sharing, file store and spellcheck options for one
' postoffice, or for one mailbox inside it, on a property page. Initialise reads the host,
' postoffice and optional mailbox from the data dictionary and fills each combo box. It then uses
' server-wide settings, the edition, the product version and the installed licences to decide
' whether each combo is hidden, locked to a server value, or editable with a value read through
' SystemOption. ApplyChanges writes back only the combos that Initialise left enabled and, for
' file store and spellcheck, visible, so that state decides which options get saved. The host,
' postoffice and mailbox fields are set in Initialise and read again in ApplyChanges.
Imports CylaTia.Administration
Imports CylaTia.Administration.Config

Friend Class ppgWebmailPOOptions
    Inherits GenericPropertyPageControl

    Private mbIISRestartNeeded As Boolean

    ''' <summary>
    ''' Holds the host passed in the page data, or an empty string when none was given; it is handed
    ''' to every server-level lookup in Initialise.
    ''' </summary>
    Private msHost As String
    ''' <summary>
    ''' An empty value puts the page in postoffice mode, and a non-empty value puts it in mailbox
    ''' mode, which drives every scope and query choice in both methods.
    ''' </summary>
    Private msMailbox As String
    Private msPostoffice As String

    ''' <summary>
    ''' Any change to a combo selection sets Dirty; the spellcheck handler at the end of the class
    ''' does the same.
    ''' </summary>
    Private Sub cboFilestore_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFilestore.SelectedIndexChanged
        Dirty = True
    End Sub

    Private Sub cboSharing_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSharing.SelectedIndexChanged
        Dirty = True
    End Sub

    Private Sub cboSpam_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSpam.SelectedIndexChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Requires a "postoffice" key in Data, because the indexer throws KeyNotFoundException without
    ''' it, while "host" and "mailbox" are optional and default to an empty string. Control order
    ''' matters: the items are added first, then default indexes are set, then each option may
    ''' overwrite its default, enable or disable its combo, or hide it.
    ''' </summary>
    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))
        If Data.ContainsKey("host") Then
            msHost = Data("host")
        Else
            msHost = ""
        End If
        msPostoffice = Data("postoffice")

        If Data.ContainsKey("mailbox") Then
            msMailbox = Data("mailbox")
        Else
            msMailbox = ""
        End If

        Dim isEE, isOPA, isOPE As Boolean
        Dim edition As CylaTiaEdition

        ' The edition is only compared later, to decide whether sharing is offered at all.
        edition = GetCylaTiaEdition(msHost)

        cboSpam.Items.Add("Move spam to postoffice reported folder")
        cboSpam.Items.Add("Mark the sender IP as spam source")
        cboSpam.Items.Add("Move spam to postoffice reported folder then junk")
        cboSpam.Items.Add("Mark the sender IP as spam source then junk")
        cboSpam.SelectedIndex = 0

        'Check whether entry is for postoffice or mailbox, if entry is for mailbox then version only has two options
        If String.IsNullOrEmpty(msMailbox) Then
            cboSharing.Items.Add("Sharing is disabled for postoffice")
            cboSharing.Items.Add("Sharing is enabled for all mailboxes")
            cboSharing.Items.Add("Sharing is configured per mailbox")

            cboFilestore.Items.Add("File store is disabled")
            cboFilestore.Items.Add("File store is enabled")
            cboFilestore.Items.Add("File store is configured per mailbox")

            cboSpellcheck.Items.Add("Require spellcheck is disabled")
            cboSpellcheck.Items.Add("Require spellcheck is enabled")
            cboSpellcheck.Items.Add("Require spellcheck is configured per mailbox")
        Else
            ' Spam handling is configured only at postoffice level, so its controls are hidden for
            ' a mailbox, and ApplyChanges also skips spam when a mailbox is set.
            lblSpamMenu.Visible = False
            cboSpam.Visible = False
            lblSet.Visible = False

            cboSharing.Items.Add("Sharing is disabled")
            cboSharing.Items.Add("Sharing is enabled")

            cboFilestore.Items.Add("File store is disabled")
            cboFilestore.Items.Add("File store is enabled")

            cboSpellcheck.Items.Add("Require spellcheck is disabled")
            cboSpellcheck.Items.Add("Require spellcheck is enabled")
        End If

        cboSharing.SelectedIndex = 0
        cboFilestore.SelectedIndex = 0

        'If webmail spam action is inherited then set combo box to disabled, if it is then set enable for
        'the postoffice/mailbox options
        Dim option_level As Integer
        ' Only a server-level spam action of 2 makes the combo editable and reads the stored
        ' per-postoffice or per-mailbox value; any other server value leaves the combo disabled at
        ' item 0.
        If GetSpamAction(msHost) = 2 Then
            cboSpam.Enabled = True

            lblSet.Visible = False

            Dim option1 As New SystemOption()
            If String.IsNullOrEmpty(msMailbox) Then
                ' Scope 1 is paired with the bare postoffice name as the query, and scope 2 with
                ' "postoffice/mailbox"; the same pairing is used for every option in this class.
                option1.Scope = 1
                option1.Query = msPostoffice
            Else
                option1.Scope = 2
                option1.Query = msPostoffice + "/" + msMailbox
            End If
            option1.ValueName = "WebMail-MessageSpamAction"
            option1.GetOption()

            Dim value As String = Trim(option1.Value)
            ' The stored codes are the server's spam action codes: "1" shows item 0, "5" item 2,
            ' "8" item 3; any other value, including "", shows item 1.
            If value = "1" Then
                cboSpam.SelectedIndex = 0
            ElseIf value = "5" Then
                cboSpam.SelectedIndex = 2
            ElseIf value = "8" Then
                cboSpam.SelectedIndex = 3
            Else
                cboSpam.SelectedIndex = 1
            End If
        Else
            cboSpam.Enabled = False

            ' The lblSet note is shown only in postoffice mode, because in mailbox mode the spam
            ' controls were already hidden above.
            If String.IsNullOrEmpty(msMailbox) Then
                lblSet.Visible = True
            End If
        End If

        'Optionally configure the sharing option depending on the options
        Dim sharing As Integer = GetSharingOption(msHost)

        ' Below Professional the sharing controls are hidden, and the combo is also disabled,
        ' which is what keeps ApplyChanges from writing WebMail-Shares.
        If edition < CylaTiaEdition.Professional Then
            'Hide shares altogether if standard edition
            Label3.Visible = False
            cboSharing.Visible = False
            cboSharing.Enabled = False
            lblSharing.Visible = False
        Else
            ' A server value other than 2 is used directly as the combo index, so it must be 0 or
            ' 1 in mailbox mode, or 0 to 2 in postoffice mode, or setting SelectedIndex throws.
            If sharing <> 2 Then
                'Disable the combo box and use the sharing option set globally on the server
                cboSharing.Enabled = False

                lblSharing.Visible = True

                cboSharing.SelectedIndex = sharing
            Else
                cboSharing.Enabled = True
                lblSharing.Visible = False

                Dim option1 As New SystemOption()

                option1.Scope = 1
                option1.Query = msPostoffice
                option1.ValueName = "WebMail-Shares"

                option1.GetOption()

                Dim option_value As String = Trim(option1.Value)

                'Check if mailbox form is being used and if it is then lookup mailbox level override
                If Not String.IsNullOrEmpty(msMailbox) Then
                    Select Case option_value
                        Case "0", ""
                            cboSharing.SelectedIndex = 0
                            cboSharing.Enabled = False
                            lblSharing.Text = "This option is disabled for all mailboxes in postoffice"
                            lblSharing.Visible = True
                        Case "1"
                            cboSharing.SelectedIndex = 1
                            cboSharing.Enabled = False
                            lblSharing.Text = "This option is set for all mailboxes in postoffice"
                            lblSharing.Visible = True
                        Case "2"
                            cboSharing.Enabled = True
                            option1.Scope = 2
                            option1.Query = msPostoffice + "/" + msMailbox
                            option1.GetOption()
                            option_value = Trim(option1.Value)
                    End Select
                End If

                ' A value that matches no case, such as "7", leaves the index at 0, as set before
                ' the spam section.
                Select Case option_value
                    Case "0", ""
                        cboSharing.SelectedIndex = 0
                    Case "1"
                        cboSharing.SelectedIndex = 1
                    Case "2"
                        cboSharing.SelectedIndex = 2
                End Select
            End If
        End If

        'Check if either professional or enterprise edition installed
        Dim version As Integer = GetCylaTiaProductVersion(msHost)
        isOPE = modLicense.IsEnterpriseInstalled(msHost)
        isOPA = modLicense.IsProfessionalInstalled(msHost)
        ' Spellcheck needs version 6 or later together with either licence, whereas file store
        ' below needs version 4 or later. Example: version 5 with Professional shows file store
        ' but hides spellcheck.
        isEE = version >= 6 And (isOPE Or isOPA)

        If (isOPE Or isOPA) And (version >= 4) Then
            lblFileStore.Visible = True
            cboFilestore.Visible = True
            lblFilestoreOpt.Visible = True

            'Optionally configure the filestore option depending on the options
            option_level = GetFilestoreOption(msHost)
            ' This follows the same rule as sharing: a server level other than 2 is used directly
            ' as the locked index, and 2 means the postoffice value, and in mailbox mode possibly
            ' the mailbox value, is read.
            If option_level <> 2 Then
                'Disable the combo box and use the filestore option set globally on the server
                cboFilestore.Enabled = False
                lblFilestoreOpt.Visible = True
                cboFilestore.SelectedIndex = option_level
            Else
                cboFilestore.Enabled = True
                lblFilestoreOpt.Visible = False

                Dim option1 As New SystemOption()
                Dim option_value As String

                option1.Scope = 1
                option1.Query = msPostoffice
                option1.ValueName = "WebMail-FileStoreEnabled"

                option1.GetOption()
                option_value = Trim(option1.Value)

                'Check if mailbox form is being used and if it is then lookup mailbox level override
                If Not String.IsNullOrEmpty(msMailbox) Then
                    ' This follows the same postoffice-then-mailbox resolution as sharing, using
                    ' WebMail-FileStoreEnabled.
                    Select Case option_value
                        Case "0", ""
                            cboFilestore.SelectedIndex = 0
                            cboFilestore.Enabled = False
                            lblFilestoreOpt.Text = "This option is disabled for all mailboxes in postoffice"
                            lblFilestoreOpt.Visible = True
                        Case "1"
                            cboFilestore.SelectedIndex = 1
                            cboFilestore.Enabled = False
                            lblFilestoreOpt.Text = "This option is set for all mailboxes in postoffice"
                            lblFilestoreOpt.Visible = True
                        Case "2"
                            cboFilestore.Enabled = True
                            option1.Scope = 2
                            option1.Query = msPostoffice + "/" + msMailbox
                            option1.GetOption()
                            option_value = Trim(option1.Value)
                    End Select
                End If

                ' As with sharing, an unmatched value leaves the index at 0, as set before the
                ' spam section.
                Select Case option_value
                    Case "0", ""
                        cboFilestore.SelectedIndex = 0
                    Case "1"
                        cboFilestore.SelectedIndex = 1
                    Case "2"
                        cboFilestore.SelectedIndex = 2
                End Select
            End If
        End If

        'Check if the installed version supports the spellcheck option
        If isEE Then
            lblSpellcheck.Visible = True
            cboSpellcheck.Visible = True
            lblSpellcheckOpt.Visible = True

            'Optionally configure the spellcheck option depending on the options
            option_level = GetSpellcheckOption(msHost)
            ' The server spellcheck level is used as the locked index unless it is 2, in which
            ' case the stored value of WebMail-SpellcheckEmailsBeforeSending decides.
            If option_level <> 2 Then
                'Disable the combo box and use the spellcheck option set globally on the server
                cboSpellcheck.Enabled = False
                lblSpellcheckOpt.Visible = True
                cboSpellcheck.SelectedIndex = option_level
            Else
                cboSpellcheck.Enabled = True
                lblSpellcheckOpt.Visible = False

                Dim option1 As New SystemOption()
                Dim option_value As String

                option1.Scope = 1
                option1.Query = msPostoffice
                option1.ValueName = "WebMail-SpellcheckEmailsBeforeSending"

                option1.GetOption()
                option_value = Trim(option1.Value)

                'Check if mailbox form is being used and if it is then lookup mailbox level override
                If Not String.IsNullOrEmpty(msMailbox) Then
                    ' This follows the same lock-or-override rule as sharing and file store, so a
                    ' mailbox can only differ from its postoffice when the postoffice value is
                    ' "2".
                    Select Case option_value
                        Case "0", ""
                            cboSpellcheck.SelectedIndex = 0
                            cboSpellcheck.Enabled = False
                            lblSpellcheckOpt.Text = "This option is disabled for all mailboxes in postoffice"
                            lblSpellcheckOpt.Visible = True
                        Case "1"
                            cboSpellcheck.SelectedIndex = 1
                            cboSpellcheck.Enabled = False
                            lblSpellcheckOpt.Text = "This option is set for all mailboxes in postoffice"
                            lblSpellcheckOpt.Visible = True
                        Case "2"
                            cboSpellcheck.Enabled = True
                            option1.Scope = 2
                            option1.Query = msPostoffice + "/" + msMailbox
                            option1.GetOption()
                            option_value = Trim(option1.Value)
                    End Select
                End If

                Select Case option_value
                    Case "0", ""
                        cboSpellcheck.SelectedIndex = 0
                    Case "1"
                        cboSpellcheck.SelectedIndex = 1
                    Case "2"
                        cboSpellcheck.SelectedIndex = 2
                End Select
            End If
        Else
            'Hide file store and spellcheck options if not supported
            If Not ((isOPE Or isOPA) And (version >= 4)) Then
                lblFileStore.Visible = False
                cboFilestore.Visible = False
                lblFilestoreOpt.Visible = False
            End If
            lblSpellcheck.Visible = False
            cboSpellcheck.Visible = False
            lblSpellcheckOpt.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Success is set to False only when an exception is caught; otherwise it keeps the value the
    ''' caller passed in. A single SystemOption instance is reused, and each block sets Scope,
    ''' Query, ValueName and Value before SetOption, so nothing carries over from the previous
    ''' write.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Dim option1 As New SystemOption()

        Try
            'Only change the webmail spam flag if it's not disabled
            If cboSpam.Enabled And String.IsNullOrEmpty(msMailbox) Then
                option1.Scope = 1
                option1.Query = msPostoffice
                option1.ValueName = "WebMail-MessageSpamAction"

                ' Inverse of the load mapping: item 0 stores 1, item 2 stores 5, item 3 stores 8
                ' and item 1 stores 0.
                If cboSpam.SelectedIndex = 0 Then
                    option1.Value = 1
                ElseIf cboSpam.SelectedIndex = 2 Then
                    option1.Value = 5
                ElseIf cboSpam.SelectedIndex = 3 Then
                    option1.Value = 8
                Else
                    option1.Value = 0
                End If

                option1.SetOption()
            End If

            'Only change the sharing flag if it's not disabled
            If cboSharing.Enabled Then
                If Not String.IsNullOrEmpty(msMailbox) Then
                    option1.Scope = 2
                    option1.Query = msPostoffice + "/" + msMailbox
                Else
                    option1.Scope = 1
                    option1.Query = msPostoffice
                End If

                option1.ValueName = "WebMail-Shares"
                ' The combo index is stored as the value, which is the inverse of the load mapping
                ' from "0", "1" and "2" to indexes 0, 1 and 2. Example: in mailbox mode, "Sharing
                ' is enabled" stores 1 under "postoffice/mailbox" with scope 2.
                option1.Value = cboSharing.SelectedIndex

                option1.SetOption()
            End If

            'Only change the filestore flag if it's not disabled
            If cboFilestore.Visible Then
                If cboFilestore.Enabled Then
                    If Not String.IsNullOrEmpty(msMailbox) Then
                        option1.Scope = 2
                        option1.Query = msPostoffice + "/" + msMailbox
                    Else
                        option1.Scope = 1
                        option1.Query = msPostoffice
                    End If

                    option1.ValueName = "WebMail-FileStoreEnabled"
                    option1.Value = cboFilestore.SelectedIndex

                    option1.SetOption()
                End If
            End If

            'Only change the spellcheck flag if it's not disabled
            If cboSpellcheck.Visible Then
                If cboSpellcheck.Enabled Then
                    If Not String.IsNullOrEmpty(msMailbox) Then
                        option1.Scope = 2
                        option1.Query = msPostoffice + "/" + msMailbox
                    Else
                        option1.Scope = 1
                        option1.Query = msPostoffice
                    End If

                    option1.ValueName = "WebMail-SpellcheckEmailsBeforeSending"
                    option1.Value = cboSpellcheck.SelectedIndex

                    option1.SetOption()
                End If
            End If

        Catch ex As Exception
            ' An exception from any SetOption stops the remaining writes, while writes already
            ' made stay in place; the error is reported and Success is set to False.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub cboSpellcheck_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSpellcheck.SelectedIndexChanged
        Dirty = True
    End Sub
End Class
