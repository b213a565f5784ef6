' Loads the HTTPMail settings of one host into a property page, checks them and writes them back.
' Initialise reads each setting, fills the IP list and then calls SetBindings to tick the saved
' addresses. Most change handlers mark the page dirty and also set mbServiceRestartNeeded.
' CanApplyChanges validates the port and timeout fields before ApplyChanges writes every setting
' back through msHost. ApplyChanges then warns about a service restart or a missing SSL
' certificate.
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration

Friend Class ppgHTTPMailOptions
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    ''' <summary>
    ''' Set by the change handlers and cleared at the end of Initialise. ApplyChanges reads it to decide
    ''' whether to show the restart warning.
    ''' </summary>
    Dim mbServiceRestartNeeded As Boolean
    ''' <summary>
    ''' Host name taken from the Data dictionary in Initialise and passed to each per-host config
    ''' read and write on this page.
    ''' </summary>
    Private msHost As String

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        msHost = Data("host")
        txtHTTPMailPort.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, Me.ErrorProvider)
        AlternatePortField.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, Me.ErrorProvider)
        ' For a remote host the binding controls are hidden, and ApplyChanges then leaves the
        ' stored bindings untouched.
        If modMain.IsRemote(msHost) Then
            optBindAll.Visible = False
            optBindSelected.Visible = False
            lstHTTPMailIP.Visible = False
        End If
        ' Flags are stored as 1 or 0, so only a stored 1 ticks the box; ApplyChanges writes them
        ' back as 1 or 0 through IIf.
        chkEnableIPv6.Checked = GetHTTPMailIPv6Status(msHost) = 1
        txtHTTPMailPort.Text = modConfig.GetHTTPMailPort(msHost)

        ' Or evaluates both calls, so both host queries run. A host without Enterprise reporting
        ' version 2 hides both SSL boxes.
        PrimaryPortRequiresSSLCheckbox.Visible = IsEnterpriseInstalled(msHost) Or modConfig.GetCylaTiaProductVersion(msHost) >= 3 'Only show on MEIS version 3+
        AlternatePortRequiresSSLCheckbox.Visible = PrimaryPortRequiresSSLCheckbox.Visible

        AlternatePortCheckbox.Checked = GetHTTPMailAlternatePortEnabled(msHost) = 1
        AlternatePortField.Text = GetHTTPMailAlternatePort(msHost)
        ' Same enabling rule as AlternatePortCheckbox_CheckedChanged, applied here because the
        ' load sets Checked before the handler's effect is wanted.
        AlternatePortField.Enabled = AlternatePortCheckbox.Checked
        AlternatePortRequiresSSLCheckbox.Enabled = AlternatePortCheckbox.Checked

        PrimaryPortRequiresSSLCheckbox.Checked = GetHTTPMailSSLEnabled(msHost) = 1
        AlternatePortRequiresSSLCheckbox.Checked = GetHTTPMailAlternateSSLEnabled(msHost) = 1

        chkBasic.Checked = GetHTTPMailOption(msHost, "Allow Basic Authentication", 1) = 1

        chkDigest.Checked = GetHTTPMailOption(msHost, "Allow Digest Authentication", 1) = 1

        chkEnableIPv6.Checked = GetHTTPMailIPv6Status(msHost) = 1

        txtHTTPMailTimeout.Text = CStr(modConfig.GetHTTPMailCommandTimeOut(msHost))

        ' Only IPv4 addresses are offered, and the list ends up as the loopback address followed
        ' by each returned address in order.
        Dim localIPs = modMain.GetIPAddresses(IPFamily.IPv4)

        lstHTTPMailIP.Items.Add("127.0.0.1")

        For Each s As System.Net.IPAddress In localIPs
            lstHTTPMailIP.Items.Add(s.ToString())
        Next
        ' Must run after the list is filled, because SetBindings finds saved addresses with
        ' IndexOf on the list items and skips any it cannot find.
        SetBindings(GetHTTPMailBindings(msHost))
        ' The control assignments above, including those in SetBindings, fire the change handlers,
        ' so the flag is reset here to keep the restart warning for edits the user makes.
        mbServiceRestartNeeded = False
    End Sub

    Private Sub lstHTTPMailIP_ItemCheck(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lstHTTPMailIP.ItemCheck
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub optBindAll_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles optBindAll.CheckedChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
        lstHTTPMailIP.Enabled = Not optBindAll.Checked

        ' SetBindings sets optBindAll.Checked again, but it is already true, so this does not
        ' loop; it ticks every address and disables the list.
        If optBindAll.Checked = True Then
            SetBindings("(All)")
        End If
    End Sub

    Private Sub optBindSelected_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles optBindSelected.CheckedChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
        lstHTTPMailIP.Enabled = Not optBindAll.Checked
    End Sub

    Private Sub chkEnableIPv6_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkEnableIPv6.CheckStateChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean
        Dim result As Boolean = True
        ' And, not AndAlso, so each check runs even after an earlier one fails, letting every
        ' invalid field report at once.
        result = txtHTTPMailPort.Validate(Nothing) And result
        If AlternatePortCheckbox.Checked = True Then
            result = AlternatePortField.Validate(Nothing) And result
        End If
        Dim iTimeout As Integer
        ' The timeout must parse as an Integer: an empty field or a value past Integer.MaxValue
        ' such as 99999999999 blocks the apply.
        result = Integer.TryParse(txtHTTPMailTimeout.Text, iTimeout) And result
        Return result

    End Function
    ''' <summary>
    ''' Settings are written one after another, so when a call throws, the ones before it are
    ''' already stored and Success becomes False.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            SetHTTPMailCommandTimeOut(txtHTTPMailTimeout.Text, msHost)


            SetHTTPMailPort(txtHTTPMailPort.Text.Trim, msHost)
            SetHTTPMailAlternatePortEnabled(IIf(AlternatePortCheckbox.Checked, 1, 0), msHost)
            ' Written only while the alternate port is on, as CanApplyChanges validates it.
            If AlternatePortCheckbox.Checked Then SetHTTPMailAlternatePort(AlternatePortField.Text, msHost)

            SetHTTPMailSSLEnabled(IIf(PrimaryPortRequiresSSLCheckbox.Checked, 1, 0), msHost)
            SetHTTPMailAlternateSSLEnabled(IIf(AlternatePortRequiresSSLCheckbox.Checked, 1, 0), msHost)

            SetHTTPMailOption(msHost, "Allow Basic Authentication", IIf(chkBasic.Checked, 1, 0))
            SetHTTPMailOption(msHost, "Allow Digest Authentication", IIf(chkDigest.Checked, 1, 0))

            SetHTTPMailIPv6Status(IIf(chkEnableIPv6.Checked, 1, 0), msHost)

            Dim sBindings As String
            If modMain.IsRemote(msHost) Then
                ' The binding controls are hidden for a remote host, so its saved bindings are kept.
            ElseIf optBindAll.Checked Then
                SetHTTPMailBindings("(All)", msHost)
            Else
                Dim bindings As New List(Of String)
                For Each restriction As Object In lstHTTPMailIP.CheckedItems
                    bindings.Add(restriction.ToString())
                Next

                sBindings = String.Join(";", bindings.ToArray())
                SetHTTPMailBindings(sBindings, msHost)
            End If

            'check if anything other than the timeout has been modified, if it has, notify the user
            'that the server must be restarted
            If mbServiceRestartNeeded Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the HTTPMail service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            If HasDefaultSSLCertificate() = False Then
                ' Warns when the primary port needs SSL, or when the alternate port is both
                ' enabled and set to need SSL.
                If PrimaryPortRequiresSSLCheckbox.Checked = True OrElse (AlternatePortCheckbox.Checked = True And AlternatePortRequiresSSLCheckbox.Checked = True) Then
                    ShowMessageboxForPropertyPage(Page, "Warning: You have enabled SSL, but there is no certificate configured. You must select a certificate on the SSL property page of the server node.", "Certificate Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub SetBindings(ByRef sIP As String)

        Dim i As Integer

        If sIP = "(All)" Then
            optBindAll.Checked = True
            For i = 0 To lstHTTPMailIP.Items.Count - 1
                lstHTTPMailIP.SetItemChecked(i, True)
            Next
            lstHTTPMailIP.Enabled = False
        Else
            optBindSelected.Checked = True
            lstHTTPMailIP.Enabled = True
            Dim ips As New List(Of String)(sIP.Split(";".ToCharArray, StringSplitOptions.RemoveEmptyEntries))
            For Each ip As String In ips
                Dim ix As Integer = lstHTTPMailIP.Items.IndexOf(ip)
                If ix >= 0 Then
                    lstHTTPMailIP.SetItemChecked(ix, True)
                End If
            Next
        End If

    End Sub

    Private Sub txtHTTPMailPort_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtHTTPMailPort.TextChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub txtHTTPMailPort_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHTTPMailPort.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Keys.D0 to Keys.D9 equal the character codes of '0' to '9', and Enter and Back equal
        ' carriage return and backspace. Typing 'a' (97) falls outside 48 to 57, so it is zeroed.
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Enter And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            ' Marking the key handled stops the zeroed character reaching the text box, so only
            ' digits, Enter and Backspace get through.
            eventArgs.Handled = True
        End If
    End Sub


    Private Sub txtHTTPMailTimeout_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtHTTPMailTimeout.TextChanged
        ' A timeout change only marks the page dirty, so editing just the timeout applies without
        ' the restart warning.
        Me.Dirty = True
    End Sub

    Private Sub txtHTTPMailTimeout_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHTTPMailTimeout.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Same digit filter as the port field.
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Enter And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub AlternatePortCheckbox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AlternatePortCheckbox.CheckedChanged
        ' Keeps the alternate port and its SSL box usable only while the alternate port is on,
        ' matching what ApplyChanges writes.
        AlternatePortField.Enabled = AlternatePortCheckbox.Checked
        AlternatePortRequiresSSLCheckbox.Enabled = AlternatePortCheckbox.Checked
        Me.Dirty = True

    End Sub

    Private Sub AlternatePortRequiresSSLCheckbox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AlternatePortRequiresSSLCheckbox.CheckedChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True

    End Sub

    Private Sub AlternatePortField_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AlternatePortField.TextChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True

    End Sub

    Private Sub AlternatePortField_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles AlternatePortField.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Same digit filter as the port field.
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Enter And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub



    Private Sub PrimaryPortRequiresSSLCheckbox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PrimaryPortRequiresSSLCheckbox.CheckedChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub


    Private Sub chkBasic_CheckedChanged(sender As Object, e As EventArgs) Handles chkBasic.CheckedChanged
        ' Authentication checkboxes only mark the page dirty and do not set the restart flag.
        Me.Dirty = True
    End Sub

    Private Sub chkDigest_CheckedChanged(sender As Object, e As EventArgs) Handles chkDigest.CheckedChanged
        Me.Dirty = True
    End Sub

    Private Sub ppgHTTPMailOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
