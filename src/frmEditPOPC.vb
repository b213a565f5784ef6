' A modal dialog collects a POP retrieval account's mail server, port, username, password and
' three flags, and checks them when OK is pressed. It then copies the values into private fields
' that the shared methods read after ShowDialog returns. EditPOPRetrieval loads an existing record
' through POPRetriever.GetPOPRetreiver, fills the controls from it and, on OK, sends the new
' values to EditPOPRetreiver. AddPOPRetrieval opens the dialog with port 110 and Enabled checked,
' and on OK fills a new POPRetriever and calls AddPOPRetreiver. Both shared methods dispose the
' form themselves once it has closed.
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System
Imports CylaTia.Core
Imports CylaTia.Core.utility
Imports CylaTia.Administration

Friend Class frmEditPOPC

    ''' <summary>
    ''' Set True only after every check in cmdOK_Click passes. Closing the form any other way leaves
    ''' it False, which callers treat as cancel.
    ''' </summary>
    Private mbOK As Boolean
    ''' <summary>
    ''' These fields are written only by CopyToVar and read by the shared methods between ShowDialog
    ''' and Dispose.
    ''' </summary>
    Dim msMailserver As String
    Dim mlPort As Integer
    Dim msUsername As String
    Dim msPassword As String
    ''' <summary>
    ''' Each flag holds 1 when its checkbox is checked and 0 otherwise, matching the 1 tested when
    ''' the form is loaded.
    ''' </summary>
    Dim mbAPOP As Integer
    Dim mbNewOnly As Integer
    Dim mbEnabled As Integer

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mbOK = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which focuses the offending box and
    ''' leaves the dialog open.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click


        ' Check Mailserver
        If Len(Trim(txtMailserver.Text)) = 0 Then
            MsgBox("You must enter a mail server.", MsgBoxStyle.Exclamation, "Error")
            txtMailserver.Focus()
            Exit Sub
        End If

        ' The value read from configuration for "POPC" is passed along with the trimmed server
        ' name.
        If Not Domain.ValidDomain(Trim(txtMailserver.Text), modConfig.GetIPv6SupportEnabled("POPC")) Then
            MsgBox("You must enter a domain name or IP address for the mail server.", MsgBoxStyle.Exclamation, "Error")
            txtMailserver.Focus()
            Exit Sub
        End If

        ' Check port
        If Len(txtPort.Text) = 0 Then
            MsgBox("You must enter a port.", MsgBoxStyle.Exclamation, "Error")
            txtPort.Focus()
            Exit Sub
        End If
        ' IsNumeric still accepts text such as "1.5", so the TryParse below rejects non-integers,
        ' and the range test rejects values such as "0" or "70000".
        If Not IsNumeric(txtPort.Text) Then
            MsgBox("The port must be a number.", MsgBoxStyle.Exclamation, "Error")
            txtPort.Focus()
            Exit Sub
        End If
        Dim lPortValue As Integer
        If Not Integer.TryParse(txtPort.Text, lPortValue) OrElse lPortValue < 1 OrElse lPortValue > 65535 Then
            MsgBox("The port must be a number between 1 and 65535.", MsgBoxStyle.Exclamation, "Error")
            txtPort.Focus()
            Exit Sub
        End If


        ' Check Username
        If Len(txtUsername.Text) = 0 Then
            MsgBox("You must enter a username.", MsgBoxStyle.Exclamation, "Error")
            txtUsername.Focus()
            Exit Sub
        End If

        ' Check Password
        If Len(txtPassword.Text) = 0 Then
            MsgBox("You must enter a password.", MsgBoxStyle.Exclamation, "Error")
            txtPassword.Focus()
            Exit Sub
        End If

        ' Both the flag and the copied values are in place before Close returns control to
        ' ShowDialog in the caller.
        mbOK = True
        ' Populate variables
        Call CopyToVar()

        Me.Close()

    End Sub

    Private Sub CopyToVar()
        msMailserver = Trim(txtMailserver.Text)
        ' The text is converted implicitly to Integer, which works because cmdOK_Click has already
        ' confirmed it parses within 1 to 65535.
        mlPort = txtPort.Text
        msUsername = Trim(txtUsername.Text)
        msPassword = Trim(txtPassword.Text)

        If chkAPOP.CheckState = CheckState.Checked Then
            mbAPOP = 1
        Else
            mbAPOP = 0
        End If

        If chkOnlynew.CheckState = CheckState.Checked Then
            mbNewOnly = 1
        Else
            mbNewOnly = 0
        End If


        If chkEnabled.CheckState = CheckState.Checked Then
            mbEnabled = 1
        Else
            mbEnabled = 0
        End If
    End Sub

    ''' <summary>
    ''' The arguments identify the record to load. They are only read here, never reassigned.
    ''' </summary>
    Public Shared Sub EditPOPRetrieval(ByRef sAccount As String, ByRef sMailbox As String, ByRef sMailserver As String, ByRef sUsername As String, ByRef sPort As String, ByRef sHost As String)

        Dim f As New frmEditPOPC
        Dim tSetting As New POPRetriever
        With tSetting
            .Host = sHost
            .SetHost()
            .APOP = -1
            .CheckEvery = -1
            .DownloadNewOnly = -1
            .LastUsed = -1
            .LeaveOnServer = -1
            .LocalMailbox = sMailbox
            .LocalPostoffice = sAccount
            .MailServer = sMailserver
            .Password = ""
            ' A non-numeric port becomes -1 rather than letting CInt throw.
            If IsNumeric(sPort) Then
                .Port = CInt(sPort)
            Else
                .Port = -1
            End If
            .Status = -1
            .UserName = sUsername
        End With


        ' A result of 0 counts as failure, and the form is disposed without ever being shown.
        If tSetting.GetPOPRetreiver() = 0 Then
            MsgBox("Error: Could not load POP Retrieval settings", MsgBoxStyle.Exclamation, "Error")
            f.Close()
            f.Dispose()
            Exit Sub
        End If

        With tSetting
            f.txtMailserver.Text = .MailServer
            f.txtPort.Text = .Port
            f.txtUsername.Text = .UserName
            f.txtPassword.Text = .Password
            If .APOP = 1 Then
                f.chkAPOP.CheckState = CheckState.Checked
            Else
                f.chkAPOP.CheckState = CheckState.Unchecked
            End If
            If .DownloadNewOnly = 1 Then
                f.chkOnlynew.CheckState = CheckState.Checked
            Else
                f.chkOnlynew.CheckState = CheckState.Unchecked
            End If
            If .Status = 1 Then
                f.chkEnabled.CheckState = CheckState.Checked
            Else
                f.chkEnabled.CheckState = CheckState.Unchecked
            End If
        End With

        ' Blocks until cmdOK or cmdCancel closes the form. Its fields stay readable until the
        ' Dispose at the end.
        f.ShowDialog()

        If f.mbOK Then
            ' values have been changed so reload
            Dim lSuccess As Integer

            ' Puts the same identifying values back onto tSetting, as used for the lookup, before
            ' the edit call.
            With tSetting
                .Host = sHost
                .SetHost()

                .APOP = -1
                .CheckEvery = -1
                .DownloadNewOnly = -1
                .LastUsed = -1
                .LeaveOnServer = -1
                .LocalMailbox = sMailbox
                .LocalPostoffice = sAccount
                .MailServer = sMailserver
                .Password = ""
                If IsNumeric(sPort) Then
                    .Port = CInt(sPort)
                Else
                    .Port = -1
                End If
                .Status = -1
                .UserName = sUsername
            End With

            ' mbNewOnly fills two argument slots here, just as AddPOPRetrieval sets both
            ' DownloadNewOnly and LeaveOnServer from the Only-new checkbox.
            lSuccess = tSetting.EditPOPRetreiver(sAccount, sMailbox, f.msMailserver, f.mlPort, f.mbEnabled, f.mbNewOnly, f.mbAPOP, f.msUsername, f.msPassword, f.mbNewOnly, 0, 0)

            If lSuccess = 0 Then
                MsgBox("Error: Failed to edit POP Retrieval settings.", MsgBoxStyle.Exclamation, "Error")
            End If

        End If

        f.Dispose()
    End Sub

    Public Shared Sub AddPOPRetrieval(ByRef sAccount As String, ByRef sMailbox As String, ByRef sHost As String)


        Dim f As New frmEditPOPC
        Dim tSetting As New POPRetriever

        ' Set default controls
        f.txtPort.Text = "110"
        ' With nothing to load, these defaults are the only preset values. All other boxes start
        ' empty.
        f.chkEnabled.CheckState = CheckState.Checked

        f.ShowDialog()

        If f.mbOK Then
            ' values have been changed so reload
            With tSetting
                .Host = sHost
                .SetHost()

                .APOP = f.mbAPOP
                ' A new record starts with CheckEvery and LastUsed at 0.
                .CheckEvery = 0
                .DownloadNewOnly = f.mbNewOnly
                .LastUsed = 0
                .LeaveOnServer = f.mbNewOnly
                .LocalMailbox = sMailbox
                .LocalPostoffice = sAccount
                .MailServer = f.msMailserver
                .Password = f.msPassword
                .Port = f.mlPort
                .Status = f.mbEnabled
                .UserName = f.msUsername

                If .AddPOPRetreiver() = 0 Then
                    MsgBox("Error: Could not add POP Retrieval settings.", MsgBoxStyle.Exclamation, "Error")
                End If
            End With
        End If

        f.Dispose()
    End Sub

    ''' <summary>
    ''' Lets through only the digits 0 to 9 (codes 48 to 57), plus Enter (13) and Backspace (8),
    ''' which skip to the exit unchanged. Any other key becomes 0 and is marked Handled so the box
    ''' never receives it. Pasted text is not filtered here, so cmdOK_Click still validates the
    ''' port.
    ''' </summary>
    Private Sub txtPort_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPort.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii = 13 Or KeyAscii = 8 Then GoTo EventExitSub
            KeyAscii = 0
        End If
EventExitSub:
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
End Class
