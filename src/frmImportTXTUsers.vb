' Imports mailboxes from a comma-separated text file into the mail server. ImportUsers sets the
' postoffice and host fields and shows the form modally. The user picks a file and chooses where
' quotas and passwords come from. cmdImport_Click then reads each line, checks the address, makes
' sure the postoffice and domain exist, creates the mailbox and sets its display name, and marks
' it as the default and return address. Problems are gathered into one error text and one flag,
' which drive a single summary message before the form closes.
Option Explicit On

Imports System.IO

Imports CylaTia.Administration


Friend Class frmImportTXTUsers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by the file dialog, but the import reads txtFile.Text, so a path typed into the box is
    ''' used as well.
    ''' </summary>
    Private msFile As String
    Private msDelimiter As String
    ''' <summary>
    ''' Empty means each address's domain decides its postoffice; otherwise imports go to this
    ''' postoffice. Its Length is read without a null check, so it must not be Nothing.
    ''' </summary>
    Private msPostoffice As String
    ''' <summary>
    ''' Host passed to CreatePostOffice, RandomPassword and SetDefaultAndReturnAddress.
    ''' </summary>
    Private msHost As String



    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFile.Click
        Dim oFile As OpenFileDialog



        oFile = New OpenFileDialog
        ' With the default filter index the dialog opens showing .txt files first.
        oFile.Filter = "Text files (*.txt)|*.txt|CSV files (*.csv)|*.csv|All files (*.*)|*.*"
        If oFile.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            msFile = oFile.FileName
            Me.txtFile.Text = oFile.FileName
        End If

    End Sub



    Private Sub cmdImport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImport.Click

        ' The checks run in order and each one exits at its first failure, before any file access.
        If String.IsNullOrEmpty(Me.txtFile.Text) Then
            MessageBox.Show("Please select a file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The quota text is checked only when a fixed quota is chosen. Typed digits are limited by
        ' txtQuota_KeyPress, but pasted text is caught only here.
        If Me._optQuota_2.Checked And Not IsNumeric(Me.txtQuota.Text) Then
            MessageBox.Show("Please set a valid quota.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.txtQuota.Focus()
            Exit Sub
        End If

        If Me._optPassword_2.Checked And String.IsNullOrEmpty(Me.txtPassword.Text) Then
            MessageBox.Show("Please set a password.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.txtPassword.Focus()
            Exit Sub
        End If


        Dim sErrDesc As String
        Dim oFile As FileInfo = New FileInfo(Me.txtFile.Text)
        If Not oFile.Exists Then
            MessageBox.Show("The file selected does not exist. Please select another.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.txtFile.Focus()
            Exit Sub
        End If

        Dim bInvalidNames As Boolean
        Dim oReader As StreamReader
        Dim sLine As String
        Dim sValues() As String
        Dim sAddress As String
        Dim bAddOkay As Boolean
        Cursor.Current = Cursors.WaitCursor
        sErrDesc = String.Empty

        bInvalidNames = False
        ' The Finally block closes the reader even if a create call throws part way through the
        ' file.
        oReader = New StreamReader(oFile.OpenRead)
        Try
        Do While oReader.EndOfStream = False
            Dim sPassword As String
            Dim sMailbox As String
            Dim sPostoffice As String
            Dim sDomain As String
            Dim iQuota As Integer
            Dim sFriendlyName As String

            sLine = oReader.ReadLine
            sValues = sLine.Split(",".ToCharArray)
            sAddress = String.Empty
            sFriendlyName = String.Empty

            If sValues.Length >= 1 Then
                sAddress = sValues(0).Trim
            End If

            If sValues.Length >= 4 Then
                sFriendlyName = sValues(3)
            End If

            If ValidEmail(sAddress) Then
                Dim sVals() As String
                Dim sName As String
                Dim sTemp As String

                sVals = sAddress.Split("@".ToCharArray)
                sName = String.Empty
                sTemp = String.Empty

                If sVals.Length >= 1 Then
                    sName = sVals(0)
                End If

                If sVals.Length >= 2 Then
                    sTemp = sVals(1)
                End If


                'we validate the domain - needs to be valid
                If Domain.ValidDomain(sTemp, True) Then
                    'see if the domain is mapped
                    'if, not adding the mailbox
                    'if is mapped to domain, drop
                    'else if not create domain

                    bAddOkay = False
                    sPostoffice = msPostoffice
                    ' With no postoffice given, a domain not yet known gets a postoffice of the
                    ' same name, created on msHost if it is absent. Adding is always allowed on
                    ' this path.
                    If sPostoffice.Length = 0 Then 'Postoffice not provided 
                        If Domain.DomainExists(sTemp, sPostoffice, "") Then
                            'domain exists in postoffice already, this is ok
                        Else
                            'need postoffice - check if exists
                            sPostoffice = sTemp
                            If Not PostofficeExists(sTemp) Then
                                CreatePostOffice(sTemp, "", msHost)
                            End If
                        End If
                        bAddOkay = True
                    End If

                    ' Whichever branch ran above, the domain is created under sPostoffice if it is
                    ' not there yet.
                    If Not Domain.DomainExists(sTemp, sPostoffice, "") Then
                        CreateDomain(sTemp, sPostoffice)
                    End If

                    ' When a postoffice was given, the add is allowed only if sPostoffice still
                    ' equals it.
                    If msPostoffice.Length > 0 Then
                        If msPostoffice = sPostoffice Then
                            bAddOkay = True
                        End If
                    End If

                    If bAddOkay And ValidDirectoryName(sName) Then

                        ' An existing mailbox is not recreated, but the initial emails and
                        ' default-address steps below still run for it.
                        If Not Mailbox.MailboxExists(sPostoffice, sName, "") Then


                            ' -1 is the starting value. A missing quota column keeps -1, while a
                            ' column that fails to parse, such as "abc", leaves 0 because TryParse
                            ' writes 0 on failure.
                            iQuota = -1
                            If _optQuota_0.Checked Then
                                If sValues.Length >= 3 Then
                                    Integer.TryParse(sValues(2), iQuota)
                                End If
                            ElseIf _optQuota_1.Checked Then
                                iQuota = -1
                            ElseIf _optQuota_2.Checked Then
                                Integer.TryParse(txtQuota.Text, iQuota)
                            End If

                            Dim nMailbox As CylaTia.Mailbox
                            sPassword = String.Empty
                            ' If the password comes from the file and the line has no second
                            ' column, an empty password is passed to CreateMailbox.
                            If _optPassword_0.Checked Then
                                'From file
                                If sValues.Length >= 2 Then
                                    sPassword = sValues(1).Trim
                                End If
                            ElseIf _optPassword_1.Checked Then
                                'random
                                sPassword = RandomPassword(msHost, sPostoffice, sName)
                            ElseIf _optPassword_2.Checked Then
                                'set password
                                sPassword = txtPassword.Text
                            Else
                                sPassword = RandomPassword(msHost, sPostoffice, sName)
                            End If

                            'add the mailbox
                            CreateMailbox(sPostoffice, sName, sPassword, iQuota, "USER")

                            ' The display name is set through a separate Mailbox object after
                            ' creation, using the untrimmed fourth column or an empty string.
                            nMailbox = New CylaTia.Mailbox
                            nMailbox.Postoffice = sPostoffice
                            nMailbox.Mailbox = sName
                            nMailbox.SetDisplayName(sFriendlyName)

                        End If

                        ' This reads the setting for gHost rather than msHost.
                        If GetCreateDomainEmails(gHost) = 1 Then CreateInitialEmails(sPostoffice, sName)

                        'set also as default 
                        Provision.ProvisionCylaTia.SetDefaultAndReturnAddress(sPostoffice, sName, msHost)

                    Else
                        If Not bAddOkay Then
                            ' Every failing line writes the same text, so the message reports that
                            ' some lines failed, not which ones.
                            sErrDesc = "One or more mailboxes could not be created since their domain belongs to another postoffice."
                        Else
                            bInvalidNames = True
                        End If
                    End If
                Else
                    bInvalidNames = True
                End If
            Else
                'Not valid, do not check 
                If sAddress.Length > 0 Then bInvalidNames = True
            End If
        Loop


        Finally
            oReader.Close()
        End Try


        Cursor.Current = Cursors.Default

        ' The postoffice error outranks the invalid-name flag, so at most one warning is shown.
        If Not String.IsNullOrEmpty(sErrDesc) Then
            MessageBox.Show(sErrDesc, "Done", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf bInvalidNames Then
            MessageBox.Show("One or more email addresses were invalid or their domain is not configured on this server and not all mailboxes could be created.", "Done", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            MessageBox.Show("Mailboxes created.", "Done", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' The form closes after every import, whatever the outcome.
        Me.Close()
    End Sub

    ''' <summary>
    ''' The ByRef parameters are only read, never written back. ShowDialog blocks until the form
    ''' closes.
    ''' </summary>
    Public Shared Sub ImportUsers(ByRef sPostoffice As String, ByRef sHost As String)

        Dim f As frmImportTXTUsers
        f = New frmImportTXTUsers
        f.msPostoffice = sPostoffice
        f.msHost = sHost
        f.ShowDialog()

    End Sub

    Private Sub SetPasswordControlState()
        ' The password box is usable only for the fixed-password option. Each password radio
        ' button's CheckedChanged calls this method.
        Me.txtPassword.Enabled = _optPassword_2.Checked
    End Sub

    Private Sub SetQuotaControlState()
        ' The quota box is usable only for the fixed-quota option.
        Me.txtQuota.Enabled = _optQuota_2.Checked
    End Sub

    Private Sub _optPassword_0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optPassword_0.CheckedChanged
        SetPasswordControlState()
    End Sub

    Private Sub _optPassword_1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optPassword_1.CheckedChanged
        SetPasswordControlState()
    End Sub

    Private Sub _optPassword_2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optPassword_2.CheckedChanged
        SetPasswordControlState()
    End Sub

    Private Sub _optQuota_0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optQuota_0.CheckedChanged
        SetQuotaControlState()
    End Sub

    Private Sub _optQuota_1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optQuota_1.CheckedChanged
        SetQuotaControlState()
    End Sub

    Private Sub _optQuota_2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optQuota_2.CheckedChanged
        SetQuotaControlState()
    End Sub


    Private Sub txtQuota_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtQuota.KeyPress
        ' Keys.D0 to D9 are 48 to 57, the codes of the digits '0' to '9'. Back (8) and Enter (13)
        ' also pass, and any other key is replaced by Chr(0) and marked handled so it never
        ' reaches the box.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If (KeyAscii < Keys.D0 Or KeyAscii > Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Back And KeyAscii <> Keys.Enter Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class
