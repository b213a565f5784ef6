''' <summary>
''' Edits the SpamAssassin connection settings (host, port, SSL and bypass) for one managed host,
''' using the address passed to Initialise as the key for every Get and Set call to the
''' administration console. Initialise loads the stored values into the controls, CanApplyChanges
''' checks the host field, ApplyChanges writes all four values back, and each control's change
''' handler marks the page dirty. The Test button sends the current, unsaved field values to
''' MEFLTMSA.DLL as an initialise, execute and clean-up sequence, and reports whether the reply
''' contains SUCCESS.
''' </summary>
Public Class SpamAssassinGeneral
    ''' <summary>
    ''' Identifies whose settings this page reads and writes; it stays empty until Initialise runs.
    ''' </summary>
    Private HostAddress As String = ""

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' Data must hold a "host" entry, or the Dictionary indexer throws KeyNotFoundException.
        HostAddress = Data("host")
        ' The non-empty restriction reports through ErrorProvider, so the Validate call in
        ' CanApplyChanges fails on a blank host.
        HostTextBox.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.NonEmpty, ErrorProvider)
        HostTextBox.Text = CylaTia.Administration.Console.GetSpamAssassinHost(HostAddress)
        PortInput.Value = CylaTia.Administration.Console.GetSpamAssassinPort(HostAddress)
        UseSSLCheckBox.Checked = CylaTia.Administration.Console.GetSpamAssassinUseSSL(HostAddress)
        chkBypass.Checked = CylaTia.Administration.Console.GetSpamAssassinBypass(HostAddress)
        ' The default is applied after loading, so a host stored as empty is shown as localhost.
        If String.IsNullOrEmpty(HostTextBox.Text) Then
            'Set default values
            HostTextBox.Text = "localhost"
        End If
    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean
        Dim Valid As Boolean = True

        ' Uses And rather than AndAlso, so every check runs even after one has failed.
        Valid = Valid And HostTextBox.Validate(Nothing)

        Return Valid
    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        Try
            ' Settings are written in order, so if one call throws, the earlier ones stay saved
            ' and the later ones are skipped.
            CylaTia.Administration.Console.SetSpamAssassinHost(HostTextBox.Text, HostAddress)
            CylaTia.Administration.Console.SetSpamAssassinPort(PortInput.Value, HostAddress)
            CylaTia.Administration.Console.SetSpamAssassinUseSSL(UseSSLCheckBox.Checked, HostAddress)
            CylaTia.Administration.Console.SetSpamAssassinBypass(chkBypass.Checked, HostAddress)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            ' On success the caller's Success value is left as it was.
            Success = False
        End Try

    End Sub

    Private Sub HostTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HostTextBox.TextChanged
        Me.Dirty = True
    End Sub

    Private Sub PortInput_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PortInput.ValueChanged
        Me.Dirty = True
    End Sub

    Private Sub UseSSLCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UseSSLCheckBox.CheckedChanged
        Me.Dirty = True
    End Sub

    Private Sub TestButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestButton.Click
        TestButton.Text = "Testing..."
        TestButton.Enabled = False
        ' Each native call writes its reply into a preallocated ANSI string of 1024 null
        ' characters, and the length is passed ByRef so the library can update it.
        Dim bufferLength As Integer = 1024
        Dim response As String = New String(vbNullChar, bufferLength)
        Dim iRet As Integer = ME_Initialize("", 0, response, bufferLength)

        ' For example, host mail, port 783 and SSL ticked give
        ' <STUFF><COMMAND>TEST</COMMAND><HOST>mail</HOST><PORT>783</PORT><SSL>True</SSL></STUFF>.
        Dim command As String = String.Format("<STUFF><COMMAND>TEST</COMMAND><HOST>{0}</HOST><PORT>{1}</PORT><SSL>{2}</SSL></STUFF>", HostTextBox.Text, PortInput.Value, IIf(UseSSLCheckBox.Checked, "True", "False"))
        response = New String(vbNullChar, bufferLength)

        iRet = ME_Execute(command, command.Length, response, bufferLength)
        ' The buffer is reset before each call, so text left from Initialize cannot produce a
        ' false SUCCESS match.
        Dim ret = response.Contains("SUCCESS")

        response = New String(vbNullChar, bufferLength)
        ' Clean-up runs whatever the test result was.
        iRet = ME_CleanUp("", 0, response, bufferLength)

        Dim message As String = String.Empty

        If ret Then
            message = "The SpamAssassin server details are correct."
        Else
            message = "Failed to ping the SpamAssassin server. Please ensure the details are entered correctly, and that the SpamAssassin server is running."
        End If

        System.Windows.Forms.MessageBox.Show(message, "SpamAssassin Server Ping Test Result", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        TestButton.Text = "Test..."
        TestButton.Enabled = True
    End Sub

    Private Declare Ansi Function ME_Initialize Lib "MEFLTMSA.DLL" (ByVal Command As String, ByVal CommandLength As Int32, ByVal Response As String, ByRef ResponseLength As Int32) As Int32
    Private Declare Ansi Function ME_Execute Lib "MEFLTMSA.DLL" (ByVal Command As String, ByVal CommandLength As Int32, ByVal Response As String, ByRef ResponseLength As Int32) As Int32
    Private Declare Ansi Function ME_CleanUp Lib "MEFLTMSA.DLL" (ByVal Command As String, ByVal CommandLength As Int32, ByVal Response As String, ByRef ResponseLength As Int32) As Int32

    Private Sub chkBypass_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkBypass.CheckedChanged
        Me.Dirty = True
    End Sub
End Class
