' Jobs on the other services and connectors (S07, S09-S11, S27-S34, S36-S46).
Imports CylaTia.Administration
Imports Microsoft.ManagementConsole
Imports MmcHost
Imports CylaTia.Administration.Console

<Collection("Console")>
Public Class OtherServicesTests
    ''' <summary>
    ''' Holds the fixture shared by the test classes of the "Console" collection. Inside this class,
    ''' the name Console means the fixture and not System.Console.
    ''' </summary>
    Private ReadOnly Console As ConsoleFixture
    Private ReadOnly Window As ConsoleWindow

    ''' <summary>
    ''' Tree path down to the services node. A service page is reached by appending its node name,
    ''' for example "POP" gives Servers, localhost, Services and Connectors, POP.
    ''' </summary>
    Private Shared ReadOnly Connectors As String() = {"Servers", "localhost", "Services and Connectors"}

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test. Taking the
    ''' dialogs here and discarding them leaves earlier tests' dialogs out of this test's
    ''' TakeDialogs checks.
    ''' </summary>
    Public Sub New(fixture As ConsoleFixture)
        Console = fixture
        Window = fixture.Window
        Console.TakeDialogs()
    End Sub

    ''' <summary>
    ''' Waits up to 30000 for the node, then selects it and opens its property sheet. It scans the
    ''' pages in order, selects the first one whose title matches exactly and returns the sheet on
    ''' that page. If no title matches, the XunitException fails the test and the sheet is left
    ''' open.
    ''' </summary>
    Private Function OpenPage(title As String, ParamArray path As String()) As PropertySheetDialog
        Assert.NotNull(Window.WaitForNode(30000, path))
        Window.SelectNode(path)
        Dim sheet = Window.OpenPropertySheet()
        Assert.NotNull(sheet)
        For i = 0 To sheet.PageCount - 1
            If sheet.GetPage(i).Title = title Then
                Assert.True(sheet.SelectPage(i))
                Return sheet
            End If
        Next
        Throw New Xunit.Sdk.XunitException("No page " & title)
    End Function

    ''' <summary>
    ''' Concat builds a new array on each call, so the shared Connectors path is never altered by
    ''' appending the node.
    ''' </summary>
    Private Function OpenServicePage(node As String, title As String) As PropertySheetDialog
        Return OpenPage(title, Connectors.Concat({node}).ToArray())
    End Function

    ''' <summary>
    ''' Passes -1 as the fallback value. No assertion in this class expects -1, so a value that was
    ''' never written cannot pass a check for 0, 1 or more by chance.
    ''' </summary>
    Private Shared Function RegLong(key As String, name As String) As Integer
        Return RegistryAccess.GetRegistryLong(key, name, -1, "")
    End Function

    ''' <summary>
    ''' Passes Nothing as the fallback, so a missing string fails any Assert.Equal against text.
    ''' </summary>
    Private Shared Function RegString(key As String, name As String) As String
        Return RegistryAccess.GetRegistryString(key, name, Nothing, "")
    End Function

    ' Ticks only the items of a checked list named in items.
    Private Sub CheckOnly(sheet As PropertySheetDialog, name As String, ParamArray items As String())
        Dim list = CType(sheet.FindControl(name), CheckedListBox)
        Window.Execute(Sub()
                           For i = 0 To list.Items.Count - 1
                               list.SetItemChecked(i, items.Contains(list.Items(i).ToString()))
                           Next
                       End Sub)
    End Sub

    ''' <summary>
    ''' Reads the list on the UI thread through Window.Evaluate. The result follows the list's own
    ''' order, not the order in which the items were checked.
    ''' </summary>
    Private Function CheckedItems(sheet As PropertySheetDialog, name As String) As String()
        Dim list = CType(sheet.FindControl(name), CheckedListBox)
        Return Window.Evaluate(Function() list.CheckedItems.Cast(Of Object).Select(Function(o) o.ToString()).ToArray())
    End Function

    ''' <summary>
    ''' Looks the control up by name on the given form and presses it. Used for buttons on dialogs
    ''' that are not property sheets.
    ''' </summary>
    Private Shared Sub Press(f As Form, name As String)
        ControlValues.Press(ControlValues.FindControl(f, name))
    End Sub

    ''' <summary>
    ''' Each test calls this last, so it covers every dialog since the previous TakeDialogs in that
    ''' test. Any dialog whose text starts with "ExceptionReport" fails the test.
    ''' </summary>
    Private Sub AssertNoExceptionReport()
        Assert.DoesNotContain(Console.TakeDialogs(), Function(d) d.StartsWith("ExceptionReport"))
    End Sub

    <Fact>
    Public Sub S36_POPServiceSettingsAreStoredAndShownAgain()
        Dim sheet = OpenServicePage("POP", "General")
        ' An empty port must make OK fail. The sheet then stays open, so the same sheet object is
        ' filled in and OK is pressed again.
        sheet.SetValue("txtPOPPort", "")
        Assert.False(sheet.PressOK())
        sheet.SetValue("txtPOPPort", "1110")
        sheet.SetValue("txtPOPThreads", "12")
        sheet.SetValue("txtAltChars", "%")
        sheet.SetValue("chkEnableAPOP", True)
        sheet.SetValue("chkAlternateListen", True)
        sheet.SetValue("txtAlternatePort", "1995")
        sheet.SetValue("chkCRAM", True)
        sheet.SetValue("optButBindSelected", True)
        CheckOnly(sheet, "lstPOPIP", "127.0.0.1")
        Assert.True(sheet.PressOK())
        ' A successful OK on port settings records a dialog that asks for a restart of the POP3
        ' service.
        Assert.Contains(Console.TakeDialogs(), Function(d) d.Contains("restart of the POP3 service"))
        Const Key = "SOFTWARE\CylaTia\CylaTia\Services\POP"
        Assert.Equal(1110, RegLong(Key, "Listen Port"))
        Assert.Equal(12, RegLong(Key, "Maximum Threads"))
        Assert.Equal(1995, RegLong(Key, "Alternate Port"))
        Assert.Equal(1, RegLong(Key, "APOP Enabled"))
        Assert.Equal("127.0.0.1", RegString(Key, "Inbound Server Bindings"))

        ' Opening a fresh sheet proves the values are read back from storage and not kept from the
        ' closed sheet.
        sheet = OpenServicePage("POP", "General")
        Assert.Equal("1110", sheet.GetValue("txtPOPPort"))
        Assert.Equal("%", sheet.GetValue("txtAltChars"))
        Assert.Equal("1995", sheet.GetValue("txtAlternatePort"))
        Assert.Equal(True, sheet.GetValue("chkEnableAPOP"))
        Assert.Equal(True, sheet.GetValue("chkCRAM"))
        Assert.Equal({"127.0.0.1"}, CheckedItems(sheet, "lstPOPIP"))
        sheet.PressCancel()
        AssertNoExceptionReport()
    End Sub

    <Fact>
    Public Sub S36_POPAccessControlKeepsItsAddresses()
        ' Holds one address per add dialog, in order. The middle one has an octet of 300, so it is
        ' expected to be refused. Only the first and third addresses should be stored.
        Dim entries As New Queue(Of String)({"10.20.30.40", "10.20.300.1", "10.20.31.*"})
        Dim shown As String() = Nothing
        Dim seen As New List(Of Form)
        ' Called for each dialog the console shows. The two forms handled here return True, and
        ' any other form returns False. BeginInvoke defers the scripted steps until the dialog's
        ' own message loop is running.
        Console.OnDialog =
            Function(f)
                seen.Add(f)
                If f.GetType().Name = "frmAddIP" Then
                    f.BeginInvoke(Sub()
                                      ControlValues.SetValue(ControlValues.FindControl(f, "txtIP"), entries.Dequeue())
                                      Press(f, "cmdOK")
                                      If f.Visible Then Press(f, "cmdCancel")
                                  End Sub)
                    Return True
                ElseIf f.GetType().Name = "frmAccessControl" Then
                    f.BeginInvoke(Sub()
                                      ' The first opening, with addresses still queued, chooses
                                      ' Deny and presses Add until the queue is empty. Each Add
                                      ' opens one frmAddIP, and that dialog dequeues one entry.
                                      ' Any later opening only records the listed addresses.
                                      If shown Is Nothing AndAlso entries.Count > 0 Then
                                          ControlValues.SetValue(ControlValues.FindControl(f, "optDeny"), True)
                                          Do While entries.Count > 0
                                              Press(f, "cmdAdd")
                                          Loop
                                      Else
                                          shown = CType(ControlValues.FindControl(f, "lstAddress"), ListBox).Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
                                      End If
                                      ' The access dialog is closed with Cancel in both cases. The
                                      ' checks below show that the added addresses and the Deny
                                      ' choice are still stored.
                                      Press(f, "cmdCancel")
                                  End Sub)
                    Return True
                End If
                Return False
            End Function
        Try
            Dim sheet = OpenServicePage("POP", "General")
            sheet.PressButton("cmdPOPAccessControl")
            Assert.Contains(Console.TakeDialogs(), Function(d) d.StartsWith("MessageBoxForm: Error"))
            ' After optDeny was chosen, the default authorization read back for POP is expected to
            ' be 0.
            Assert.Equal(0, CylaTia.Administration.modConfig.GetDefaultAccessAuthorization("POP", ""))
            Assert.Equal({"10.20.30.40", "10.20.31.*"}, POPAccess.GetAccessList("POP", 0, "").ToArray())

            ' The second opening takes the else branch, because shown is still Nothing but the
            ' queue is empty. This captures what the dialog lists from storage.
            sheet.PressButton("cmdPOPAccessControl")
            Assert.Equal({"10.20.30.40", "10.20.31.*"}, shown)
            sheet.PressCancel()
        Finally
            ' Clearing the handler in Finally keeps a failed assertion from leaving scripted
            ' dialog handling active for later tests.
            Console.OnDialog = Nothing
            ' The code shows these modally and leaves them undisposed: dispose them here, not at exit.
            Window.Execute(Sub() seen.ForEach(Sub(f) f.Dispose()))
        End Try
        AssertNoExceptionReport()
    End Sub

    <Fact>
    Public Sub S37_POPAdvancedOptionsAreStoredAndShownAgain()
        Dim sheet = OpenServicePage("POP", "Advanced")
        sheet.SetValue("txtPOPTimeout", "240")
        sheet.SetValue("chkWelcome", True)
        sheet.SetValue("txtWelcome", "Other POP welcome")
        sheet.SetValue("chkAllowConcurrent", True)
        Assert.True(sheet.PressOK())
        Const Key = "SOFTWARE\CylaTia\CylaTia\Services\POP"
        Assert.Equal(240, RegLong(Key, "Client Timeout"))
        ' A checked chkWelcome is expected to be stored as 2 here, not 1.
        Assert.Equal(2, RegLong(Key, "Scramble Welcome Enabled"))
        Assert.Equal("Other POP welcome", RegString(Key, "Welcome Message"))

        sheet = OpenServicePage("POP", "Advanced")
        Assert.Equal("240", sheet.GetValue("txtPOPTimeout"))
        Assert.Equal(True, sheet.GetValue("chkWelcome"))
        Assert.Equal("Other POP welcome", sheet.GetValue("txtWelcome"))
        Assert.Equal(True, sheet.GetValue("chkAllowConcurrent"))
        sheet.PressCancel()
        AssertNoExceptionReport()
    End Sub

    <Fact>
    Public Sub S30_IMAPServiceSettingsAreStoredAndShownAgain()
        Dim sheet = OpenServicePage("IMAP", "General")
        sheet.SetValue("txtPort", "")
        Assert.False(sheet.PressOK())
        sheet.SetValue("txtPort", "1143")
        sheet.SetValue("chkAlternateListen", True)
        sheet.SetValue("txtAlternatePort", "1993")
        sheet.SetValue("chkLimitConnections", True)
        sheet.SetValue("txtMaxReceiveThreads", "20")
        sheet.SetValue("txtIdleTimeOut", "600")
        sheet.SetValue("optButBindSelected", True)
        CheckOnly(sheet, "lstIP", "127.0.0.1")
        Assert.True(sheet.PressOK())
        Assert.Contains(Console.TakeDialogs(), Function(d) d.Contains("restart of the IMAP service"))
        Const Key = "SOFTWARE\CylaTia\CylaTia\Services\IMAP"
        Assert.Equal(1143, RegLong(Key, "Listen Port"))
        Assert.Equal(1993, RegLong(Key, "Alternate Port"))
        Assert.Equal(20, RegLong(Key, "Maximum Recv Threads"))
        ' chkLimitConnections is stored as 1 under "Limit Receive Threads", a different name from
        ' its label.
        Assert.Equal(1, RegLong(Key, "Limit Receive Threads"))
        Assert.Equal(600, RegLong(Key, "Idle Timeout"))
        Assert.Equal("127.0.0.1", RegString(Key, "Inbound Server Bindings"))

        sheet = OpenServicePage("IMAP", "General")
        Assert.Equal("1143", sheet.GetValue("txtPort"))
        Assert.Equal("1993", sheet.GetValue("txtAlternatePort"))
        Assert.Equal(True, sheet.GetValue("chkLimitConnections"))
        Assert.Equal("20", sheet.GetValue("txtMaxReceiveThreads"))
        Assert.Equal("600", sheet.GetValue("txtIdleTimeOut"))
        Assert.Equal({"127.0.0.1"}, CheckedItems(sheet, "lstIP"))
        ' An emptied idle timeout keeps the stored one, and the bindings after it are still written.
        sheet.SetValue("txtIdleTimeOut", "")
        sheet.SetValue("optButBindAll", True)
        Assert.True(sheet.PressOK())
        Assert.Equal(600, RegLong(Key, "Idle Timeout"))
        ' optButBindAll stores the literal "(All)" in place of an address list.
        Assert.Equal("(All)", RegString(Key, "Inbound Server Bindings"))
        AssertNoExceptionReport()
    End Sub

    <Fact>
    Public Sub S31_IMAPSettingsAreStoredAndShownAgain()
        Dim sheet = OpenServicePage("IMAP", "Settings")
        ' The Settings page writes under the IMAP key. The quota checkbox is the one exception and
        ' is stored under the Extensions\QUOTA subkey, as the assertions below show.
        sheet.SetValue("imapStartTLS", True)
        sheet.SetValue("imapLoginDisabled", True)
        sheet.SetValue("imapAllowPlainAuthentication", True)
        sheet.SetValue("chkXLIST", True)
        sheet.SetValue("chkEnforceQuotas", True)
        sheet.SetValue("txtUploadSize", "5242880")
        sheet.SetValue("chkQuotas", True)
        Assert.True(sheet.SelectPage(0)) ' OK from the General page
        Assert.True(sheet.PressOK())
        Const Key = "SOFTWARE\CylaTia\CylaTia\Services\IMAP"
        Assert.Equal(1, RegLong(Key, "StartTLS"))
        Assert.Equal(1, RegLong(Key, "LoginDisabled"))
        Assert.Equal(1, RegLong(Key, "Allow Plain Authentication"))
        Assert.Equal(5242880, RegLong(Key, "APPEND Max Message Size"))
        Assert.Equal(1, RegLong(Key, "Enforce quota"))
        Assert.Equal(1, RegLong(Key & "\Extensions\QUOTA", "Status"))

        sheet = OpenServicePage("IMAP", "Settings")
        Assert.Equal(True, sheet.GetValue("imapStartTLS"))
        Assert.Equal(True, sheet.GetValue("imapLoginDisabled"))
        Assert.Equal(True, sheet.GetValue("chkXLIST"))
        Assert.Equal(True, sheet.GetValue("chkEnforceQuotas"))
        Assert.Equal("5242880", sheet.GetValue("txtUploadSize"))
        ' Non-numeric upload size text is shown as "0" after Apply, but the stored 5242880 is
        ' kept. The quota change made on the same page is still written as 0. Apply keeps the
        ' sheet open, so its fields can be read afterwards.
        sheet.SetValue("txtUploadSize", "lots")
        sheet.SetValue("chkEnforceQuotas", False)
        Assert.True(sheet.PressApply())
        Assert.Equal("0", sheet.GetValue("txtUploadSize"))
        Assert.Equal(5242880, RegLong(Key, "APPEND Max Message Size"))
        Assert.Equal(0, RegLong(Key, "Enforce quota"))
        sheet.PressCancel()
        AssertNoExceptionReport()
    End Sub
    <Fact>
    Public Sub S42_MTAOptionsAreStoredAndShownAgain()
        Dim sheet = OpenServicePage("MTA", "General")
        sheet.SetValue("txtThreads", "100")
        ' 100 threads is refused, so OK fails and the sheet stays open for the accepted value of
        ' 24.
        Assert.False(sheet.PressOK())
        sheet.SetValue("txtThreads", "24")
        sheet.SetValue("txtInboundTime", "6")
        sheet.SetValue("chkPickup", True)
        sheet.SetValue("chkPickupOrder", True)
        sheet.SetValue("txtProgram", "/usr/bin/other-pickup")
        sheet.SetValue("chkQueueBulk", True)
        Assert.True(sheet.PressOK())
        Assert.Contains(Console.TakeDialogs(), Function(d) d.Contains("restart of the MTA service"))
        Const Key = "SOFTWARE\CylaTia\CylaTia\Agents\MTA"
        Assert.Equal(24, RegLong(Key, "Maximum Transfer Threads"))
        Assert.Equal(6, RegLong(Key, "Inbound Command Message Max Deliver Time"))
        ' With both chkPickup and chkPickupOrder set, "Pickup Event Enabled" is expected to be 2.
        Assert.Equal(2, RegLong(Key, "Pickup Event Enabled"))
        Assert.Equal("/usr/bin/other-pickup", RegString(Key, "Pickup Event Command"))
        ' chkQueueBulk is stored on the product's root key, not under Agents\MTA.
        Assert.Equal(1, RegLong("SOFTWARE\CylaTia\CylaTia", "Queue Campaigns"))

        sheet = OpenServicePage("MTA", "General")
        Assert.Equal("24", sheet.GetValue("txtThreads"))
        Assert.Equal("6", sheet.GetValue("txtInboundTime"))
        Assert.Equal(True, sheet.GetValue("chkPickupOrder"))
        Assert.Equal("/usr/bin/other-pickup", sheet.GetValue("txtProgram"))
        Assert.Equal(True, sheet.GetValue("chkQueueBulk"))
        sheet.PressCancel()
        AssertNoExceptionReport()
    End Sub

    <Fact>
    Public Sub S10_PostofficeConnectorSettingsAreStoredAndShownAgain()
        Dim sheet = OpenServicePage("Postoffice", "General")
        ' Each combo entry is stored as a number under Connectors\SF. For example, "Notify sender
        ' only" becomes 2 in "Quota Exceeded Notification Mode".
        sheet.SetValue("cboQuotaChoice", "Send incoming email to the Postmaster mailbox")
        sheet.SetValue("cboQuotaNotification", "Notify sender only")
        sheet.SetValue("cboQuotaEnumerationMode", "All users mail folders count towards quota")
        sheet.SetValue("cboNDR", "Do not generate NDRs")
        sheet.SetValue("cboRedirection", "Redirect as an attachment")
        sheet.SetValue("chkAutoresponders", True)
        sheet.SetValue("cboAutoResponderReplyMode", "Send one response per sender per day")
        sheet.SetValue("chkDeliveryEventAlways", True)
        Assert.True(sheet.PressOK())
        Const Key = "SOFTWARE\CylaTia\CylaTia\Connectors\SF"
        Assert.Equal(1, RegLong(Key, "Postmaster Receives Mail When Quota Exceeded"))
        Assert.Equal(2, RegLong(Key, "Quota Exceeded Notification Mode"))
        Assert.Equal(1, RegLong(Key, "Quota Enumeration Mode"))
        Assert.Equal(1, RegLong(Key, "No NDR Generation"))
        ' "Redirect as an attachment" stores 0 in "Redirection Enabled", and "Disable all
        ' redirections" stores 1 further down. So the stored number does not read as a plain
        ' on/off of the label.
        Assert.Equal(0, RegLong(Key, "Redirection Enabled"))
        Assert.Equal(1, RegLong(Key, "Auto Responders Enabled"))
        Assert.Equal(1, RegLong(Key, "Auto Responder Reply Mode"))
        Assert.Equal(1, RegLong(Key, "Delivery Event Always"))

        sheet = OpenServicePage("Postoffice", "General")
        Assert.Equal("Send incoming email to the Postmaster mailbox", sheet.GetValue("cboQuotaChoice"))
        Assert.Equal("Notify sender only", sheet.GetValue("cboQuotaNotification"))
        Assert.Equal("All users mail folders count towards quota", sheet.GetValue("cboQuotaEnumerationMode"))
        Assert.Equal("Do not generate NDRs", sheet.GetValue("cboNDR"))
        Assert.Equal("Redirect as an attachment", sheet.GetValue("cboRedirection"))
        Assert.Equal("Send one response per sender per day", sheet.GetValue("cboAutoResponderReplyMode"))
        Assert.Equal(True, sheet.GetValue("chkDeliveryEventAlways"))
        ' Switching the same open-again sheet to another choice proves the stored value is
        ' rewritten and not only written once.
        sheet.SetValue("cboRedirection", "Disable all redirections")
        Assert.True(sheet.PressOK())
        Assert.Equal(1, RegLong(Key, "Redirection Enabled"))
        sheet = OpenServicePage("Postoffice", "General")
        Assert.Equal("Disable all redirections", sheet.GetValue("cboRedirection"))
        sheet.PressCancel()
        AssertNoExceptionReport()
    End Sub

    <Fact>
    Public Sub S07_ListServerSettingsAreStoredAndShownAgain()
        Dim sheet = OpenServicePage("List Server", "General")
        sheet.SetValue("chkBadmail", True)
        sheet.SetValue("chkUnsubscribe", True)
        sheet.SetValue("chkNoNotifications", False)
        Assert.True(sheet.PressOK())
        Assert.Contains(Console.TakeDialogs(), Function(d) d.Contains("restart of the list service"))
        Const Key = "SOFTWARE\CylaTia\CylaTia\Connectors\LS"
        Assert.Equal(1, RegLong(Key, "Bad Mail Bulk Messages"))
        Assert.Equal(1, RegLong(Key, "Add List Unsubscribe"))
        ' Unchecking chkNoNotifications is stored as 0.
        Assert.Equal(0, RegLong(Key, "Denied Posting Notification Status"))

        sheet = OpenServicePage("List Server", "General")
        Assert.Equal(True, sheet.GetValue("chkBadmail"))
        Assert.Equal(True, sheet.GetValue("chkUnsubscribe"))
        Assert.Equal(False, sheet.GetValue("chkNoNotifications"))
        sheet.PressCancel()
        AssertNoExceptionReport()
    End Sub

    <Fact>
    Public Sub S44_MTAFilteringAndJunkHandlingAreStoredAndShownAgain()
        ' The Extensions node itself is opened on its General page, not a node below Services and
        ' Connectors.
        Dim sheet = OpenPage("General", "Servers", "localhost", "Extensions")
        sheet.SetValue("chkEnableVirusChecking", True)
        sheet.SetValue("cboJunkSetting", "Messages are moved to Junk E-mail folder")
        Assert.True(sheet.PressOK())
        ' One OK writes two keys: the virus checkbox goes to Agents\MTA\Filters and the junk
        ' choice to Connectors\SF.
        Assert.Equal(1, RegLong("SOFTWARE\CylaTia\CylaTia\Agents\MTA\Filters", "Enabled"))
        Assert.Equal(1, RegLong("SOFTWARE\CylaTia\CylaTia\Connectors\SF", "Deliver-To Status"))

        sheet = OpenPage("General", "Servers", "localhost", "Extensions")
        Assert.Equal(True, sheet.GetValue("chkEnableVirusChecking"))
        Assert.Equal("Messages are moved to Junk E-mail folder", sheet.GetValue("cboJunkSetting"))
        sheet.PressCancel()
        AssertNoExceptionReport()
    End Sub
    ' Standard edition (no product code written): the nodes of the Professional and Enterprise
    ' services are left out of the tree, while the others stay.
    <Theory>
    <InlineData("S09", "POP Retrieval")>
    <InlineData("S11", "SMS")>
    <InlineData("S27", "ActiveSync")>
    <InlineData("S28", "CalDAV/CardDAV")>
    <InlineData("S29", "Exchange Web Services")>
    <InlineData("S32", "LDAP")>
    <InlineData("S33", "Management")>
    <InlineData("S34", "Management")>
    <InlineData("S38", "Synchronization")>
    <InlineData("S39", "SyncML")>
    <InlineData("S41", "XMPP")>
    Public Sub EditionGatedServiceIsLeftOutOfStandard(job As String, node As String)
        ' The job argument only labels the data row and is checked just so it is used. S33 and S34
        ' both test the same "Management" node.
        Assert.NotNull(job)
        ' Every row relies on the licence reporting the Standard edition. If it does not, the
        ' absence checks below would mean nothing.
        Assert.Equal(CylaTia.CylaTiaEdition.CylaTiaStandard, modLicense.GetCylaTiaEdition(""))
        ' Waiting for POP first makes sure the services have been added to the tree. Without it,
        ' the immediate FindNode below could report the node missing only because the tree is not
        ' built yet.
        Assert.NotNull(Window.WaitForNode(30000, Connectors.Concat({"POP"}).ToArray()))
        Assert.Null(Window.FindNode(Connectors.Concat({node}).ToArray()))
        ' Opening and cancelling an ungated service page shows the console still works with the
        ' gated nodes left out.
        Assert.True(OpenServicePage("POP", "Advanced").PressCancel())
        AssertNoExceptionReport()
    End Sub

    <Fact>
    Public Sub S43_ArchivingPageIsLeftOutOfStandard()
        Dim sheet = OpenServicePage("MTA", "General")
        ' A single page means the MTA sheet shows nothing beyond General, so no archiving page is
        ' present.
        Assert.Equal(1, sheet.PageCount)
        sheet.PressCancel()
        AssertNoExceptionReport()
    End Sub

    <Theory>
    <InlineData("S45", "Domain Keys (DKIM)")>
    <InlineData("S46", "Advertising")>
    Public Sub EditionGatedExtensionIsLeftOutOfStandard(job As String, node As String)
        ' Only labels the data row, as in the service theory above.
        Assert.NotNull(job)
        ' Message Filter is waited for as a sign that the Extensions children have been built,
        ' before FindNode checks for the gated node without waiting.
        Assert.NotNull(Window.WaitForNode(30000, "Servers", "localhost", "Extensions", "Message Filter"))
        Assert.Null(Window.FindNode("Servers", "localhost", "Extensions", node))
        AssertNoExceptionReport()
    End Sub

    ' Search indexing shows when the server has mailbox search enabled; the console builds its
    ' services once, so a console started after the value is set shows the node.
    <Fact>
    Public Sub S40_SearchIndexingSettingsAreStoredAndShownAgain()
        Const Options = "SOFTWARE\CylaTia\CylaTia\Services\WEBMAIL\Options"
        ' The fixture's console was built before the value is set below, so the node is absent
        ' there.
        Assert.Null(Window.FindNode(Connectors.Concat({"Search Indexing"}).ToArray()))
        ' The value is written while the fixture's console is running. Only a console created
        ' after this point lists the node.
        RegistryAccess.SetRegistryLong(Options, "Mailbox Search Enabled", 1)
        ' A second console, on the first one's thread (Mono's X11 driver wants one UI thread).
        Dim other = Window.Evaluate(Function()
                                        ' Created and shown on the UI thread, so the new window's
                                        ' controls belong to that thread.
                                        Dim w As New ConsoleWindow(New BrateTecSnapIn())
                                        w.Show()
                                        Return w
                                    End Function)
        Try
            Dim path = Connectors.Concat({"Search Indexing"}).ToArray()
            ' The second console builds its tree on its own, so it needs the same 30000 wait as
            ' the fixture's window.
            Assert.NotNull(other.WaitForNode(30000, path))
            other.SelectNode(path)
            Dim sheet = other.OpenPropertySheet()
            Assert.Equal("General", sheet.GetPage(0).Title)
            ' The page reads the "Mailbox Search Enabled" value written above, so it opens
            ' checked.
            Assert.Equal(True, sheet.GetValue("chkSearchEnabled"))
            sheet.SetValue("chkActivityLog", True)
            Assert.True(sheet.PressOK())
            ' The activity log setting is stored under Services\MEMIS, not under the WEBMAIL
            ' Options key that controls whether the node shows.
            Assert.Equal(1, RegLong("SOFTWARE\CylaTia\CylaTia\Services\MEMIS", "Activity Log Enabled"))

            other.SelectNode(path)
            sheet = other.OpenPropertySheet()
            Assert.Equal(True, sheet.GetValue("chkActivityLog"))
            Assert.EndsWith("MailboxSearchIndexing", CStr(sheet.GetValue("txtLogPath")))
            sheet.SetValue("chkSearchEnabled", False)
            Assert.True(sheet.PressOK())
            ' Unchecking search writes 0 back to the Options value that made the node appear.
            Assert.Equal(0, RegLong(Options, "Mailbox Search Enabled"))
        Finally
            ' Closing in Finally keeps the second window from staying open when an assertion above
            ' fails.
            other.CloseConsole()
        End Try
        ' The message about the Search Indexing service is recorded by the shared fixture even
        ' though it came from the second console.
        Assert.Contains(Console.TakeDialogs(), Function(d) d.Contains("Search Indexing service"))
    End Sub
    ' SSL is stored when asked for, but without a default certificate the page warns that one must be chosen.
    <Fact>
    Public Sub POPSSLWithoutCertificateIsStoredWithAWarning()
        Dim sheet = OpenServicePage("POP", "General")
        sheet.SetValue("chkSSL", True)
        Assert.True(sheet.PressOK())
        ' The warning about a missing certificate is recorded, yet OK still succeeds and the SSL
        ' flag is stored as 1.
        Assert.Contains(Console.TakeDialogs(), Function(d) d.Contains("no certificate configured"))
        Assert.Equal(1, RegLong("SOFTWARE\CylaTia\CylaTia\Services\POP", "Listen Port SSL Enabled"))
        sheet = OpenServicePage("POP", "General")
        Assert.Equal(True, sheet.GetValue("chkSSL"))
        sheet.SetValue("chkSSL", False)
        Assert.True(sheet.PressOK())
        ' Turning SSL off raises no such warning, and the flag goes back to 0.
        Assert.DoesNotContain(Console.TakeDialogs(), Function(d) d.Contains("no certificate configured"))
        Assert.Equal(0, RegLong("SOFTWARE\CylaTia\CylaTia\Services\POP", "Listen Port SSL Enabled"))
    End Sub

    ' With autoresponders off the reply mode is not written, so the stored one comes back when they are on again.
    <Fact>
    Public Sub AutoresponderReplyModeIsKeptWhileAutorespondersAreOff()
        Dim sheet = OpenServicePage("Postoffice", "General")
        sheet.SetValue("chkAutoresponders", True)
        sheet.SetValue("cboAutoResponderReplyMode", "Send one response per sender per day")
        Assert.True(sheet.PressOK())
        sheet = OpenServicePage("Postoffice", "General")
        sheet.SetValue("chkAutoresponders", False)
        ' Unchecking autoresponders disables the reply mode combo. The stored reply mode stays 1,
        ' as the checks after OK show.
        Assert.False(CType(sheet.FindControl("cboAutoResponderReplyMode"), ComboBox).Enabled)
        Assert.True(sheet.PressOK())
        Const Key = "SOFTWARE\CylaTia\CylaTia\Connectors\SF"
        Assert.Equal(0, RegLong(Key, "Auto Responders Enabled"))
        Assert.Equal(1, RegLong(Key, "Auto Responder Reply Mode"))
        sheet = OpenServicePage("Postoffice", "General")
        Assert.Equal(False, sheet.GetValue("chkAutoresponders"))
        ' The sheet shows the kept reply mode even while autoresponders are off.
        Assert.Equal("Send one response per sender per day", sheet.GetValue("cboAutoResponderReplyMode"))
        sheet.PressCancel()
        AssertNoExceptionReport()
    End Sub
End Class
