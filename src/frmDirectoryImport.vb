' Implements a modal dialog that imports directory entries from a tab-separated text file into the
' given post office. The shared Import function opens the dialog and returns whether an import run
' finished. The user picks a file, and cmdImport_Click then turns each line into a directory
' entry. For each line it clears the current StoreLibrary entry, sets properties on it through
' Directory calls, and then either commits it and registers it through a Directory object (when a
' mailbox is known) or creates it through StoreLibrary.
Imports System.IO
Imports PriraTo

Friend Class frmDirectoryImport
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Default post office, set by Import, used for any line whose first column is empty.
    ''' </summary>
    Public Account As String
    Public host As String
    ''' <summary>
    ''' Holds the path picked in the file dialog; the import itself reads txtFile.Text, so a path
    ''' typed into the box is used as well.
    ''' </summary>
    Private msFile As String
    ''' <summary>
    ''' Value Import returns; it becomes True only after cmdImport_Click has run through the whole
    ''' file.
    ''' </summary>
    Private mbOK As Boolean

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        ' Leaves the result False so Import reports that nothing was imported when the dialog is
        ' simply closed.
        mbOk = False
        Close()
    End Sub

    Private Sub cmdFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFile.Click

        Dim oFile As New OpenFileDialog()
        ' Whatever the extension chosen here, the import parses every line as tab-separated
        ' fields.
        oFile.Filter = "Text files (*.txt)|*.txt|CSV files (*.csv)|*.csv|All files (*.*)|*.*"

        If oFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            msFile = oFile.FileName
            txtFile.Text = msFile
        End If

    End Sub

    ''' <summary>
    ''' Returns the trimmed field at ItemIndex, or an empty string when the line has too few fields,
    ''' so short lines still give a value for every column.
    ''' </summary>
    Private Function GetStringSplitItem(ByVal Items() As String, ByVal ItemIndex As Integer) As String

        GetStringSplitItem = string.Empty

        if Items.Length > itemIndex then
            GetStringSplitItem = Items(ItemIndex).Trim()

            ' Removes one pair of surrounding quotes, e.g. a field of  "Smith"  becomes Smith; a
            ' field that is only "" or a single " becomes empty.
            If GetStringSplitItem.StartsWith("""") And GetStringSplitItem.EndsWith("""") Then
                ' strip off initial and final " characters
                If GetStringSplitItem.Length > 2 Then
                    GetStringSplitItem = GetStringSplitItem.Substring(1, GetStringSplitItem.Length - 2)
                Else
                    GetStringSplitItem = ""
                End If
            End If
        end if

    End Function

    ''' <summary>
    ''' Checks the file, then reads it line by line, skipping any line whose post office is unknown,
    ''' and reports at the end whether any lines were skipped.
    ''' </summary>
    Private Sub cmdImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImport.Click
        Dim oFI As FileInfo
        Dim Reader As StreamReader
        Dim Values() As String
        Dim oDir As Directory
        Dim oEnt As CylaTia.Mailbox
        Dim bError As Boolean
        Dim sAccount As String
        Dim sName As String
        Dim sMailbox As String
        Dim oLine As String

        If String.IsNullOrEmpty(txtFile.Text) Then
            MessageBox.Show("Please select a file.", "Error", MessageBoxButtons.Ok, MessageBoxIcon.Error)
            Exit Sub
        End If

        oFI = New FileInfo(txtFile.Text)

        If Not oFI.Exists() Then
            MessageBox.Show("The file selected does not exist. Please select another.", "Error", _
                MessageBoxButtons.Ok, MessageBoxIcon.Error)
            txtFile.Focus()
            Exit Sub
        End If

        ' The wait cursor stays on for the whole loop and is reset after the reader is closed.
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        bError = False
        Reader = New StreamReader(oFI.OpenRead())

        Do Until Reader.EndOfStream()

            Dim bSkipItem As Boolean = False
            oLine = Reader.ReadLine()
            ' Splitting on tabs keeps empty fields, so column positions hold: 0 post office, 1
            ' mailbox, 2 display name, 3 email address, 4 to 34 the further contact fields.
            Values = oLine.Split(vbTab.ToCharArray())

            sAccount = GetStringSplitItem(Values, 0)
            ' A named post office must pass PostofficeExists, or the line is skipped and bError is
            ' set; an empty first column falls back to the form's Account.
            If Not String.IsNullOrEmpty(sAccount) Then
                If Not PostofficeExists(sAccount) Then
                    bError = True
                    bSkipItem = True
                End If
            Else
                sAccount = Account
            End If

            If Not bSkipItem Then
                Dim sAddress As String
                Dim sName2 As String
                Dim DirectoryEntryID As String
                Dim DLI As String
                Dim oAddressMap As AddressMap

                sMailbox = GetStringSplitItem(Values, 1)
                sAddress = GetStringSplitItem(Values, 3)
                sName = GetStringSplitItem(Values, 2)
                ' Keeps a copy of the name, which is put back into sName after the display name
                ' properties are written.
                sName2 = sName
                ' Clears the current StoreLibrary entry so that properties from the previous line
                ' are not carried into this one.
                StoreLibrary.DirectoryEntry_Clear()

                ' With linking on, a line without a mailbox tries to find one through the address
                ' map, while a line with a mailbox takes its address and name from that mailbox.
                If chkLink.Checked Then
                    If sMailbox.Length = 0 Then

                        ' Determine if a mailbox forwards to this
                        If CylaTia.Administration.modConfig.IsValidEmail(sAddress) Then
                            oAddressMap = New AddressMap
                            With oAddressMap
                                .Account = sAccount
                                .DestinationAddress = ""
                                .Scope = ""
                                .SourceAddress = "[SMTP:" & sAddress & "]"

                                If .GetAddressMap() > 0 Then
                                    sMailbox = modMain.GetMailboxFromAddress(.DestinationAddress)
                                End If
                            End With
                        End If

                    Else
                        ' Here the address and name from columns 3 and 2 are replaced by the
                        ' mailbox's default sender and its display name.
                        oEnt = New CylaTia.Mailbox
                        oEnt.Postoffice = sAccount
                        oEnt.Mailbox = sMailbox
                        sAddress = CylaTia.Mailbox.GetDefaultSender(sAccount, sMailbox, 0)
                        sName = oEnt.GetDisplayName()
                        sName2 = sName
                    End If

                End If

                ' Both stay empty for lines with no mailbox, and only the mailbox branches below
                ' use them.
                DLI = String.Empty
                DirectoryEntryID = String.Empty
                ' For a mailbox, e.g. "jdoe", the entry ID is "[jdoe]"; the filter selects post
                ' office, mailbox and ID, and when Directory_GetEntry returns 0 the entry is
                ' opened by its locator instead.
                If Not String.IsNullOrEmpty(sMailbox) Then
                    DLI = GetMailboxDLI(sAccount, sMailbox)
                    DirectoryEntryID = "[" + sMailbox + "]"
                    StoreLibrary.Directory_SetFilterProperty("POSTOFFICE", sAccount)
                    StoreLibrary.Directory_SetFilterProperty("MAILBOX", sMailbox)
                    StoreLibrary.Directory_SetFilterProperty("DIRECTORYID", DirectoryEntryID)
                    If StoreLibrary.Directory_GetEntry() = 0 Then
                        StoreLibrary.Directory_OpenEntry(DLI, "")
                    End If
                Else
                    ' Without a mailbox the keys go straight onto the current entry, with an empty
                    ' DIRECTORYID.
                    Call Directory.DirectoryEntry_SetProperty("", "POSTOFFICE", sAccount)
                    Call Directory.DirectoryEntry_SetProperty("", "MAILBOX", sMailbox)
                    Call Directory.DirectoryEntry_SetProperty("", "DIRECTORYID", "")
                End If

                ' Every text value is encoded with EncodeMIMEHeader as UTF-8 before it is stored;
                ' the display name is written under two keys.
                Call Directory.VB_DirectoryEntry_SetProperty("", "DISPLAYNAME", TransferEncoding.EncodeMIMEHeader(sName, "UTF-8", False, False))
                call Directory.VB_DirectoryEntry_SetProperty("", "PR_DISPLAY_NAME", TransferEncoding.EncodeMIMEHeader(sName, "UTF-8", False, False))

                sName = sName2
                ' Additional name info
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_GIVEN_NAME", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 4), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_MIDDLE_NAME", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 5), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_SURNAME", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 6), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_NICKNAME", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 7), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_DISPLAY_NAME_PREFIX", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 8), "UTF-8", False, False))

                ' The address, taken from the file or from the linked mailbox, is written under
                ' both email keys.
                Call Directory.VB_DirectoryEntry_SetProperty("", "EMAIL", TransferEncoding.EncodeMIMEHeader(sAddress, "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_EMAIL_ADDRESS", TransferEncoding.EncodeMIMEHeader(sAddress, "UTF-8", False, False))

                ' Columns 9 to 22 hold company, business address, phone and web fields, in the
                ' order of these calls.
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_COMPANY_NAME", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 9), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_STREET_ADDRESS", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 10), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_HOME_TELEPHONE_NUMBER", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 11), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_OFFICE_TELEPHONE_NUMBER", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 12), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_CELLULAR_TELEPHONE_NUMBER", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 13), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_LOCALITY", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 14), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_STATE_OR_PROVINCE", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 15), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_POSTAL_CODE", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 16), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_COUNTRY", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 17), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_DEPARTMENT_NAME", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 18), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_ASSISTANT", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 19), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_BUSINESS_HOME_PAGE", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 20), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_BUSINESS_FAX_NUMBER", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 21), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_PAGER_TELEPHONE_NUMBER", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 22), "UTF-8", False, False))

                ' Columns 23 to 29 hold messenger, title and the home address.
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_MSMESSENGER", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 23), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_TITLE", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 24), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_HOME_STREET_ADDRESS", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 25), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_HOME_LOCALITY", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 26), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_HOME_STATE_OR_PROVINCE", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 27), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_HOME_POSTAL_CODE", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 28), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_HOME_COUNTRY", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 29), "UTF-8", False, False))

                ' Columns 30 to 34 hold the other address; no column past 34 is read.
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_OTHER_STREET_ADDRESS", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 30), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_OTHER_LOCALITY", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 31), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_OTHER_STATE_OR_PROVINCE", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 32), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_OTHER_POSTAL_CODE", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 33), "UTF-8", False, False))
                Call Directory.VB_DirectoryEntry_SetProperty("", "PR_OTHER_COUNTRY", TransferEncoding.EncodeMIMEHeader(GetStringSplitItem(Values, 34), "UTF-8", False, False))


                ' Entries tied to a mailbox are committed and then registered through a Directory
                ' object; all others are created from the current entry.
                If Not String.IsNullOrEmpty(sMailbox) Then
                    StoreLibrary.DirectoryEntry_Commit()

                    oDir = New Directory
                    oDir.Account = sAccount
                    oDir.DirectoryLocatorID = DLI
                    oDir.DirectoryEntryID = DirectoryEntryID
                    oDir.DisplayName = TransferEncoding.EncodeMIMEHeader(sName, "UTF-8", False, False)
                    ' The address gets the same "[SMTP:...]" wrapping used for the address map
                    ' lookup.
                    oDir.MailAddress = "[SMTP:" & sAddress & "]"
                    oDir.EntryType = 0
                    oDir.AddDirectory()

                Else
                    StoreLibrary.Directory_CreateEntry()
                End If

            End If

        Loop

        Reader.Close()
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        ' In this code bError is set only when a line's post office fails PostofficeExists.
        If bError Then
            MessageBox.Show("One or more email directory entries were invalid or already exist and not all could be imported.", "Done", MessageBoxButtons.Ok, MessageBoxIcon.Warning)
        Else
            MessageBox.Show("Directory entries imported.", "Done", MessageBoxButtons.Ok, MessageBoxIcon.Information)
        End If

        ' The result is True even when some lines were skipped; it only shows that the run reached
        ' the end of the file.
        mbOK = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Creates the dialog, passes the post office and host, and blocks in ShowDialog until the form
    ''' closes, then returns mbOK.
    ''' </summary>
    Public Shared Function Import(ByVal PostOffice As String, ByVal Host As String) As Boolean

        Dim oDlg As New frmDirectoryImport
        oDlg.Account = PostOffice
        oDlg.host = Host
        oDlg.mbOK = False
        oDlg.ShowDialog()

        Return oDlg.mbOK
    End Function

    Private Function GetMailboxDLI(ByRef PostofficeName As String, ByRef MailboxName As String)

        GetMailboxDLI = "VCF://" & PostofficeName & "/" & MailboxName & "/$VCFROOT/[" & MailboxName & "]"

    End Function

End Class
