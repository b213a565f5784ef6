' Shows the details of one queued SMTP message, read from a command file of Name=Value lines, and
' offers actions on the sender's IP address, mailbox and queued mail. The constructor stores the
' command file, and OnLoad then calls PopulateMessageDetails. That method parses the file into a
' dictionary and fills the text boxes through GetDetail and ConvertTimestamp. The block, disable
' and delete buttons act on the values that loading put in txtClientIP, txtPostoffice and
' txtMailbox. The view and send-history buttons use MessageFile, a path derived from the command
' file.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports CylaTia.Administration
Imports CylaTia.Libraries
Imports CylaTia.Libraries.MatchingEngine
Imports CylaTia.Framework.Component
Imports CylaTia.Queueing
Imports CylaTia.Enterprise.Administration

Public Class frmMessageDetails
    Public ReadOnly Property CommandFile() As System.IO.FileInfo
        Get
            Return _CommandFile
        End Get
    End Property
    Private _CommandFile As System.IO.FileInfo


    ''' <summary>
    ''' Built once, on first read, as a file with the same name in a Messages subfolder of the
    ''' command file's folder, so C:\Q\a.cmd gives C:\Q\Messages\a.cmd. A Nothing CommandFile makes
    ''' this throw.
    ''' </summary>
    Public ReadOnly Property MessageFile() As System.IO.FileInfo
        Get
            If _MessageFile Is Nothing Then
                _MessageFile = New System.IO.FileInfo(String.Format("{0}\Messages\{1}", CommandFile.DirectoryName, CommandFile.Name))
            End If
            Return _MessageFile
        End Get
    End Property
    Private _MessageFile As System.IO.FileInfo

    Public Sub New(ByVal CommandFile As System.IO.FileInfo)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _CommandFile = CommandFile
    End Sub

    Private Sub PopulateMessageDetails()
        Try
            ' The capacity of 3 is only the starting size, and the dictionary grows as more keys
            ' are added.
            Dim props As New Dictionary(Of String, String)(3)

            Dim delimeter As String = "="
            Dim seperators As Char() = delimeter.ToCharArray()

            Using reader As System.IO.StreamReader = New System.IO.StreamReader(CommandFile.OpenRead)
                    Dim a As String() = Nothing
                    While reader.EndOfStream = False
                        ' A count of 2 splits at the first "=" only, so "Sender=a=b" gives the key
                        ' "Sender" and the value "a=b". A line with no "=" yields one element and
                        ' is skipped below.
                        a = reader.ReadLine.Split(seperators, 2)
                        ' The first line for a key wins and later duplicates are ignored. Keys use
                        ' the default comparer, so they are case-sensitive.
                        If a.Length >= 2 AndAlso props.ContainsKey(a(0)) = False Then
                            props.Add(a(0), a(1))
                        End If
                    End While
            End Using

            Dim authstatus As String

            txtFilename.Text = CommandFile.Name
            SenderTextBox.Text = GetDetail(props, "Sender")
            RecipientsTexBox.Text = GetDetail(props, "Recipients")
            RetryCountTextBox.Text = GetDetail(props, "Retries")
            ' Empty here means the key was missing or its value was blank.
            If RetryCountTextBox.Text.Length = 0 Then RetryCountTextBox.Text = "No send attempt yet"
            StatusTextBox.Text = GetDetail(props, "Status")
            PriorityTextBox.Text = GetDetail(props, "Priority")
            ' ConvertTimestamp returns an empty string for a missing or non-numeric value, which
            ' is what the fallback text for NextSendTime below relies on.
            CreatedTextBox.Text = ConvertTimestamp(GetDetail(props, "TimeAcquired"))
            NextSendTimeTextBox.Text = ConvertTimestamp(GetDetail(props, "NextSendTime"))
            If NextSendTimeTextBox.Text.Length = 0 Then NextSendTimeTextBox.Text = "No send attempt yet"
            txtClientIP.Text = GetDetail(props, "ClientIP")
                txtPostoffice.Text = GetDetail(props, "Account")
                txtMailbox.Text = GetDetail(props, "User")

                authstatus = GetDetail(props, "AuthenticationStatus")
                ' Any value other than "1" or "2", including a missing key, clears the field. Case
                ' "2" reuses the IP already placed in txtClientIP.
                Select Case authstatus
                    Case "1"
                        txtAuthenticationStatus.Text = "Authenticated"
                    Case "2"
                        txtAuthenticationStatus.Text = "IP " + txtClientIP.Text + " permitted to relay"
                    Case Else
                        txtAuthenticationStatus.Text = ""
            End Select

        Catch ioEx As System.IO.IOException
            ' The file is fully read before any field is set, so an I/O failure leaves every box
            ' unchanged. Any other exception, such as a timestamp outside the DateTime range, goes
            ' to ReportSnapInException.
            MessageBox.Show(String.Format("Unable to load message details: {0}", ioEx.Message), "Message Details Unavailable", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch aEx As Exception
            BrateTecSnapIn.ReportSnapInException(aEx, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Returns an empty string for a missing key instead of throwing, so callers can test the
    ''' length of the result.
    ''' </summary>
    Private Function GetDetail(ByVal Details As Dictionary(Of String, String), ByVal DetailName As String) As String
        Dim val As String = String.Empty
        If Details.ContainsKey(DetailName) = True Then val = Details(DetailName)
        Return val
    End Function

    ''' <summary>
    ''' Reads the text as whole seconds since 1970-01-01. For example, "86400" becomes 1970-01-02
    ''' 00:00 and is then shown in local time in the current culture's default format. The base date
    ''' has an Unspecified kind, which ToLocalTime treats as UTC. A negative number gives a date
    ''' before 1970.
    ''' </summary>
    Private Function ConvertTimestamp(ByVal Timestamp As String) As String
        Dim val As String = String.Empty
        Dim seconds As Long = 0
        If Long.TryParse(Timestamp, seconds) Then
            Dim dteForm As DateTime = New DateTime(1970, 1, 1)
            Dim dteNow As DateTime = dteForm.Add(TimeSpan.FromSeconds(seconds))
            val = dteNow.ToLocalTime.ToString
        End If
        Return val
    End Function

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' The base call raises the Load event first, so Load handlers run before the fields are
        ' filled.
        MyBase.OnLoad(e)

        PopulateMessageDetails()
    End Sub

    Private Sub CloseWindowButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseWindowButton.Click
        Me.Close()
    End Sub

    Private Sub cmdBlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBlock.Click
        ' An address that fails validation returns silently, with no message to the user.
        If Domain.ValidIP(txtClientIP.Text, False, False, True) = False Then
            Return
        End If

        If MsgBox("Are you sure you wish to block the IP address " + txtClientIP.Text + " from accessing the SMTP service?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
            Return
        End If

        ' Adds a CONNECT access entry for the SYSTEM account with the client IP as the address
        ' mask. An AddAccess result of 0 is reported as a failure, and success shows nothing.
        Using m As New SMTPAccess
            With m
                .Host = ""
                .SetHost()
                .Account = "SYSTEM"
                .AddressMask = txtClientIP.Text
                .Mode = 1
                .Right = "CONNECT"
                .Status = 1
                If m.AddAccess() = 0 Then
                    MessageBox.Show("Failed to add SMTP access address.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
            End With
        End Using

    End Sub

    Private Sub cmdDisable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDisable.Click
        ' Either a missing postoffice or a missing mailbox ends the handler silently, before any
        ' confirmation is asked.
        If PostofficeExists(txtPostoffice.Text) = False Then Return
        If Mailbox.MailboxExists(txtPostoffice.Text, txtMailbox.Text, "") = False Then Return

        If MsgBox("Are you sure you wish to disable the mailbox " + txtMailbox.Text + "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
            Return
        End If

        Dim status As ItemStatus = ItemStatus.Enabled
        Using mb As New Mailbox
            With mb
                .Host = gHost
                .SetHost()
                .Limit = -1
                .MailboxName = txtMailbox.Text
                .Postoffice = txtPostoffice.Text
                .RedirectAddress = ""
                .RedirectStatus = -1
                .Size = -1
                .Status = -1
            End With

            Dim bOK As Boolean = False

            ' The literal 0 is passed as the status in place of mb.Status. Only a result of 1 goes
            ' on to disable the login, and any other result ends the handler with no message.
            If mb.EditMailbox(mb.Postoffice, mb.MailboxName, mb.RedirectAddress, mb.RedirectStatus, 0, mb.Limit, mb.Size) = 1 Then
                Using l As New Login
                    With l
                        .Host = ""
                        .SetHost()
                        .Account = mb.Postoffice
                        .Description = ""
                        .Password = ""
                        .Rights = ""
                        .Status = -1
                        ' The login name is the mailbox and postoffice joined by "@", for example
                        ' user@office.
                        .UserName = mb.MailboxName & "@" & mb.Postoffice
                    End With

                    ' EditLogin writes back l's fields as they stand after GetLogin. Only the
                    ' status changes: 0 disables the login, as EditMailbox above did the mailbox.
                    If l.GetLogin() = 1 Then
                            If l.EditLogin(l.UserName, 0, l.Password, l.Account, l.Description, l.LoginAttempts, l.LastAttempt, l.LastSuccessfulLogin, l.Rights) = 1 Then
                                bOK = True
                            Else
                                MessageBox.Show("Failed to change the status of the mailbox login configuration.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                    Else
                            MessageBox.Show("Failed to retrieve the mailbox login configuration.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End Using
            End If
        End Using

    End Sub

    Private Sub ViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewButton.Click
        ' The path is recomputed only once per form, but whether the file exists is checked on
        ' every click.
        If MessageFile.Exists = True Then
            BrateTecSnapIn.ViewFile(MessageFile)
        Else
            MessageBox.Show(String.Format("{0} does not exist.", MessageFile.FullName), "File does not exist", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub cmdSendHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSendHistory.Click
        Dim p As System.Diagnostics.Process
        ' The tracker executable is expected in the application directory and gets "SMTP" and the
        ' message file name as arguments. Process.Start returns Nothing when no new process is
        ' started. Disposing p releases only the handle and leaves the process running.
        p = System.Diagnostics.Process.Start(GetApplicationDirectory() + "\MEMSGTRK.exe", "SMTP " + MessageFile.Name)
        If p IsNot Nothing Then p.Dispose()
    End Sub

   
    Private Sub RootLayout_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles RootLayout.Paint

    End Sub

    Private Sub SenderLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SenderLabel.Click

    End Sub

    ''' <summary>
    ''' Puts the postoffice and mailbox into the first two slots of a three-slot array, leaving the
    ''' third as Nothing. It then starts DeleteEmailsInSMTPQueues on a new thread with that array
    ''' and returns without waiting for the deletion to finish.
    ''' </summary>
    Private Function DeleteEmailsInSMTPQueuesDelegate(ByRef sPostoffice As String, ByRef sMailbox As String) As Boolean
        Dim oParam(2) As String

        oParam(0) = sPostoffice
        oParam(1) = sMailbox

        Dim oThread As New System.Threading.Thread(AddressOf modMain.DeleteEmailsInSMTPQueues)
        oThread.Start(oParam)

    End Function

    Private Sub cmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDelete.Click
        ' Nothing happens unless both the postoffice and the mailbox are non-empty. The deletion
        ' runs only after the user confirms with Yes.
        If txtPostoffice.Text.Length > 0 And txtMailbox.Text.Length > 0 Then
            If MsgBox("Do you wish to delete all emails for the mailbox " & txtMailbox.Text & " in postoffice " & txtPostoffice.Text & "? This will permanently delete the emails. You cannot recover them if you proceed.", MsgBoxStyle.YesNo, "Warning") = vbYes Then
                DeleteEmailsInSMTPQueuesDelegate(txtPostoffice.Text, txtMailbox.Text)
            Else
                Exit Sub
            End If
        End If
    End Sub

   
End Class
