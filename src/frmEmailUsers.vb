' Lets an operator write one email and drop a copy of it into the inbound store-and-forward queue
' for a single mailbox, every mailbox in one post office, or every post office on the system. The
' shared SendMail opens the form with the target; cmdOK validates the fields, copies them into the
' private fields and picks the routing. The routing runs SendToAll, then SendToPostoffice, then
' SendToMailbox. For each recipient, SendToMailbox writes a message file made of
' BuildMessageHeader and the BuildMessage body, then a command file with the same GUID name.
Option Strict Off
Option Explicit On
Imports System.IO
Friend Class frmEmailUsers
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' msFrom, msSubject, msMessage and msDisplayName are only filled in cmdOK_Click, before any
    ''' send; the header and command-file builders read them from here.
    ''' </summary>
    Private msFrom As String
    Private msSubject As String
    Private msMessage As String
    ''' <summary>
    ''' The target set by SendMail: a non-empty mailbox means a single recipient, an empty post
    ''' office means the whole system.
    ''' </summary>
    Private msMailbox As String
    Private msPostoffice As String
    ''' <summary>
    ''' Set True only once validation in cmdOK passes; nothing in this file reads it back after the
    ''' form closes.
    ''' </summary>
    Private mbOK As Boolean
    ''' <summary>
    ''' Copied from the check box in cmdOK; when True, only mailboxes and post offices whose Status
    ''' is 1 get a copy.
    ''' </summary>
    Private mbOnlyEnabled As Boolean
    ''' <summary>
    ''' SendMail always sets this to an empty string; it is handed to SetHost on every Postoffice
    ''' and Mailbox search object.
    ''' </summary>
    Private msHost As String
    Private msDisplayName As String

    ''' <summary>
    ''' Each chosen file path is added as a list item; the files are only read later, when
    ''' BuildMessage encodes them.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim cd As OpenFileDialog

        cd = New OpenFileDialog
        If cd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            lstAttachments.Items.Add(cd.FileName)
        Else
            Exit Sub
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mbOK = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks run in order From, Subject, Message; the first failure focuses that box and leaves
    ''' the form open, so nothing is sent.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        msDisplayName = txtDisplayName.Text

        If String.IsNullOrEmpty(txtFrom.Text.Trim) Or ValidEmail(txtFrom.Text.Trim) = False Then
            MessageBox.Show("You need to enter an email address for the 'From' field.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtFrom.Focus()
            Exit Sub
        Else
            msFrom = txtFrom.Text.Trim
        End If

        If String.IsNullOrEmpty(txtSubject.Text.Trim) Then
            MessageBox.Show("You need to enter a subject.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtSubject.Focus()
            Exit Sub
        End If

        If String.IsNullOrEmpty(txtMessage.Text.Trim) Then
            MessageBox.Show("You need to enter a message.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtMessage.Focus()
            Exit Sub
        End If

        mbOnlyEnabled = chkOnlyEnabled.Checked
        ' Subject and message are kept untrimmed; trimming only decides whether they are blank.
        msSubject = txtSubject.Text
        msMessage = txtMessage.Text
        mbOK = True

        ' A mailbox wins over a post office. SendToPostoffice gets an empty message here, so it
        ' builds the body itself, and only if at least one mailbox is found.
        If Not String.IsNullOrEmpty(msMailbox) Then
            SendToMailbox(msPostoffice, msMailbox, BuildMessage)
        ElseIf String.IsNullOrEmpty(msPostoffice) Then
            SendToAll()
        Else
            SendToPostoffice(msPostoffice, String.Empty)
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' The caption is picked from the arguments, then replaced whenever the post office is empty.
    ''' For example, mailbox "bob" with post office "" shows the system-wide caption, but cmdOK
    ''' still sends only to that mailbox.
    ''' </summary>
    Public Shared Sub SendMail(ByRef sPostoffice As String, Optional ByRef sMailbox As String = "")
        Dim frm As frmEmailUsers

        frm = New frmEmailUsers

        frm.mbOK = False

        If Not String.IsNullOrEmpty(sMailbox) Then
            frm.lblCaption.Text = "Sending email to mailbox " & sMailbox
            frm.chkOnlyEnabled.Visible = False
        ElseIf Not String.IsNullOrEmpty(sPostoffice) Then
            frm.lblCaption.Text = "Sending email to all mailboxes in post office " & sPostoffice
            frm.chkOnlyEnabled.Text = "Only send to enabled mailboxes"
        End If

        If String.IsNullOrEmpty(sPostoffice) Then
            frm.lblCaption.Text = "Sending email to all mailboxes on system"
        End If

        frm.msMailbox = sMailbox
        frm.msPostoffice = sPostoffice
        frm.msHost = String.Empty
        frm.msDisplayName = ""
        ' Defaults to sending only to enabled mailboxes; for a single mailbox the box is hidden
        ' and stays checked.
        frm.chkOnlyEnabled.Checked = True

        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Walks every post office with FindFirstPostoffice/FindNextPostoffice, where 1 means a record
    ''' was found. It builds the body once, so all recipients share the same boundaries and
    ''' attachment encoding.
    ''' </summary>
    Private Sub SendToAll()

        Dim oPostoffice As Postoffice
        Dim sMessage As String
        Dim bSend As Boolean

        oPostoffice = New Postoffice

        With oPostoffice
            .Host = msHost
            .SetHost()

            ' The properties are cleared to these values before the first find and again before
            ' each FindNextPostoffice call.
            .Account = ""
            .Name = ""
            .Status = -1
        End With

        If oPostoffice.FindFirstPostoffice = 1 Then
            sMessage = BuildMessage()
            Do
                bSend = True
                If mbOnlyEnabled Then
                    ' With only-enabled on, a post office whose Status is not 1 is skipped whole,
                    ' along with all its mailboxes.
                    bSend = (oPostoffice.Status = 1)
                End If

                If bSend Then
                    SendToPostoffice(oPostoffice.Name, sMessage)
                End If

                With oPostoffice
                    .Account = ""
                    .Name = ""
                    .Status = -1
                End With
            Loop While oPostoffice.FindNextPostoffice = 1
        End If


    End Sub

    ''' <summary>
    ''' sMessage is ByRef. If it is empty, it is built once at the first mailbox found and then
    ''' reused for every later mailbox in this post office.
    ''' </summary>
    Private Sub SendToPostoffice(ByRef sPostoffice As String, ByRef sMessage As String)

        Dim oMailbox As Mailbox

        oMailbox = New Mailbox

        With oMailbox
            .Host = msHost
            .SetHost()

            .Postoffice = sPostoffice
            .MailboxName = ""
            .Limit = -1
            .RedirectAddress = ""
            .RedirectStatus = -1
            .Size = -4
            .Status = -1
        End With

        If oMailbox.FindFirstMailbox = 1 Then
            If String.IsNullOrEmpty(sMessage) Then
                sMessage = BuildMessage()
            End If

            Do
                ' And binds tighter than Or, so this reads (only-enabled and Status = 1) or not
                ' only-enabled. With the box unchecked, disabled mailboxes also get a copy.
                If mbOnlyEnabled And oMailbox.Status = 1 Or Not mbOnlyEnabled Then
                    SendToMailbox(sPostoffice, oMailbox.MailboxName, sMessage)
                End If

                ' The search fields are set back before each FindNextMailbox, matching the values
                ' used for FindFirstMailbox.
                With oMailbox
                    .Postoffice = sPostoffice
                    .MailboxName = ""
                    .Limit = -1
                    .RedirectAddress = ""
                    .RedirectStatus = -1
                    .Size = -4
                    .Status = -1
                End With
            Loop While oMailbox.FindNextMailbox = 1
        End If

    End Sub

    ''' <summary>
    ''' One new GUID names both the message file under SF\Inbound\Messages and the command file
    ''' under SF\Inbound, tying the two together for each recipient.
    ''' </summary>
    Private Sub SendToMailbox(ByVal sPostoffice As String, ByVal sMailbox As String, ByVal sMessage As String)
        Dim sMessageFile As String
        Dim sGUID As String

        sGUID = GetGUID()

        ' The queue path comes from the global gHost, not from msHost.
        sMessageFile = GetQueueDirectory(gHost) & "\SF\Inbound\Messages\" & sGUID & ".MAI"

        ' FileMode.Create replaces any file with the same name; the Using block closes the message
        ' before the command file that points at it is written.
        Using oMessagestore As StreamWriter = New StreamWriter(File.Open(sMessageFile, FileMode.Create))
            oMessagestore.Write(BuildMessageHeader(sPostoffice, sGUID))
            oMessagestore.Write(sMessage)
        End Using

        SaveCommandFile(sGUID, sMailbox, sPostoffice)

    End Sub

    ''' <summary>
    ''' Only the post office, not the mailbox, goes into the Message-ID, as &lt;GUID@postoffice&gt;.
    ''' Each line ends with AppendLine, so the body that follows carries on the header block.
    ''' </summary>
    Private Function BuildMessageHeader(ByRef sPostoffice As String, ByRef sGUID As String) As String
        Dim sbSource As Text.StringBuilder

        sbSource = New Text.StringBuilder

        sbSource.AppendLine("Received: by " & GetLocalDomainName(gHost) & " with CylaTia; " & Common.FormatMailTime(Now))
        sbSource.AppendLine("Message-ID: <" & sGUID & "@" & sPostoffice & ">")
        If Not String.IsNullOrEmpty(msDisplayName) Then
            sbSource.AppendLine("From: """ & msDisplayName & """ <" & msFrom & ">")
        Else
            sbSource.AppendLine("From: " & msFrom)
        End If
        ' Every copy carries the same fixed To line, whatever mailbox receives it.
        sbSource.AppendLine("To: ""Mail User""")
        sbSource.AppendLine("Subject: " & msSubject)
        sbSource.AppendLine("Date: " & Common.FormatMailTime(Now))
        sbSource.AppendLine("X-Mailer: CylaTia Server 1.00")

        Return sbSource.ToString

    End Function

    ''' <summary>
    ''' Writes key=value lines. Recipients takes the form [SF:postoffice/mailbox] and Sender the
    ''' form [SMTP:from address].
    ''' </summary>
    Private Sub SaveCommandFile(ByRef sGUID As String, ByRef sMailbox As String, ByRef sPostoffice As String)

        Dim sFile As String

        sFile = GetQueueDirectory(gHost) & "\SF\Inbound\" & sGUID & ".MAI"


        Using oStream As StreamWriter = New StreamWriter(File.Open(sFile, FileMode.Create))

            oStream.WriteLine("CommandType=NORMAL")
            oStream.WriteLine("Recipients=[SF:" & sPostoffice & "/" & sMailbox & "]")
            oStream.WriteLine("Sender=[SMTP:" & msFrom & "]")
            oStream.WriteLine("Retries=0")
            ' Whole seconds since 1970-01-01 in UTC, rounded down. For example, 00:01:30.7 UTC on
            ' that date gives 90.
            oStream.WriteLine("TimeAcquired=" & System.Math.Floor((DateTime.Now.ToUniversalTime - (New DateTime(1970, 1, 1))).TotalSeconds))
            oStream.WriteLine("MessageID=" & sGUID & ".MAI")
            oStream.WriteLine("Priority=Normal")
            oStream.WriteLine("Status=UnDelivered")

        End Using

    End Sub

    ''' <summary>
    ''' Does nothing when no attachment is selected, since SelectedIndex is then -1.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click

        If lstAttachments.SelectedIndex >= 0 Then
            lstAttachments.Items.RemoveAt(lstAttachments.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Builds one of four body layouts from two switches, attachments present and chkHTML. Each
    ''' layout starts with a blank line or MIME headers, because BuildMessageHeader has already
    ''' written the other header lines.
    ''' </summary>
    Private Function BuildMessage() As String
        Dim sAttachment As String

        Dim sbSource As System.Text.StringBuilder
        Dim sBoundary As String
        Dim sAlternateBoundary As String

        sbSource = New System.Text.StringBuilder

        ' A boundary is always made but only used in the multipart layouts; the plain layout with
        ' no attachments ignores it.
        sBoundary = GetBoundary()

        If lstAttachments.Items.Count > 0 Then
            sAlternateBoundary = GetBoundary()

            sbSource.AppendLine("MIME-Version: 1.0")
            sbSource.AppendLine("Content-Type: multipart/mixed;")
            sbSource.AppendLine("" & vbTab & "boundary=""" & sBoundary & """")
            sbSource.AppendLine()

            ' With HTML, the first mixed part is a nested multipart/alternative under its own
            ' second boundary. It holds a tag-stripped plain version followed by the raw HTML.
            If chkHTML.Checked Then
                sbSource.AppendLine("--" & sBoundary)
                sbSource.AppendLine("Content-type: multipart/alternative; boundary=""" & sAlternateBoundary & """")
                sbSource.AppendLine()
                sbSource.AppendLine("--" & sAlternateBoundary)
                sbSource.AppendLine("Content-type: text/plain; charset=""US-ASCII""")
                sbSource.AppendLine("Content-transfer-encoding: 7bit")
                sbSource.AppendLine()

                sbSource.AppendLine(StripTags(txtMessage.Text, True))
                sbSource.AppendLine()

                sbSource.AppendLine("--" & sAlternateBoundary)
                sbSource.AppendLine("Content-type: text/html; charset=""US-ASCII""")
                sbSource.AppendLine("Content-transfer-encoding: 7bit")
                sbSource.AppendLine()

                sbSource.AppendLine(txtMessage.Text)
                sbSource.AppendLine()
                sbSource.AppendLine("--" & sAlternateBoundary & "--")
                sbSource.AppendLine()
            Else
                sbSource.AppendLine("--" & sBoundary)
                sbSource.AppendLine("Content-type: text/plain; charset=""US-ASCII""")
                sbSource.AppendLine("Content-transfer-encoding: 7bit")
                sbSource.AppendLine()

                sbSource.AppendLine(txtMessage.Text)
            End If

            ' Each file is read whole at build time and base64-encoded with line breaks. When
            ' SendToAll builds the body once, each file is read only once for all recipients.
            For Each sAttachment In lstAttachments.Items
                sbSource.AppendLine()
                sbSource.AppendLine()
                sbSource.AppendLine("--" & sBoundary)
                sbSource.AppendLine("Content-Type: application/octet-stream; name=""" & GetShortName(sAttachment) & """")
                sbSource.AppendLine("Content-Transfer-Encoding: base64")
                sbSource.AppendLine("Content-Disposition: attachment;")
                sbSource.AppendLine("" & vbTab & "filename=""" & GetShortName(sAttachment) & """")
                sbSource.AppendLine()
                sbSource.AppendLine(Convert.ToBase64String(System.IO.File.ReadAllBytes(sAttachment), Base64FormattingOptions.InsertLineBreaks))
            Next

            sbSource.AppendLine()
            sbSource.AppendLine()
            ' The closing delimiter ends the mixed container after the last attachment part.
            sbSource.AppendLine("--" & sBoundary & "--")
            sbSource.AppendLine()
        Else
            ' No attachments: HTML gives a single multipart/alternative.
            If chkHTML.Checked Then
                sbSource.AppendLine("MIME-Version: 1.0")
                sbSource.AppendLine("Content-Type: multipart/alternative;")
                sbSource.AppendLine("" & vbTab & "boundary=""" & sBoundary & """")
                sbSource.AppendLine()
                sbSource.AppendLine("--" & sBoundary)
                sbSource.AppendLine("Content-type: text/plain; charset=""US-ASCII""")
                sbSource.AppendLine("Content-transfer-encoding: 7bit")
                sbSource.AppendLine()

                sbSource.AppendLine(StripTags(txtMessage.Text, True))
                sbSource.AppendLine()

                sbSource.AppendLine("--" & sBoundary)
                sbSource.AppendLine("Content-type: text/html; charset=""US-ASCII""")
                sbSource.AppendLine("Content-transfer-encoding: 7bit")
                sbSource.AppendLine()

                sbSource.AppendLine(txtMessage.Text)
                sbSource.AppendLine()
                sbSource.AppendLine("--" & sBoundary & "--")
            Else
                ' The leading blank line ends the header block, so the body starts after it.
                sbSource.AppendLine()
                sbSource.AppendLine(txtMessage.Text)
            End If
        End If

        Return sbSource.ToString

    End Function

End Class
