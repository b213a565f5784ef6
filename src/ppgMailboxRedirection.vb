' Shows and edits a mailbox's redirection settings: whether mail is redirected, whether a copy is
' kept, and the list of SMTP addresses it goes to. Initialise reads the mailbox identity from the
' data dictionary, loads the stored option code and semicolon-separated address list, and sets up
' the controls. Add and Remove change the list and mark the page Dirty. CanApplyChanges rejects an
' empty list while redirection is on. ApplyChanges reads the mailbox, rebuilds the list as
' bracketed SMTP entries joined by semicolons, and writes it back with the option code.
Imports CylaTia.MailBoxSearching
Imports CylaTia.Administration
Imports CylaTia.Provision

Friend Class ppgMailboxRedirection
        Inherits GenericPropertyPageControl

    ''' <summary>
    ''' These three fields are set by Initialise and identify the mailbox that ApplyChanges reads
    ''' and edits, so Initialise must run first.
    ''' </summary>
    Private msMailbox As String

    Private msPostoffice As String

    Private msHost As String

    Private Sub chkKeepCopy_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkKeepCopy.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkRedirect_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRedirect.CheckStateChanged
            Dirty = True

            ' The keep-copy box, both buttons and the list are usable only while redirection is
            ' ticked.
            chkKeepCopy.Enabled() = chkRedirect.Checked
            cmdAdd.Enabled() = chkRedirect.Checked
            cmdRemove.Enabled() = chkRedirect.Checked
            lstRedirections.Enabled() = chkRedirect.Checked

    End Sub

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim sRedirection As String = frmRedirectionAddress.GetAddress("", "")
        Dim sExistingList As String
        Dim ExistingAddress As String

        If Not String.IsNullOrEmpty(sRedirection) Then
            sExistingList = ""
            ' Rebuilds the list in the same bracketed, semicolon-joined format that ApplyChanges
            ' writes, so the length check below measures what would be saved.
            For Each ExistingAddress In lstRedirections.Items
                If Not String.IsNullOrEmpty(sExistingList) Then
                    sExistingList &= ";"
                End If
                sExistingList &= "[SMTP:" & ExistingAddress & "]"
            Next
            '    7 + 1 for the semicolon at the end. (Same length if it isn't the last item)
            If (sExistingList.Length + sRedirection.Length + "[SMTP:];".Length) >= 512 Then
                ShowMessageboxForPropertyPage(Me.Page, "You have reached the maximum number of redirections for a mailbox. If you need more, redirect to a group instead.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
            lstRedirections.Items.Add(sRedirection)
            Dirty = True
        End If
    End Sub

    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
            If lstRedirections.SelectedIndex > -1 Then
                If MessageBox.Show("Are you sure you wish to remove the selected email address from the list?", "Remove address", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    lstRedirections.Items.RemoveAt(lstRedirections.SelectedIndex)
                    ' Remove stays disabled after a removal until a new selection re-enables it in
                    ' lstRedirections_SelectedIndexChanged.
                    cmdRemove.Enabled = False
                    Dirty = True
                End If
            End If
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As Generic.Dictionary(Of String, Object))
            Dim nRedirectOptions As Integer
            Dim sRedirections As String
            Dim sRedirection As String


            cmdRemove.Enabled() = False
            msMailbox = Data.Item("mailbox")
            msPostoffice = Data.Item("postoffice")
            msHost = Data.Item("host")

            sRedirections = String.Empty
            ' The returned code selects the checkbox state below, and the address list is read
            ' back from sRedirections after the call.
            nRedirectOptions = modConfig.GetMailBoxRedirection(msPostoffice, msMailbox, sRedirections, msHost)


            ' Code 1 means redirect without a copy, and 2 means redirect and keep a copy. Any
            ' other value turns redirection off and leaves keep-copy unchecked or checked as it
            ' was. ApplyChanges writes these same codes.
            Select Case nRedirectOptions
                Case 1
                    Me.chkRedirect.Checked = True
                    Me.cmdAdd.Enabled = True
                    Me.cmdRemove.Enabled = True
                    Me.chkKeepCopy.Enabled = True
                    Me.chkKeepCopy.Checked = False
                    Me.lstRedirections.Enabled = True
                Case 2
                    Me.chkRedirect.Checked = True
                    Me.cmdAdd.Enabled = True
                    Me.cmdRemove.Enabled = True
                    Me.chkKeepCopy.Enabled = True
                    Me.chkKeepCopy.Checked = True
                    Me.lstRedirections.Enabled = True
                Case Else
                    Me.chkRedirect.Checked = False
                    Me.cmdAdd.Enabled = False
                    Me.cmdRemove.Enabled = False
                    Me.chkKeepCopy.Enabled = False
                    Me.lstRedirections.Enabled = False
            End Select

            If Not String.IsNullOrEmpty(sRedirections) Then
                ' Empty pieces are dropped, so a trailing or doubled semicolon adds no blank row.
                ' Each stored entry is passed with "SMTP" to GetAddressMapAddress to get the
                ' address shown in the list.
                For Each sRedirection In sRedirections.Split(";".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
                    lstRedirections.Items.Add(ProvisionCylaTia.GetAddressMapAddress(sRedirection, "SMTP"))
                Next
            End If
    End Sub

    Private Sub lstRedirections_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstRedirections.SelectedIndexChanged
        If lstRedirections.SelectedItems.Count > 0 Then
            cmdRemove.Enabled() = True
        End If
    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean
        Dim bResult As Boolean

        bResult = True
        ' An empty list is blocked only when redirection is on. With redirection off, an empty
        ' list saves as an empty string.
        If chkRedirect.Checked AndAlso (lstRedirections.Items.Count = 0) Then
            bResult = False
            Me.ErrorProvider.SetError(Me.lstRedirections, "You need to enter an email to redirect to.")
        End If
        Return bResult
    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
            Dim sRedirections As String
            Dim nRedirectType As Integer
            Dim sRedirection As String
            Try
                ' The mailbox is read first so that its current Status, Limit and Size can be
                ' passed back unchanged to EditMailbox. Only the redirect fields are replaced.
                Using defGetMailbox As New Administration.Mailbox
                    With defGetMailbox
                        .Host = msHost
                        .SetHost()
                        .Postoffice = msPostoffice
                        .MailboxName = msMailbox
                        .Limit = -1
                        .RedirectAddress = ""
                        .RedirectStatus = -1

                        .Size = -4
                        .Status = -1

                        .GetMailbox()
                    End With

                    '  Create a list of email addresses to redirect to
                    '  Apply them to redirect to and keep copy options to the mailboxes.                    
                    sRedirections = String.Empty
                    For Each sRedirection In lstRedirections.Items
                        If Not String.IsNullOrEmpty(sRedirections) Then
                            sRedirections &= ";"
                        End If
                        sRedirections &= "[SMTP:" & sRedirection & "]"
                    Next
                    ' This is the same 512-character limit that cmdAdd enforces. It is checked
                    ' again here and rejects the save before EditMailbox is called.
                    If sRedirections.Length >= 512 Then
                        ShowMessageboxForPropertyPage(Me.Page, "You have reached the maximum number of redirections for a mailbox. If you need more, redirect to a group instead.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Success = False
                        Exit Sub
                    End If

                    ' This maps the checkboxes onto the codes Initialise reads: unticked redirect
                    ' gives 0, redirect alone gives 1, and redirect with keep copy gives 2.
                    nRedirectType = 0
                    If chkRedirect.Checked Then
                        If chkKeepCopy.Checked() Then
                            nRedirectType = 2
                        Else
                            nRedirectType = 1
                        End If
                    End If
                    With defGetMailbox
                        .EditMailbox(msPostoffice, msMailbox, sRedirections, nRedirectType, .Status, .Limit, .Size)
                    End With
                End Using

            Catch ex As Exception
                ' Any failure while reading or editing the mailbox is reported and marks the apply
                ' as unsuccessful instead of escaping the page.
                BrateTecSnapIn.ReportSnapInException(ex, Nothing)
                Success = False
            End Try

    End Sub

    Private Sub ppgMailboxRedirection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
