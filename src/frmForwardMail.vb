' Resubmits every .MAI message in one mailbox inbox to the inbound queue, addressed to an entered
' recipient from an entered sender. ForwardMail creates the form, stores the postoffice and
' mailbox, shows it modally and reports whether any source message was deleted. For each message
' the forward handler copies the file into the queue's messages folder under a new GUID name and
' writes a matching control file of key=value lines. Afterwards it marks the inbox dirty and
' removes _DIRSIZE.TMP from the inbox and the mailbox folder.
Option Strict Off
Option Explicit On

Imports System.IO

Friend Class frmForwardMail
	Inherits System.Windows.Forms.Form
	
	Dim msPostoffice As String
	Dim msMailbox As String
	
	''' <summary>
	''' Set once any source message is deleted; ForwardMail returns it to the caller.
	''' </summary>
	Dim mbDeleted As Boolean
	
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	Private Sub cmdForward_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdForward.Click
        Try
            ' Both addresses must pass before any file is touched.
            If Not ValidEmail(txtFrom.Text) Then
                MessageBox.Show("You need to enter a valid from address.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtFrom.Focus()
                Exit Sub
            End If
            If Not ValidEmail(txtTo.Text) Then
                MessageBox.Show("You need to enter a valid to address.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtTo.Focus()
                Exit Sub
            End If

            ' With postoffice PO and mailbox bob this is the mail root followed by
            ' \PO\mailroot\bob\inbox.
            Dim sInbox As String = GetMailRoot(gHost) & "\" & msPostoffice & "\mailroot\" & msMailbox & "\inbox"
            Dim sTarget As String = GetQueueDirectory(gHost) & "\SF\Inbound\"
            Dim CurrentFile As FileInfo
            Dim oDirectoryInfo As DirectoryInfo
            Dim MailFile As System.IO.FileInfo
            Dim sTemp As String

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            oDirectoryInfo = New DirectoryInfo(sInbox)

            For Each CurrentFile In oDirectoryInfo.GetFiles("*.MAI")
                '1. Make a copy of it
                sTemp = GetGUID()

                ' With overwrite False an existing target name raises an exception, which ends the
                ' loop through the Catch below; messages handled before it remain queued.
                CurrentFile.CopyTo(sTarget & "messages\" & sTemp.ToUpper() & ".MAI", False)

                ' The control file shares the copy's GUID name but sits directly in Inbound;
                ' FileMode.Create replaces any file already there.
                Dim Writer As StreamWriter = New StreamWriter(File.Open(sTarget & sTemp.ToUpper() & ".MAI", FileMode.Create))

                Writer.WriteLine("CommandType=NORMAL")
                Writer.WriteLine("Recipients=[SMTP:" & txtTo.Text & "]")
                Writer.WriteLine("Sender=[SMTP:" & txtFrom.Text & "]")
                Writer.WriteLine("Retries=0")

                Dim UtcDateTime As System.TimeSpan
                Dim zeroDate As DateTime = New DateTime(1970, 1, 1)

                ' TimeAcquired is whole seconds since 1970-01-01 UTC, rounded down, so a span of
                ' 90.6 seconds writes 90.
                UtcDateTime = DateTime.Now.ToUniversalTime() - zeroDate
                Writer.WriteLine("TimeAcquired=" & System.Math.Floor(UtcDateTime.TotalSeconds))

                Writer.WriteLine("MessageID=" & sTemp.ToUpper() & ".MAI")
                Writer.WriteLine("Priority=Normal")
                Writer.WriteLine("Status=UnDelivered")

                Writer.Close()

                ' A source message is deleted only after its copy and control file are both
                ' written.
                If chkDelete.Checked Then
                    CurrentFile.Delete()
                    mbDeleted = True
                End If
            Next

            'Make inbox dirty so it will get the new file.
            MakeDirty(sInbox)

            MailFile = New FileInfo(sInbox & "\_DIRSIZE.TMP")
            ' Each cached size file is deleted only if present, so a missing one is not an error.
            If MailFile.Exists Then
                MailFile.Delete()
            End If

            MailFile = New FileInfo(GetMailRoot(gHost) & "\" & msPostoffice & "\mailroot\" & msMailbox & "\_DIRSIZE.TMP")

            If MailFile.Exists Then
                MailFile.Delete()
            End If


            System.Windows.Forms.Cursor.Current = Cursors.Default

            Me.Close()
        Catch MyException As Exception
            MessageBox.Show("Error forwarding items: " & MyException.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

	''' <summary>
	''' The ByRef arguments are only read.
	''' </summary>
	Public Shared Function ForwardMail(ByRef sPostoffice As String, ByRef sMailbox As String) As Boolean
		Dim resForward As New frmForwardMail
		
		resForward.mbDeleted = False
		
		resForward.msPostoffice = sPostoffice
		resForward.msMailbox = sMailbox
		
		resForward.ShowDialog()
		' Read after the modal dialog closes, so it reflects every deletion made while it was
		' open.
		ForwardMail = resForward.mbDeleted
		
	End Function
	
	Private Sub frmForwardMail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
	End Sub
End Class
