' Jobs on the SMTP connector's property pages (S12-S25): SMTP > Properties, each page filled, OK, read back
' from the registry and the access files, then shown again on a reopened sheet.
Imports CylaTia.Administration
Imports MmcHost

''' <summary>
''' xUnit runs the tests of one collection one after another and hands each of them the same
''' ConsoleFixture. The console window, its dialog hook and the registry are therefore shared
''' between tests, so a test has to close its property sheet before it ends, and the registry values
''' it writes stay for the tests that follow.
''' </summary>
<Collection("Console")>
Public Class SmtpJobsTests
    Implements IDisposable
    ''' <summary>
    ''' Registry key under HKEY_LOCAL_MACHINE that SmtpLong and SmtpString prefix to every subkey
    ''' they read. An optional subKey argument is appended to it as it stands, so that argument must
    ''' begin with a backslash, as in "\Extensions\DATA".
    ''' </summary>
    Private Const SmtpKey As String = "SOFTWARE\CylaTia\CylaTia\Connectors\SMTP"
    ''' <summary>
    ''' Shared fixture. It records every dialog the console shows, hands them out through
    ''' TakeDialogs, and passes each new form to OnDialog.
    ''' </summary>
    Private ReadOnly Console As ConsoleFixture
    ''' <summary>
    ''' Window is taken from the fixture once. All tree and property-sheet access in this class goes
    ''' through it.
    ''' </summary>
    Private ReadOnly Window As ConsoleWindow
    ' Answers for the modal forms the pages open, taken in order: form type name or title, and what to do with it.
    Private ReadOnly Answers As New List(Of KeyValuePair(Of String, Action(Of Form)))
    ''' <summary>
    ''' Messages from answer handlers that threw. DialogsWithoutErrors turns any entry here into a
    ''' failed assertion, because an exception inside a handler never reaches the test method.
    ''' </summary>
    Private ReadOnly AnswerFailures As New List(Of String)

    ''' <summary>
    ''' xUnit passes in the collection fixture. The first TakeDialogs call drains dialogs recorded
    ''' by earlier tests, so the dialogs this test asserts on start empty. Hooking OnDialog
    ''' afterwards routes every new form through the Answers queue.
    ''' </summary>
    Public Sub New(fixture As ConsoleFixture)
        Console = fixture
        Window = fixture.Window
        Console.TakeDialogs()
        Console.OnDialog = AddressOf AnswerDialog
    End Sub

    ''' <summary>
    ''' Unhooks the handler so that forms shown after this test ends are not matched against a queue
    ''' the next test instance no longer owns.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Console.OnDialog = Nothing
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' Dialog hook. Returns True when a queued answer matches the form and False so the console
    ''' deals with the form itself. The first entry whose key equals either the form's type name or
    ''' its title wins, and that entry is removed. So two answers queued for "frmAddIP" are used one
    ''' per form, in the order they were queued.
    ''' </summary>
    Private Function AnswerDialog(f As Form) As Boolean
        ' Mono keeps the owner link of a closed dialog, and a finalizer that unlinks two dead forms fails.
        f.Owner = Nothing
        SyncLock Answers
            Dim i = Answers.FindIndex(Function(a) a.Key = f.GetType().Name OrElse a.Key = f.Text)
            ' No matching answer: returning False leaves the form alone. The port dialog's refusal
            ' message box in the S13 tests gets no answer, yet it still appears in the recorded
            ' dialog list.
            If i < 0 Then Return False
            Dim work = Answers(i).Value
            ' The entry is removed while the lock is held, so a form that opens twice cannot take
            ' the same answer twice.
            Answers.RemoveAt(i)
            ' Run after the watch returns, so forms this one opens in turn are watched too.
            f.BeginInvoke(New Action(Sub()
                                         Try
                                             work(f)
                                         Catch ex As Exception
                                             ' The failure is kept for DialogsWithoutErrors.
                                             ' Closing the form stops a failed handler from
                                             ' leaving a modal dialog open, which would block the
                                             ' button press that opened it.
                                             AnswerFailures.Add(f.GetType().Name & ": " & ex.Message)
                                             If f.Visible Then f.Close()
                                         End Try
                                     End Sub))
            Return True
        End SyncLock
    End Function

    ''' <summary>
    ''' Queues an answer. It must be queued before the press that opens the form, because the hook
    ''' looks for it the moment the form appears. Handlers may call this themselves to answer forms
    ''' that their own presses open.
    ''' </summary>
    Private Sub Answer(formType As String, work As Action(Of Form))
        SyncLock Answers
            Answers.Add(New KeyValuePair(Of String, Action(Of Form))(formType, work))
        End SyncLock
    End Sub

    ''' <summary>frmAddIP (or another one-text form) gets text, then OK.</summary>
    Private Sub AnswerText(formType As String, box As String, text As String, Optional ok As String = "cmdOK")
        ' The control names are looked up only when the form appears, so a wrong name fails inside
        ' the handler and surfaces through AnswerFailures.
        Answer(formType, Sub(f)
                             ControlValues.SetValue(ControlValues.FindControl(f, box), text)
                             ControlValues.Press(ControlValues.FindControl(f, ok))
                         End Sub)
    End Sub

    ''' <summary>Visual Basic's InputBox (a plain form titled title) gets text, then OK.</summary>
    Private Sub AnswerInputBox(title As String, text As String)
        ' The title is the match key here, because this form has no type name of its own to match.
        ' Its controls are unnamed, so a recursive walk gathers every nested control. The first
        ' TextBox then gets the text, and the first Button labelled OK is pressed.
        Answer(title, Sub(f)
                          Dim all As New List(Of Control)
                          Dim walk As Action(Of Control) = Sub(c)
                                                               all.Add(c)
                                                               For Each k As Control In c.Controls : walk(k) : Next
                                                           End Sub
                          walk(f)
                          all.OfType(Of TextBox)().First().Text = text
                          ControlValues.Press(all.OfType(Of Button)().First(Function(b) b.Text = "OK"))
                      End Sub)
    End Sub

    ''' <summary>A message box the code opens with MessageBox.Show gets this answer.</summary>
    Private Sub AnswerMessageBox(result As DialogResult)
        ' The key is the form type name under which the console reports message boxes. Setting
        ' DialogResult before Close makes the Show call return that result to the code under test.
        Answer("MessageBoxForm", Sub(f)
                                     f.DialogResult = result
                                     f.Close()
                                 End Sub)
    End Sub

    Private Sub Press(f As Form, name As String)
        ControlValues.Press(ControlValues.FindControl(f, name))
    End Sub

    ''' <summary>
    ''' Waits up to 30000 for the SMTP node under the local server's tree to appear, then opens its
    ''' property sheet and brings the page with the given title to the front. If no page carries
    ''' that title, the sheet is cancelled before the throw, so no sheet stays open for the next
    ''' test.
    ''' </summary>
    Private Function OpenSmtpPage(title As String) As PropertySheetDialog
        Assert.NotNull(Window.WaitForNode(30000, "Servers", "localhost", "Services and Connectors", "SMTP"))
        Window.SelectNode("Servers", "localhost", "Services and Connectors", "SMTP")
        Dim sheet = Window.OpenPropertySheet()
        Assert.NotNull(sheet)
        For i = 0 To sheet.PageCount - 1
            If sheet.GetPage(i).Title = title Then
                Assert.True(sheet.SelectPage(i))
                Return sheet
            End If
        Next
        sheet.PressCancel()
        Throw New Xunit.Sdk.XunitException("No page " & title)
    End Function

    ' The page in front holds the control: names such as chkTLS stand on more than one page.
    Private Sub SetOn(sheet As PropertySheetDialog, name As String, value As Object)
        ' Require runs inside the Execute call, so the page is read as it stands when the value is
        ' set. Selecting another page first would make this look on that page instead.
        Window.Execute(Sub() ControlValues.SetValue(Require(sheet, name), value))
    End Sub

    Private Function GetOn(sheet As PropertySheetDialog, name As String) As Object
        Return Window.Evaluate(Function() ControlValues.GetValue(Require(sheet, name)))
    End Function

    Private Sub PressOn(sheet As PropertySheetDialog, name As String)
        Window.Execute(Sub() ControlValues.Press(Require(sheet, name)))
    End Sub

    Private Function ItemsOf(sheet As PropertySheetDialog, name As String) As String()
        ' The ListBox items are copied to strings inside Evaluate, so callers get a plain array
        ' rather than a live collection.
        Return Window.Evaluate(Function() CType(Require(sheet, name), ListBox).Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray())
    End Function

    Private Shared Function Require(sheet As PropertySheetDialog, name As String) As Control
        ' Only the active page is searched. A name missing there throws with that page's title,
        ' rather than returning Nothing and failing later inside SetValue.
        Dim c = ControlValues.FindControl(sheet.GetPage(sheet.ActivePageIndex).Control, name)
        If c Is Nothing Then Throw New ArgumentException("No control " & name & " on " & sheet.GetPage(sheet.ActivePageIndex).Title)
        Return c
    End Function

    ''' <summary>The dialogs seen, with no exception report among them.</summary>
    Private Function DialogsWithoutErrors() As String()
        ' TakeDialogs drains the record, so each call only sees dialogs shown since the previous
        ' call. A test that asserts on a dialog has to take it in the same call it checks.
        Dim seen = Console.TakeDialogs()
        ' The assertion message lists handler failures followed by every dialog seen. A failure
        ' therefore shows which form threw and what else was shown around it.
        Assert.True(AnswerFailures.Count = 0 AndAlso Not seen.Any(Function(d) d.StartsWith("ExceptionReport")),
                    String.Join(vbLf, AnswerFailures.Concat(seen)))
        Return seen
    End Function

    Private Shared Function SmtpLong(name As String, Optional subKey As String = "") As Integer
        Return RegistryAccess.GetRegistryLong(SmtpKey & subKey, name, -99, "")
    End Function

    Private Shared Function SmtpString(name As String, Optional subKey As String = "") As String
        Return RegistryAccess.GetRegistryString(SmtpKey & subKey, name, "<none>", "")
    End Function
#End Region

    <Fact>
    Public Sub S12_GeneralSettingsAreStoredAndShownAgain()
        ' The bad-mail sender address is mapped to a mailbox before the page is filled in. The
        ' next test shows that an address the server does not know makes OK fail.
        AddressMap.CreateMapping("SF", "postmaster@smtpjobs.test", "SmtpJobs", "postmaster", "")
        Dim sheet = OpenSmtpPage("General")
        SetOn(sheet, "txtLocalDomainName", "smtpjobs.test")
        SetOn(sheet, "txtHostname", "mail.smtpjobs.test")
        SetOn(sheet, "txtDNS", "ns1.smtpjobs.test ns2.smtpjobs.test")
        SetOn(sheet, "txtBadMailAddress", "postmaster@smtpjobs.test")
        SetOn(sheet, "chkCRAM", True)
        SetOn(sheet, "chkPlain", False)
        SetOn(sheet, "DropFolderEnabledCheckbox", True)
        Assert.True(sheet.PressOK())
        ' Changing these settings raises a dialog saying the SMTP service needs a restart. The
        ' test requires that dialog among those seen and also requires that no exception report
        ' was shown.
        Assert.Contains(DialogsWithoutErrors(), Function(d) d.Contains("require a restart of the SMTP service"))
        Assert.Equal("mail.smtpjobs.test", SmtpString("Host Name"))
        Assert.Equal("smtpjobs.test", SmtpString("Local Domain Name"))
        Assert.Equal("ns1.smtpjobs.test ns2.smtpjobs.test", SmtpString("Local DNS Server List"))
        Assert.Equal("postmaster@smtpjobs.test", SmtpString("Bad Mail Notification Sender Address"))
        Assert.Equal(1, SmtpLong("CRAM-MD5 Authentication Enabled"))
        Assert.Equal(0, SmtpLong("Allow Plain Authentication"))
        Assert.Equal(1, SmtpLong("Drop Folder Status"))

        ' The reopened sheet reads its values back from storage. Matching what was typed proves
        ' the load path as well as the save path.
        sheet = OpenSmtpPage("General")
        Assert.Equal("mail.smtpjobs.test", GetOn(sheet, "txtHostname"))
        Assert.Equal("postmaster@smtpjobs.test", GetOn(sheet, "txtBadMailAddress"))
        Assert.Equal(True, GetOn(sheet, "chkCRAM"))
        Assert.Equal(False, GetOn(sheet, "chkPlain"))
        Assert.Equal(True, GetOn(sheet, "DropFolderEnabledCheckbox"))
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub S12_BadMailSenderOutsideTheLocalDomainsIsRefused()
        Dim sheet = OpenSmtpPage("General")
        ' The host name is read before the edit, so the refused OK can be shown to have written
        ' nothing. Since earlier tests may have changed it, its exact value does not matter.
        Dim before = SmtpString("Host Name")
        SetOn(sheet, "txtHostname", "refused.smtpjobs.test")
        SetOn(sheet, "txtBadMailAddress", "nobody@elsewhere.test")
        Assert.False(sheet.PressOK())
        Assert.Equal(before, SmtpString("Host Name"))
        ' Blanking both fields is also refused. Cancel must then succeed, so the page blocks only
        ' OK and never the closing of the sheet.
        SetOn(sheet, "txtBadMailAddress", "")
        SetOn(sheet, "txtHostname", "")
        Assert.False(sheet.PressOK())
        Assert.True(sheet.PressCancel())
        DialogsWithoutErrors()
    End Sub

    <Fact>
    Public Sub S13_InboundPortsLimitsAndAccessAreStoredAndShownAgain()
        Dim sheet = OpenSmtpPage("Inbound")
        ' Each press of AddAdditionalPortButton is taken to append a row, which is why the port
        ' goes into the grid's last row. EndEdit commits the last cell before OK reads the grid.
        Answer("frmPortSettings", Sub(f)
                                      ControlValues.SetValue(ControlValues.FindControl(f, "txtSMTPPort"), "2525")
                                      ControlValues.SetValue(ControlValues.FindControl(f, "chkAlternateListen"), True)
                                      ControlValues.SetValue(ControlValues.FindControl(f, "txtAlternatePort"), "2587")
                                      Dim grid = CType(ControlValues.FindControl(f, "AdditionalPortsList"), DataGridView)
                                      For Each port In {4465, 4587}
                                          Press(f, "AddAdditionalPortButton")
                                          grid.Rows(grid.Rows.Count - 1).Cells("PortColumn").Value = port
                                      Next
                                      grid.EndEdit()
                                      Press(f, "cmdOK")
                                  End Sub)
        PressOn(sheet, "cmdPortSettings")
        Answer("frmAdvancedSettings", Sub(f)
                                          ControlValues.SetValue(ControlValues.FindControl(f, "txtMaxReceiveThreads"), "12")
                                          ControlValues.SetValue(ControlValues.FindControl(f, "txtMaxMessageSize"), "20480")
                                          ControlValues.SetValue(ControlValues.FindControl(f, "chkEnforceSize"), True)
                                          Press(f, "cmdOK")
                                      End Sub)
        PressOn(sheet, "cmdAdvancedSettings")
        ' The access form is closed with Cancel, yet the two addresses are asserted in the stored
        ' list further down. Each Add therefore stores its entry at once. Each frmAddIP answer is
        ' queued just before the cmdAdd press that opens that form.
        Answer("frmAccessControl", Sub(f)
                                       For Each ip In {"192.0.2.17", "198.51.100.*"}
                                           AnswerText("frmAddIP", "txtIP", ip)
                                           Press(f, "cmdAdd")
                                       Next
                                       Press(f, "cmdCancel")
                                   End Sub)
        PressOn(sheet, "cmdSMTPAccessControl")
        SetOn(sheet, "optButBindAll", True)
        SetOn(sheet, "chkTLS", True)
        Assert.True(sheet.PressOK())
        DialogsWithoutErrors()
        Assert.Equal(2525, SmtpLong("Listen Port"))
        Assert.Equal(1, SmtpLong("Alternate Port Enabled"))
        Assert.Equal(2587, SmtpLong("Alternate Port"))
        ' The two added ports come back as one string: each row as its port followed by three zero
        ' fields, and rows joined by semicolons.
        Assert.Equal("4465,0,0,0;4587,0,0,0", SmtpString("Additional Ports"))
        ' The size was typed in kilobytes and is stored in bytes: 20480 times 1024 is 20971520,
        ' kept as a string under the DATA extension key.
        Assert.Equal(CStr(20480 * 1024), SmtpString("Data", "\Extensions\DATA"))
        Assert.Equal(1, SmtpLong("Enforce inbound message size"))
        Assert.Equal("(All)", SmtpString("Inbound Server Bindings"))
        Assert.Equal(1, SmtpLong("Status", "\Extensions\STARTTLS"))
        Dim access = SMTPAccess.GetAccessList("SMTP", Administration.GetDefaultAccessAuthorization("SMTP", ""), "")
        Assert.Contains("192.0.2.17", access)
        Assert.Contains("198.51.100.*", access)

        ' The dialogs are read and then cancelled. Their values are copied into shown so the
        ' assertions can run on the test thread after PressOn returns.
        sheet = OpenSmtpPage("Inbound")
        Dim shown As New Dictionary(Of String, Object)
        Answer("frmPortSettings", Sub(f)
                                      For Each name In {"txtSMTPPort", "txtAlternatePort", "chkAlternateListen"}
                                          shown(name) = ControlValues.GetValue(ControlValues.FindControl(f, name))
                                      Next
                                      shown("rows") = CType(ControlValues.FindControl(f, "AdditionalPortsList"), DataGridView).Rows.Count
                                      Press(f, "cmdCancel")
                                  End Sub)
        PressOn(sheet, "cmdPortSettings")
        Answer("frmAdvancedSettings", Sub(f)
                                          shown("size") = ControlValues.GetValue(ControlValues.FindControl(f, "txtMaxMessageSize"))
                                          Press(f, "cmdCancel")
                                      End Sub)
        PressOn(sheet, "cmdAdvancedSettings")
        Assert.Equal("2525", shown("txtSMTPPort"))
        Assert.Equal("2587", shown("txtAlternatePort"))
        Assert.Equal(True, shown("chkAlternateListen"))
        ' Only a lower bound is checked for the grid, since it may show more rows than the two
        ' ports that were stored.
        Assert.True(CInt(shown("rows")) >= 2)
        Assert.Equal("20480", shown("size"))
        Assert.Equal(True, GetOn(sheet, "chkTLS"))
        sheet.PressCancel()
        DialogsWithoutErrors()
    End Sub

    <Fact>
    Public Sub S13_PortZeroIsRefusedByThePortDialog()
        Dim sheet = OpenSmtpPage("Inbound")
        Dim stillOpen As Boolean
        ' stillOpen is read right after OK. A port of 0 has to leave the dialog open, and only
        ' Cancel closes it.
        Answer("frmPortSettings", Sub(f)
                                      ControlValues.SetValue(ControlValues.FindControl(f, "txtSMTPPort"), "0")
                                      Press(f, "cmdOK")
                                      stillOpen = f.Visible
                                      Press(f, "cmdCancel")
                                  End Sub)
        PressOn(sheet, "cmdPortSettings")
        Assert.True(stillOpen)
        Assert.Contains(DialogsWithoutErrors(), Function(d) d.StartsWith("MessageBoxForm"))
        ' After the refused dialog is cancelled, the page must not count as changed.
        Assert.False(sheet.ApplyEnabled)
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub S13_PortAbove65535IsRefusedByThePortDialog()
        Dim sheet = OpenSmtpPage("Inbound")
        Dim stillOpen As New List(Of Boolean)
        Answer("frmPortSettings", Sub(f)
                                      ' 70000 is above the highest TCP port, and 99999999999 does
                                      ' not even fit in an Integer. Both must be refused with the
                                      ' dialog left open, rather than wrapping around or throwing.
                                      For Each port In {"70000", "99999999999"}
                                          ControlValues.SetValue(ControlValues.FindControl(f, "txtSMTPPort"), port)
                                          Press(f, "cmdOK")
                                          stillOpen.Add(f.Visible)
                                      Next
                                      Press(f, "cmdCancel")
                                  End Sub)
        PressOn(sheet, "cmdPortSettings")
        Assert.Equal({True, True}, stillOpen.ToArray())
        Assert.Contains(DialogsWithoutErrors(), Function(d) d.StartsWith("MessageBoxForm"))
        Assert.False(sheet.ApplyEnabled)
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub S14_S15_S20_EditionPagesAreHiddenOnStandard()
        Dim sheet = OpenSmtpPage("General")
        ' The page titles are collected before the sheet closes. The assertions then run on the
        ' array alone.
        Dim titles = Enumerable.Range(0, sheet.PageCount).Select(Function(i) sheet.GetPage(i).Title).ToArray()
        sheet.PressCancel()
        Assert.DoesNotContain("IP Blocking", titles)
        Assert.DoesNotContain("Greylisting", titles)
        Assert.DoesNotContain("Sender Policy Framework", titles)
        ' Besides leaving out the three pages, the exact list fixes the count and order of the
        ' twelve pages this edition shows. Adding, removing or moving a page breaks this test.
        Assert.Equal({"General", "Inbound", "Outbound", "Relay", "DNS Blacklisting", "Smart Host", "Logging", "Security",
                      "Advanced SMTP", "Delivery", "Blocked Addresses", "Whitelist"}, titles)
        DialogsWithoutErrors()
    End Sub

    <Fact>
    Public Sub S16_OutboundSettingsAreStoredAndShownAgain()
        Dim sheet = OpenSmtpPage("Outbound")
        SetOn(sheet, "txtSMTPMaxSendThreads", "24")
        SetOn(sheet, "txtSMTPTimeout", "90")
        SetOn(sheet, "txtQueueTime", "45")
        SetOn(sheet, "chkLimitOutboundMessageSize", True)
        SetOn(sheet, "txtOutboundMessageSize", "5120")
        SetOn(sheet, "chkTLS", True)
        ' The combo box is set by its text, so "(Default)" must be one of its items.
        SetOn(sheet, "cboIP", "(Default)")
        Assert.True(sheet.PressOK())
        DialogsWithoutErrors()
        Assert.Equal(24, SmtpLong("Maximum Send Threads"))
        Assert.Equal(90, SmtpLong("Command Timeout"))
        Assert.Equal(45, SmtpLong("Outgoing Poll Interval"))
        ' Kilobytes become bytes here as well: 5120 times 1024 is 5242880.
        Assert.Equal(5120 * 1024, SmtpLong("Maximum Outbound Message Size"))
        Assert.Equal(1, SmtpLong("Limit Outbound Message Size"))
        Assert.Equal(1, SmtpLong("Outbound TLS Mode"))

        sheet = OpenSmtpPage("Outbound")
        Assert.Equal("24", GetOn(sheet, "txtSMTPMaxSendThreads"))
        Assert.Equal("5120", GetOn(sheet, "txtOutboundMessageSize"))
        Assert.Equal(True, GetOn(sheet, "chkTLS"))
        ' Unticked, then OK pressed from another page.
        SetOn(sheet, "chkTLS", False)
        ' Page 0 is brought to the front before OK. This checks that the Outbound page saves an
        ' edit while it is not the active page.
        Assert.True(sheet.SelectPage(0))
        Assert.True(sheet.PressOK())
        Assert.Equal(0, SmtpLong("Outbound TLS Mode"))

        sheet = OpenSmtpPage("Outbound")
        ' Text that is not a number is refused. The stored thread count stays at the 24 written
        ' earlier in the same test.
        SetOn(sheet, "txtSMTPMaxSendThreads", "many")
        Assert.False(sheet.PressOK())
        sheet.PressCancel()
        Assert.Equal(24, SmtpLong("Maximum Send Threads"))
    End Sub

    <Fact>
    Public Sub S17_RelaySettingsAreStoredAndShownAgain()
        Dim sheet = OpenSmtpPage("Relay")
        SetOn(sheet, "chkAllowRelay", True)
        SetOn(sheet, "chkRelayForAuthenticated", True)
        SetOn(sheet, "chkRelayforIP", True)
        SetOn(sheet, "chkRelayforLocal", True)
        SetOn(sheet, "chkPOPBeforeSMTP", True)
        SetOn(sheet, "txtTime", "15")
        ' Choosing the account option is expected to store 1 as the Authentication Source. The
        ' user name is read back from the registry, but the password is not.
        Answer("frmAuthenticationMethod", Sub(f)
                                              ControlValues.SetValue(ControlValues.FindControl(f, "optAccount"), True)
                                              ControlValues.SetValue(ControlValues.FindControl(f, "txtUsername"), "relayjob")
                                              ControlValues.SetValue(ControlValues.FindControl(f, "txtPassword"), "relay-secret")
                                              Press(f, "cmdOK")
                                          End Sub)
        PressOn(sheet, "cmdAuthenticationMethod")
        Answer("frmAccessControl", Sub(f)
                                       For Each ip In {"192.0.2.33", "203.0.113.*"}
                                           AnswerText("frmAddIP", "txtIP", ip)
                                           Press(f, "cmdAdd")
                                       Next
                                       Press(f, "cmdCancel")
                                   End Sub)
        PressOn(sheet, "cmdIPs")
        Assert.True(sheet.PressOK())
        DialogsWithoutErrors()
        Assert.Equal(1, SmtpLong("Allow SMTP Relay"))
        Assert.Equal(1, SmtpLong("Allow Relay For Authenticated Senders"))
        Assert.Equal(1, SmtpLong("Status", "\Extensions\AUTH"))
        ' The POP-before-SMTP time is read from a key outside SmtpKey, so SmtpLong cannot read it.
        ' A missing value comes back as 0 here, not -99.
        Assert.Equal(15, RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Providers\Authentication", "POP Before SMTP Time", 0, ""))
        Assert.Equal(1, SmtpLong("Authentication Source", "\Providers\Authentication"))
        Assert.Equal("relayjob", SmtpString("SMTP Connector Username", "\Providers\Authentication"))
        Dim relay = SMTPAccess.GetAccessList("RELAY", Administration.GetDefaultAccessAuthorization("RELAY", ""), "")
        Assert.Contains("192.0.2.33", relay)
        Assert.Contains("203.0.113.*", relay)

        sheet = OpenSmtpPage("Relay")
        Assert.Equal(True, GetOn(sheet, "chkRelayforLocal"))
        Assert.Equal("15", GetOn(sheet, "txtTime"))
        ' An empty time with POP before SMTP ticked is refused on OK.
        SetOn(sheet, "txtTime", "")
        Assert.False(sheet.PressOK())
        sheet.PressCancel()
        DialogsWithoutErrors()
    End Sub

    <Fact>
    Public Sub S17_OpeningRelayToEveryoneIsWarnedAboutAndCanBeRefused()
        Dim sheet = OpenSmtpPage("Relay")
        SetOn(sheet, "chkAllowRelay", True)
        SetOn(sheet, "chkRelayforIP", True)
        Answer("frmAccessControl", Sub(f)
                                       ' Granting access to everyone raises a warning. It is
                                       ' answered Yes inside the handler, before Cancel is
                                       ' pressed, and the grant is stored even though the form was
                                       ' cancelled, as the next assertion shows.
                                       ControlValues.SetValue(ControlValues.FindControl(f, "optGrant"), True)
                                       AnswerMessageBox(DialogResult.Yes)
                                       Press(f, "cmdCancel")
                                   End Sub)
        PressOn(sheet, "cmdIPs")
        Assert.Equal(1, Administration.GetDefaultAccessAuthorization("RELAY", ""))
        SetOn(sheet, "chkPOPBeforeSMTP", True)
        SetOn(sheet, "txtTime", "25")
        ' The second warning, raised when OK is pressed, is answered No. That refusal stops the
        ' save, so 25 must not reach the registry, and exactly two warnings must have been
        ' recorded.
        AnswerMessageBox(DialogResult.No)
        Assert.False(sheet.PressOK())
        Assert.NotEqual(25, RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Providers\Authentication", "POP Before SMTP Time", 0, ""))
        Assert.Equal(2, DialogsWithoutErrors().Count(Function(d) d.StartsWith("MessageBoxForm: Warning!")))

        ' Setting deny again puts the default back to 0, so later tests in the collection start
        ' with relay closed to everyone.
        Answer("frmAccessControl", Sub(f)
                                       ControlValues.SetValue(ControlValues.FindControl(f, "optDeny"), True)
                                       Press(f, "cmdCancel")
                                   End Sub)
        PressOn(sheet, "cmdIPs")
        Assert.Equal(0, Administration.GetDefaultAccessAuthorization("RELAY", ""))
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub S18_DnsBlacklistsAreDefinedChosenAndShownAgain()
        Dim sheet = OpenSmtpPage("DNS Blacklisting")
        Answer("frmBlacklistEdit", Sub(f)
                                       ' An empty name is offered first. If it appears in the
                                       ' list, the handler throws, and DialogsWithoutErrors fails
                                       ' the test through AnswerFailures.
                                       AnswerInputBox("Enter blacklist service name", "")
                                       Press(f, "cmdAddBlacklist")
                                       If CType(ControlValues.FindControl(f, "lstRBLs"), ListBox).Items.Contains("") Then Throw New Exception("empty name taken")
                                       For Each bl In {"Sample A Zone", "Sample B Zone"}
                                           AnswerInputBox("Enter blacklist service name", bl)
                                           Press(f, "cmdAddBlacklist")
                                           ' The zone is typed while the entry just added is
                                           ' selected. For example, "Sample A Zone" becomes
                                           ' "sampleazone.smtpjobs.test".
                                           ControlValues.SetValue(ControlValues.FindControl(f, "txtDNS"), bl.Replace(" ", "").ToLower() & ".smtpjobs.test")
                                       Next
                                       ' The type is set after the loop, so it applies to the
                                       ' entry still selected, Sample B Zone. The assertions
                                       ' expect the number 15 for that entry's Record Type.
                                       ControlValues.SetValue(ControlValues.FindControl(f, "cboType"), "Mail Exchanger (MX)")
                                       ' A third is added and removed again (the confirmation answered Yes).
                                       AnswerInputBox("Enter blacklist service name", "Sample C Zone")
                                       Press(f, "cmdAddBlacklist")
                                       ' Setting DialogResult on a modal form closes it, so no
                                       ' Close call is needed to confirm the removal.
                                       Answer("MessageBoxForm", Sub(box) box.DialogResult = DialogResult.Yes)
                                       Press(f, "cmdRemoveBlacklist")
                                       Press(f, "cmdSave")
                                   End Sub)
        PressOn(sheet, "cmdConfigure")
        For Each bl In {"Sample A Zone", "Sample B Zone"}
            ' Each selection answer is queued just before the press that opens its form. The hook
            ' takes the oldest matching answer first, so A is picked before B.
            Answer("frmBlacklistSelection", Sub(f)
                                                ControlValues.SetValue(ControlValues.FindControl(f, "lstRBLs"), bl)
                                                Press(f, "cmdOK")
                                            End Sub)
            PressOn(sheet, "cmdAddRBL")
        Next
        SetOn(sheet, "chkEnableRBL", True)
        SetOn(sheet, "cboRBLAction", "Mark the email as spam")
        Assert.True(sheet.PressOK())
        DialogsWithoutErrors()
        Assert.Equal(1, SmtpLong("Enabled", "\Reverse DNS Blacklist"))
        Assert.Equal(1, SmtpLong("RDNS Handling Mode"))
        ' The assertions expect each entry under a subkey named from the first ten characters of
        ' its name, with spaces turned into underscores: "Sample A Zone" becomes Sample_A_Z.
        Assert.Equal("sampleazone.smtpjobs.test", SmtpString("Name Server", "\Reverse DNS Blacklist\Sample_A_Z"))
        Assert.Equal(1, SmtpLong("Status", "\Reverse DNS Blacklist\Sample_B_Z"))
        Assert.Equal(15, SmtpLong("Record Type", "\Reverse DNS Blacklist\Sample_B_Z"))
        Assert.Equal("<none>", SmtpString("Name", "\Reverse DNS Blacklist\Sample_C_Z"))

        sheet = OpenSmtpPage("DNS Blacklisting")
        ' Only names starting with "Sample" are compared, sorted, because the list also holds the
        ' entries that ship with the server.
        Assert.Equal({"Sample A Zone", "Sample B Zone"}, ItemsOf(sheet, "lstDNSBlacklist").Where(Function(s) s.StartsWith("Sample")).OrderBy(Function(s) s).ToArray())
        Assert.Equal(True, GetOn(sheet, "chkEnableRBL"))
        Assert.Equal("Mark the email as spam", GetOn(sheet, "cboRBLAction"))
        ' The editor shows the first entry's zone on opening and a stored entry's type; removing the last custom entries leaves the shipped ones.
        Answer("frmBlacklistEdit", Sub(f)
                                       Dim list = CType(ControlValues.FindControl(f, "lstRBLs"), ListBox)
                                       ' The subkey is found by its stored Name matching the first
                                       ' list item. Its Name Server must be what the editor shows
                                       ' in txtDNS before anything is selected.
                                       Dim first = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SmtpKey & "\Reverse DNS Blacklist").GetSubKeyNames().First(Function(k) SmtpString("Name", "\Reverse DNS Blacklist\" & k) = CStr(list.Items(0)))
                                       If Not SmtpString("Name Server", "\Reverse DNS Blacklist\" & first).Equals(ControlValues.GetValue(ControlValues.FindControl(f, "txtDNS"))) Then Throw New Exception("first entry not shown")
                                       For Each bl In {"Sample A Zone", "Sample B Zone"}
                                           ' Selecting an item loads that entry into the editor.
                                           ' This is why cboType can be checked for Sample B Zone
                                           ' before it is removed.
                                           list.SelectedItem = bl
                                           If bl = "Sample B Zone" AndAlso Not "Mail Exchanger (MX)".Equals(ControlValues.GetValue(ControlValues.FindControl(f, "cboType"))) Then Throw New Exception("type not shown")
                                           Answer("MessageBoxForm", Sub(box) box.DialogResult = DialogResult.Yes)
                                           Press(f, "cmdRemoveBlacklist")
                                       Next
                                       ' After both custom entries are removed, the sorted list
                                       ' must hold exactly the two shipped services and nothing
                                       ' else.
                                       If String.Join(",", list.Items.Cast(Of String)().OrderBy(Function(s) s)) <> "SpamCop,Spamhaus ZEN" Then Throw New Exception("shipped services not listed")
                                       Press(f, "cmdClose")
                                   End Sub)
        PressOn(sheet, "cmdConfigure")
        sheet.PressCancel()
        DialogsWithoutErrors()
    End Sub

    <Fact>
    Public Sub S19_SmartHostIsStoredAndShownAgain()
        Dim sheet = OpenSmtpPage("Smart Host")
        SetOn(sheet, "chkEnabled", True)
        ' With the smart host enabled, an empty host name makes OK fail.
        SetOn(sheet, "txtHost", "")
        Assert.False(sheet.PressOK())
        SetOn(sheet, "txtHost", "relay.smtpjobs.test")
        SetOn(sheet, "txtPort", "587")
        SetOn(sheet, "chkSMTPAuth", True)
        SetOn(sheet, "txtAccountName", "smartjob")
        SetOn(sheet, "txtPassword", "smart-secret")
        SetOn(sheet, "chkProcessingMode", True)
        Assert.True(sheet.PressOK())
        DialogsWithoutErrors()
        ' Host and port are stored as one "host:port" string, and the reopened page splits that
        ' string back into its two boxes.
        Assert.Equal("relay.smtpjobs.test:587", SmtpString("Forward All Outbound Host"))
        Assert.Equal(1, SmtpLong("Outbound Authentication Status"))
        Assert.Equal("smartjob", SmtpString("Outbound Username"))

        sheet = OpenSmtpPage("Smart Host")
        Assert.Equal("relay.smtpjobs.test", GetOn(sheet, "txtHost"))
        Assert.Equal("587", GetOn(sheet, "txtPort"))
        Assert.Equal("smart-secret", GetOn(sheet, "txtPassword"))
        Assert.Equal(True, GetOn(sheet, "chkProcessingMode"))
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub S21_SecuritySettingsAreStoredAndShownAgain()
        ' A stored "Refer to System Spam Filter", which this edition does not list, still lets the page open.
        RegistryAccess.SetRegistryLong(SmtpKey, "Require PTR", 2)
        Dim sheet = OpenSmtpPage("Security")
        SetOn(sheet, "chkResolveSender", True)
        SetOn(sheet, "chkValidSender", True)
        SetOn(sheet, "chkValidSenderAddress", True)
        SetOn(sheet, "chkAlternateWelcome", True)
        SetOn(sheet, "txtWelcome", "Test SMTP service ready")
        SetOn(sheet, "chkRestrictRecipients", True)
        SetOn(sheet, "txtMaxRecipients", "50")
        ' 500 attempts is refused. 7 is accepted and read back as 7.
        SetOn(sheet, "txtAttempts", "500")
        Assert.False(sheet.PressOK())
        SetOn(sheet, "txtAttempts", "7")
        SetOn(sheet, "lstRequirePTR", "Reject senders without PTR")
        Answer("frmAddressSpoofing", Sub(f)
                                         ControlValues.SetValue(ControlValues.FindControl(f, "optAuthConns"), True)
                                         Press(f, "cmdOK")
                                     End Sub)
        PressOn(sheet, "cmdSpoofing")
        Answer("frmDomainLiterals", Sub(f)
                                        For Each ip In {"192.0.2.71", "192.0.2.72"}
                                            AnswerText("frmAddIP", "txtIP", ip)
                                            Press(f, "cmdAddIP")
                                        Next
                                        Press(f, "cmdOK")
                                    End Sub)
        PressOn(sheet, "cmdExtraDomain")
        Answer("frmHam", Sub(f)
                             For Each s In {"test-bad-helo", "*.spam.smtpjobs.test"}
                                 ' This answer is matched by the form type name "InputBox" and
                                 ' uses its named controls. The list-based AnswerInputBox is not
                                 ' needed here.
                                 AnswerText("InputBox", "InputText", s, "OKButton")
                                 Press(f, "cmdAdd")
                             Next
                             Press(f, "cmdOK")
                         End Sub)
        PressOn(sheet, "cmdConfigureEHLOBlocks")
        SetOn(sheet, "chkLimitRecipientsPerHour", True)
        SetOn(sheet, "txtRecipientsPerHourLimit", "120")
        ' As with Outbound, OK is pressed from page 0, so the Security page has to save while it
        ' is not in front.
        Assert.True(sheet.SelectPage(0))
        Assert.True(sheet.PressOK())
        DialogsWithoutErrors()
        Assert.Equal(1, SmtpLong("Resolve Sender Domain"))
        Assert.Equal("Test SMTP service ready", SmtpString("Welcome Message"))
        Assert.Equal(7, SmtpLong("Maximum Conversation Errors"))
        Assert.Equal(50, SmtpLong("Maximum Inbound Recipients"))
        ' The domain-literal addresses are stored joined by semicolons, while the blocked HELO
        ' names are stored joined by commas.
        Assert.Equal("192.0.2.71;192.0.2.72", SmtpString("Local IP Addresses"))
        Assert.Equal("test-bad-helo,*.spam.smtpjobs.test", SmtpString("Blocked HELO"))
        Assert.Equal(120, SmtpLong("Inbound Message Restriction"))

        sheet = OpenSmtpPage("Security")
        Assert.Equal("Test SMTP service ready", GetOn(sheet, "txtWelcome"))
        Assert.Equal("7", GetOn(sheet, "txtAttempts"))
        Assert.Equal("Reject senders without PTR", GetOn(sheet, "lstRequirePTR"))
        Assert.Equal(True, GetOn(sheet, "chkValidSenderAddress"))
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub S22_AdvancedOptionsAreStoredAndXclientStaysLicensed()
        Dim sheet = OpenSmtpPage("Advanced SMTP")
        ' XCLIENT must not be offered as a command that can be switched on or off.
        Assert.DoesNotContain("XCLIENT", ItemsOf(sheet, "lstSMTPCommands"))
        SetOn(sheet, "chkCatchallHeader", True)
        SetOn(sheet, "txtHeader", "X-Test-Original-To")
        SetOn(sheet, "chkFixHeaders", True)
        Window.Execute(Sub()
                           Dim list = CType(Require(sheet, "lstSMTPCommands"), CheckedListBox)
                           ' Each item is found by its text. IndexOf returns -1 for a missing
                           ' command, and SetItemChecked then throws inside Execute.
                           list.SetItemChecked(list.Items.IndexOf("VRFY"), True)
                           list.SetItemChecked(list.Items.IndexOf("EXPN"), False)
                       End Sub)
        SetOn(sheet, "cboInboundDeliveries", "Require authentication for all connections")
        Dim editorError As String = Nothing
        Answer("frmScript", Sub(f)
                                Try
                                    Press(f, "cmdEditScript")
                                Catch ex As ComponentModel.Win32Exception
                                    editorError = ex.Message
                                End Try
                                ControlValues.SetValue(ControlValues.FindControl(f, "chkMAILFROM"), True)
                                ControlValues.SetValue(ControlValues.FindControl(f, "chkDATA"), True)
                                Press(f, "cmdOK")
                            End Sub)
        PressOn(sheet, "cmdScripting")
        ' The script is written, then opened in notepad, a Windows program.
        Assert.NotNull(editorError)
        ' The script path is built from the configuration directory stored in the registry, then
        ' Scripts, then SMTP-Inbound.VBS. The file must define function ME_MAIL().
        Dim script = IO.Path.Combine(RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia", "Configuration Directory", "", ""), "Scripts", "SMTP-Inbound.VBS")
        Assert.Contains("function ME_MAIL()", IO.File.ReadAllText(script))
        Assert.True(sheet.PressOK())
        DialogsWithoutErrors()
        Assert.Equal("X-Test-Original-To", SmtpString("Alternate CatchAll Header"))
        Assert.Equal(1, SmtpLong("Alternate CatchAll Header Enabled"))
        Assert.Equal(1, SmtpLong("VRFY", "\commands"))
        Assert.Equal(0, SmtpLong("EXPN", "\commands"))
        Assert.Equal(1, Settings.GetForceAuthenticationForLocalDelivery(""))
        ' Only the MAIL FROM and DATA boxes were ticked, so the MAIL script status is 1 and the
        ' RCPT one stays 0.
        Assert.Equal(1, SmtpLong("MAIL Script Status", "\Scripts"))
        Assert.Equal(0, SmtpLong("RCPT Script Status", "\Scripts"))

        sheet = OpenSmtpPage("Advanced SMTP")
        Assert.Equal("X-Test-Original-To", GetOn(sheet, "txtHeader"))
        Assert.Equal("Require authentication for all connections", GetOn(sheet, "cboInboundDeliveries"))
        ' The checked states are read inside Evaluate, and one Boolean is handed back for the
        ' assertion.
        Assert.True(Window.Evaluate(Function()
                                        Dim list = CType(Require(sheet, "lstSMTPCommands"), CheckedListBox)
                                        Return list.GetItemChecked(list.Items.IndexOf("VRFY")) AndAlso Not list.GetItemChecked(list.Items.IndexOf("EXPN"))
                                    End Function))
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub S23_DeliverySettingsAreStoredAndShownAgain()
        Dim sheet = OpenSmtpPage("Delivery")
        SetOn(sheet, "txtFirstRetry", "10")
        SetOn(sheet, "txtSecondRetry", "20")
        SetOn(sheet, "txtThirdRetry", "40")
        SetOn(sheet, "txtOtherRetries", "90")
        SetOn(sheet, "txtFailedMessageLifetime", "3")
        SetOn(sheet, "optSendDelay", True)
        SetOn(sheet, "chkOneRetry", True)
        SetOn(sheet, "txtDelayTime", "6")
        SetOn(sheet, "chkNDRCopy", True)
        ' A copy-to value that is not an address makes OK fail while the NDR copy box is ticked.
        SetOn(sheet, "txtNDRCopyTo", "not an address")
        Assert.False(sheet.PressOK())
        SetOn(sheet, "txtNDRCopyTo", "ndr-copies@smtpjobs.test")
        SetOn(sheet, "chkLimitConnections", True)
        SetOn(sheet, "txtLimitConnections", "8")
        Assert.True(sheet.PressOK())
        DialogsWithoutErrors()
        Assert.Equal(10, SmtpLong("First Message Retry Interval"))
        Assert.Equal(20, SmtpLong("Second Message Retry Interval"))
        Assert.Equal("ndr-copies@smtpjobs.test", SmtpString("NDR copy to"))
        Assert.Equal(8, SmtpLong("Concurrent Outbound Limit"))

        sheet = OpenSmtpPage("Delivery")
        Assert.Equal("40", GetOn(sheet, "txtThirdRetry"))
        Assert.Equal("3", GetOn(sheet, "txtFailedMessageLifetime"))
        Assert.Equal(True, GetOn(sheet, "chkOneRetry"))
        Assert.Equal("6", GetOn(sheet, "txtDelayTime"))
        Assert.Equal(True, GetOn(sheet, "chkNDRCopy"))
        Assert.Equal("8", GetOn(sheet, "txtLimitConnections"))
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub S24_BlockedAddressesAreAddedRemovedAndShownAgain()
        Dim sheet = OpenSmtpPage("Blocked Addresses")
        ' Each add is answered by frmRedirectionAddress. The third address is added only to be
        ' removed again.
        For Each address In {"spammer@blocked.smtpjobs.test", "*@junk.smtpjobs.test", "gone@blocked.smtpjobs.test"}
            AnswerText("frmRedirectionAddress", "txtAddress", address)
            PressOn(sheet, "cmdAdd")
        Next
        SetOn(sheet, "lstBlocked", "gone@blocked.smtpjobs.test")
        ' The confirmation answer is queued before cmdRemove, which raises the message box.
        AnswerMessageBox(DialogResult.Yes)
        PressOn(sheet, "cmdRemove")
        DialogsWithoutErrors()
        ' The stored list is read while the sheet is still open. Adds and removes are therefore
        ' stored as they happen, and the Cancel that follows undoes none of them.
        Dim stored = SMTPAccess.GetSMTPBlockedAddressList("")
        Assert.Contains("spammer@blocked.smtpjobs.test", stored)
        Assert.Contains("*@junk.smtpjobs.test", stored)
        Assert.DoesNotContain("gone@blocked.smtpjobs.test", stored)
        sheet.PressCancel()

        sheet = OpenSmtpPage("Blocked Addresses")
        Dim shown = ItemsOf(sheet, "lstBlocked")
        Assert.Contains("spammer@blocked.smtpjobs.test", shown)
        Assert.DoesNotContain("gone@blocked.smtpjobs.test", shown)
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub S24_AnAddressThatIsNotOneIsRefused()
        Dim sheet = OpenSmtpPage("Blocked Addresses")
        Dim stillOpen As Boolean
        Answer("frmRedirectionAddress", Sub(f)
                                            ControlValues.SetValue(ControlValues.FindControl(f, "txtAddress"), "not-an-address")
                                            ' After OK on a text that is not an address, the form
                                            ' must still be open, and only Cancel closes it.
                                            Press(f, "cmdOK")
                                            stillOpen = f.Visible
                                            Press(f, "cmdCancel")
                                        End Sub)
        PressOn(sheet, "cmdAdd")
        Assert.True(stillOpen)
        ' The refused text must be neither stored nor listed on the page.
        Assert.DoesNotContain("not-an-address", SMTPAccess.GetSMTPBlockedAddressList(""))
        Assert.DoesNotContain("not-an-address", ItemsOf(sheet, "lstBlocked"))
        sheet.PressCancel()
        DialogsWithoutErrors()
    End Sub

    <Fact>
    Public Sub S25_WhitelistIsStoredAndShownAgain()
        Dim sheet = OpenSmtpPage("Whitelist")
        SetOn(sheet, "chkEnabled", True)
        For Each ip In {"192.0.2.91", "192.0.2.92"}
            AnswerText("frmAddIP", "txtIP", ip)
            PressOn(sheet, "cmdAdd")
        Next
        Dim stillOpen As Boolean
        ' 300 is not a valid last part of an IPv4 address. The add form stays open, and SmtpLong
        ' later returns -99 for it because nothing was stored.
        Answer("frmAddIP", Sub(f)
                               ControlValues.SetValue(ControlValues.FindControl(f, "txtIP"), "192.0.2.300")
                               Press(f, "cmdOK")
                               stillOpen = f.Visible
                               Press(f, "cmdCancel")
                           End Sub)
        PressOn(sheet, "cmdAdd")
        Assert.True(stillOpen)
        SetOn(sheet, "chkOutboundWhitelist", True)
        AnswerText("frmAddIP", "txtIP", "192.0.2.95")
        ' Outbound whitelist addresses use their own button, cmdAddIP, and are stored under a
        ' separate Outbound White List subkey.
        PressOn(sheet, "cmdAddIP")
        SetOn(sheet, "chkWhitelistAuthorizedRecipients", True)
        SetOn(sheet, "cboWhitelistKnownRecipients", "Configured per postoffice")
        Assert.True(sheet.SelectPage(0))
        Assert.True(sheet.PressOK())
        DialogsWithoutErrors()
        Assert.Equal(1, SmtpLong("IP White Listing Status"))
        ' Each whitelisted address is stored as a value named after the address, holding 0.
        Assert.Equal(0, SmtpLong("192.0.2.91", "\White List"))
        Assert.Equal(0, SmtpLong("192.0.2.92", "\White List"))
        Assert.Equal(-99, SmtpLong("192.0.2.300", "\White List"))
        Assert.Equal(1, SmtpLong("Whitelist Outbound IPAddresses"))
        ' The option "Configured per postoffice" is expected to be stored as 2.
        Assert.Equal(2, SmtpLong("Whitelist Authorized Recipients"))
        Assert.NotEqual("<none>", SmtpString("192.0.2.95", "\Outbound White List"))

        sheet = OpenSmtpPage("Whitelist")
        ' The addresses are sorted before comparing, because the list may show them in any order.
        Assert.Equal({"192.0.2.91", "192.0.2.92"}, ItemsOf(sheet, "lstAddresses").OrderBy(Function(a) a).ToArray())
        Assert.Equal(True, GetOn(sheet, "chkOutboundWhitelist"))
        Assert.Equal("Configured per postoffice", GetOn(sheet, "cboWhitelistKnownRecipients"))
        sheet.PressCancel()
    End Sub
End Class
