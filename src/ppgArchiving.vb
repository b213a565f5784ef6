''' <summary>
''' Property page that loads a host's archive settings into its controls and writes them back:
''' whether archiving is on, the archive-time option, the postoffice, the mailbox and the folder.
''' Initialise fills the postoffice list and the stored values. Choosing a postoffice refills the
''' mailbox list. Each edit marks the page dirty and sets the restart flag. CanApplyChanges checks
''' the entries only while archiving is enabled, and ApplyChanges saves all five settings and warns
''' about the restart when the flag is set.
''' </summary>
Class ppgArchiving
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Set by every change handler; ApplyChanges reads it to decide whether to show the restart
    ''' message.
    ''' </summary>
    Private mbServiceRestartNeeded As Boolean
    ''' <summary>
    ''' Host passed to every config read and write and to SetHost; "localhost" is stored as an empty
    ''' string.
    ''' </summary>
    Private msHost As String

    Private Sub cboAccount_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAccount.SelectedIndexChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True

        'Populate the mailboxes available
        If Not String.IsNullOrEmpty(cboAccount.Text) Then
            Dim iMailboxTotal As Integer
            cboMailbox.Items.Clear()

            Dim oMB As Mailbox = New Mailbox
            iMailboxTotal = oMB.GetLength

            ' The mailbox list is filled only for totals up to 500: 500 fills it, 501 leaves it
            ' empty after the Clear above.
            If iMailboxTotal < 501 Then
                With oMB
                    .Host = msHost
                    .SetHost()
                    .Postoffice = cboAccount.Text
                    .MailboxName = ""
                    .Limit = -1
                    .RedirectAddress = ""
                    .RedirectStatus = -1
                    .Size = -2

                    ' A return of 1 means a mailbox was found and its name is in MailboxName; the
                    ' search fields are reset after each hit so every FindNextMailbox call uses
                    ' the same criteria as the first.
                    If .FindFirstMailbox = 1 Then
                        Do
                            cboMailbox.Items.Add(.MailboxName)
                            .Postoffice = cboAccount.Text
                            .MailboxName = ""
                            .Limit = -1
                            .RedirectAddress = ""
                            .RedirectStatus = -1
                            .Size = -2
                        Loop While .FindNextMailbox = 1
                    End If
                End With
            End If
        End If
    End Sub

    Private Sub cboMailbox_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboMailbox.SelectedIndexChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub chkArchiveTime_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkArchiveTime.CheckStateChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub chkEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnabled.CheckStateChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        Dim iStatus As Integer

        msHost = CStr(Data("host"))
        ' The match ignores case under the current culture, so "LocalHost" also becomes "".
        If (msHost.Equals("localhost", StringComparison.CurrentCultureIgnoreCase)) Then msHost = ""

        txtFolder.RestrictionFunction = AddressOf ValidateFolder
        txtFolder.ErrorProvider = Me.ErrorProvider

        iStatus = modConfig.GetArchiveStatus(msHost)
        ' Status 0 means disabled, 1 means enabled with the archive-time box checked, and any
        ' other value means enabled with it unchecked, matching the values ApplyChanges writes.
        chkEnabled.Checked = iStatus <> 0
        chkArchiveTime.Checked = iStatus = 1

        cboAccount.Items.Clear()
        With New Postoffice
            .Host = msHost
            .SetHost()
            .Account = ""
            .Name = ""
            .Status = -1

            ' Same enumeration pattern as the mailbox search: collect Name while the find call
            ' returns 1, resetting the fields before each FindNextPostoffice.
            If .FindFirstPostoffice = 1 Then
                Do
                    cboAccount.Items.Add(.Name)
                    .Account = ""
                    .Name = ""
                    .Status = -1
                Loop Until .FindNextPostoffice() <> 1
            End If
        End With
        ' Stored values are set as text after the list is filled, so a saved postoffice or mailbox
        ' shows even if it is not among the items.
        cboAccount.Text = modConfig.GetArchivePostoffice(msHost)
        cboMailbox.Text = modConfig.GetArchiveMailbox(msHost)
        txtFolder.Text = modConfig.GetArchiveFolder(msHost)
    End Sub

    Private Function ValidateFolder(ByVal Text As String) As RestrictedInputTextBox.ValidationResult
        Dim oResult As RestrictedInputTextBox.ValidationResult = New RestrictedInputTextBox.ValidationResult

        oResult.Valid = ValidDirectoryName(Text)
        If Not oResult.Valid Then oResult.Message = "You need to set a valid directory name within the mailbox to archive to. This must not be a full path, but just a folder name."

        Return oResult
    End Function

    Protected Overrides Function CanApplyChanges() As Boolean
        Dim bResult As Boolean = True

        ' When both combo boxes are empty, both errors are set and focus ends on the mailbox box,
        ' since it is focused last.
        If chkEnabled.Checked Then
            If String.IsNullOrEmpty(cboAccount.Text) Then
                bResult = False
                Me.ErrorProvider.SetError(cboAccount, "You need to set a postoffice to archive to.")
                cboAccount.Focus()
            End If

            If String.IsNullOrEmpty(cboMailbox.Text) Then
                bResult = False
                Me.ErrorProvider.SetError(cboMailbox, "You need to set a mailbox to archive to.")
                cboMailbox.Focus()
            End If

            ' A non-short-circuit And is used, so the folder check always runs and shows its own
            ' error even when an earlier check already failed.
            bResult = txtFolder.Validate(Nothing) And bResult
        End If

        Return bResult
    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Dim iStatus As Integer

        Try
            iStatus = 0
            ' Disabled saves 0; enabled saves 1 with the archive-time box checked, or 2 without.
            If chkEnabled.Checked Then iStatus = CInt(IIf(chkArchiveTime.Checked, 1, 2))
            SetArchiveStatus(iStatus, msHost)

            SetArchivePostoffice(cboAccount.Text, msHost)
            SetArchiveMailbox(cboMailbox.Text, msHost)
            ' Only the folder is trimmed; the postoffice and mailbox text are saved as typed.
            SetArchiveFolder(Trim(txtFolder.Text), msHost)

            If mbServiceRestartNeeded Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the MTA service before they become active.", "Service restart needed", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            ' Any failure is reported and Success is cleared, but settings saved before the
            ' exception are not undone here.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub txtFolder_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFolder.TextChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub
End Class
