''' <summary>
''' Fills a mailbox property page with three spam check boxes (greylisting, junk report, outbound
''' whitelisting) and saves them back as mailbox-level options. For each feature, Initialise reads a
''' server-wide mode: 1 or 0 fixes the box as checked or unchecked and disables it. A mode of 2
''' hands the choice to the postoffice option, which can fix the box itself or pass it on to the
''' mailbox option. The change handlers set Dirty, and ApplyChanges writes 1 only for boxes that are
''' both checked and enabled. The host, postoffice and mailbox fields are filled by Initialise and
''' used by ApplyChanges, so Initialise must run first.
''' </summary>
Class ppgMailboxSpam
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Joined with the mailbox as "postoffice/mailbox" to address mailbox-level options.
    ''' </summary>
    Private msPostoffice As String
    Private msHost As String
    Private msMailbox As String
    ''' <summary>
    ''' A value of 11 or higher makes the outbound whitelist box visible.
    ''' </summary>
    Private mProductVersion As Short

    Private Sub chkGreylisting_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGreylisting.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkJunkReport_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkJunkReport.CheckStateChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Reads the postoffice-level (optMaster) setting. A value of 1 forces the box checked and
    ''' disabled, 2 defers to ConfigureMailboxCheckBox, and any other value forces it unchecked and
    ''' disabled.
    ''' </summary>
    Private Shared Sub ConfigurePostofficeMailboxDelegatedCheckBox(ByVal chkCheckBox As CheckBox, ByVal Postoffice As String, ByVal Mailbox As String, ByVal SettingName As String, Optional ByVal sHost As String = "")
        Dim result As String

        Result = String.Empty

        If Options.GetOption(sHost, modEnum.OptionType.optMaster, Postoffice, SettingName, Result) Then
            If Result = 1 Then
                ' Globally enabled -> check box and exit
                chkCheckBox.Checked = True
                chkCheckBox.Enabled = False
            ElseIf Result = 2 Then
                ' Delegated at mailbox level - need to check MB option
                ConfigureMailboxCheckBox(chkCheckBox, Postoffice, Mailbox, SettingName, sHost)
            Else
                ' Disabled globally -> uncheck box and exit
                chkCheckBox.Enabled = False
                chkCheckBox.Checked = False
            End If
        Else
            ' If the postoffice option cannot be read, the feature is treated as unavailable.
            chkCheckBox.Checked = False
            chkCheckBox.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the option keyed "postoffice/mailbox". For example, "1" checks the box and "0" clears
    ''' it; if the read fails, the box keeps its current state. The box is enabled either way so the
    ''' user can change it.
    ''' </summary>
    Private Shared Sub ConfigureMailboxCheckBox(ByVal chkCheckBox As CheckBox, ByVal Postoffice As String, ByVal Mailbox As String, ByVal SettingName As String, Optional ByVal sHost As String = "")
        Dim result As String

        Result = String.Empty

        ' Work out if likely to be enabled or not. First check if by delegated
        If Options.GetOption(sHost, modEnum.OptionType.optMailbox, Postoffice & "/" & Mailbox, SettingName, Result) Then
            chkCheckBox.Checked = CDbl(Result) = 1
        End If
        chkCheckBox.Enabled = True
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        Dim iResult As Integer

        ' Data must hold "postoffice", "mailbox" and "host" keys, because Dictionary.Item throws
        ' KeyNotFoundException for a missing key.
        msPostoffice = CStr(Data.Item("postoffice"))
        msMailbox = CStr(Data.Item("mailbox"))
        msHost = CStr(Data.Item("host"))

        ' Retrieve version
        mProductVersion = CylaTia.Administration.modConfig.GetProductVersion("")

        ' Reads the server-wide greylisting mode from the SMTP connector registry key.
        iResult = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Greylist IPAddresses", 0, "")

        ' Result will be 1 (enabled globally), 2 (delegated at mailbox) or 0 (disabled globally)
        If iResult = 2 Then
            ' Delegated at mailbox level - need to check MB option
            ConfigurePostofficeMailboxDelegatedCheckBox(chkGreylisting, msPostoffice, msMailbox, "SMTP-GreyListing")
        Else
            ' Any mode other than 2 locks the box, and only 1 shows it checked.
            chkGreylisting.Checked = iResult = 1
            chkGreylisting.Enabled = False
        End If

        ' Show the whitelisting feature in product version 11 and later.
        If mProductVersion >= 11 Then
            chkWhitelistOutbound.Visible = True

            Dim value As Integer
            ' Uses the same three-way mode as greylisting, applied to whitelisting authorized
            ' recipients.
            value = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Whitelist Authorized Recipients", 0, "")

            If value = 2 Then
                ConfigurePostofficeMailboxDelegatedCheckBox(chkWhitelistOutbound, msPostoffice, msMailbox, "SMTP-WhitelistAuthorizedRecipients")
            Else
                chkWhitelistOutbound.Checked = value = 1
                chkWhitelistOutbound.Enabled = False
            End If
        Else
            chkWhitelistOutbound.Visible = False
        End If

        ' The junk report follows the same 0/1/2 convention, but the delegated case is resolved
        ' here rather than through the shared helpers.
        iResult = modConfig.GetJunkReportEnabled(msHost)

        ' Result will be 1 (enabled globally), 2 (delegated at mailbox) or 0 (disabled globally)
        If iResult = 2 Then
            ' Delegated at mailbox level - need to check MB option
            Dim sResult As String = String.Empty
            ' A postoffice value of 1 locks the box checked. Any other value falls through to the
            ' mailbox option, where a failed read clears the box.
            If Options.GetOption(msHost, OptionType.optMaster, msPostoffice, "Mailbox-JunkReport-Status", sResult) Then
                If sResult = 1 Then
                    ' Globally enabled -> check box and exit
                    chkJunkReport.Checked = True
                    chkJunkReport.Enabled = False
                Else
                    ' Need to check mailbox level
                    If Options.GetOption(msHost, OptionType.optMailbox, msPostoffice & "/" & msMailbox, "Mailbox-JunkReport-Status", sResult) Then
                        chkJunkReport.Checked = CDbl(sResult) = 1
                    Else
                        chkJunkReport.Checked = False
                    End If
                End If
            End If
        Else
            chkJunkReport.Checked = iResult = 1
            chkJunkReport.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A disabled box always writes 0 even when it shows checked, so settings locked at a higher
    ''' level are stored as 0 for the mailbox. The whitelist option is written only when its box is
    ''' visible.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Dim iResult As Integer
        Try
            iResult = 0
            If chkGreylisting.Checked And chkGreylisting.Enabled Then iResult = 1
            Options.SetOption(msHost, OptionType.optMailbox, msPostoffice & "/" & msMailbox, "SMTP-GreyListing", iResult)

            iResult = 0
            If chkJunkReport.Checked And chkJunkReport.Enabled Then iResult = 1

            Options.SetOption(msHost, OptionType.optMailbox, msPostoffice & "/" & msMailbox, "Mailbox-JunkReport-Status", iResult)

            If chkWhitelistOutbound.Visible Then
                iResult = 0
                If chkWhitelistOutbound.Checked And chkWhitelistOutbound.Enabled Then
                    iResult = 1
                End If
                Options.SetOption(msHost, OptionType.optMailbox, msPostoffice & "/" & msMailbox, "SMTP-WhitelistAuthorizedRecipients", iResult)
            End If
        Catch ex As Exception
            ' Any failure is reported and Success is set to False. Writes that ran before the
            ' failure are not undone.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try

    End Sub

    ''' <summary>
    ''' As with the other boxes, any change marks the page as needing to be applied.
    ''' </summary>
    Private Sub chkWhitelistOutbound_CheckedChanged(sender As [Object], e As EventArgs) Handles chkWhitelistOutbound.CheckedChanged
        Dirty = True
    End Sub
End Class
