' Jobs on message tracking, diagnostics, bad mail, quarantine, filters and spam protection (T01-T03, Q01-Q13).
Imports System.IO
Imports CylaTia.Administration
Imports Microsoft.ManagementConsole
Imports MmcHost

''' <summary>
''' xUnit runs the classes of the "Console" collection one after another and gives them the same
''' ConsoleFixture, so every test here drives the one shared console window and its dialog hook.
''' </summary>
<Collection("Console")>
Public Class FilterSpamTests
    Implements IDisposable
    ''' <summary>
    ''' This is the registry key of the server. Folder reads the paths of the mail folders below it,
    ''' and Q13 writes the plug-in switch under its Administration subkey.
    ''' </summary>
    Private Const ServerKey As String = "SOFTWARE\CylaTia\CylaTia"
    Private ReadOnly Console As ConsoleFixture
    Private ReadOnly Window As ConsoleWindow
    ''' <summary>The dialogs the jobs opened; disposed on the window's thread when the test ends (Mono's finalizer cannot dispose a form).</summary>
    Private ReadOnly Shown As New List(Of Form)

    ''' <summary>
    ''' xUnit builds a new instance for each test. Answer(Nothing, Nothing) makes every dialog be
    ''' recorded, cancelled and closed. TakeDialogs is called here only to drop what earlier tests
    ''' left, so the later checks see only this test's dialogs.
    ''' </summary>
    Public Sub New(fixture As ConsoleFixture)
        Console = fixture
        Window = fixture.Window
        Answer(Nothing, Nothing)
        Console.TakeDialogs()
    End Sub

    ''' <summary>
    ''' The hook is cleared first, so no new dialog is added to Shown while the list is walked. The
    ''' forms are disposed on the window's thread, and a form that closing already disposed is
    ''' skipped.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Console.OnDialog = Nothing
        Window.Execute(Sub()
                           For i = Shown.Count - 1 To 0 Step -1
                               If Not Shown(i).IsDisposed Then Shown(i).Dispose()
                           Next
                       End Sub)
    End Sub

    ''' <summary>Selects the node afresh (another node first), so its view is built again from the stores.</summary>
    Private Sub Reselect(ParamArray path As String())
        ' Selecting the root first means the target is always a change of selection, even when it
        ' is the node already selected. Callers pass a path that itself starts with "Messaging
        ' Manager".
        Window.SelectNode("Messaging Manager")
        Window.SelectNode(path)
    End Sub

    ''' <summary>Selects a node below the local server (its children come from a worker thread).</summary>
    Private Sub SelectServerNode(ParamArray path As String())
        ' For example, ("System", "Diagnose") becomes {"Servers", "localhost", "System",
        ' "Diagnose"}. WaitForNode is given 30000 to wait for the worker's children, and a Nothing
        ' result fails the test before the select.
        Dim full = {"Servers", "localhost"}.Concat(path).ToArray()
        Assert.NotNull(Window.WaitForNode(30000, full))
        Window.SelectNode(full)
    End Sub

    Private Function WaitForItems(ParamArray texts As String()) As String()
        ' The wait ends once every text is among the result items or after 10000. The list
        ' returned is whatever is shown then, whether or not the wait succeeded.
        Window.WaitFor(Function() texts.All(Function(t) Window.GetResultItems().Contains(t)), 10000)
        Return Window.GetResultItems()
    End Function

    ''' <summary>Answers the dialog titled title with work (run on the window's thread); other dialogs are recorded and closed.</summary>
    Private Sub Answer(title As String, work As Action(Of Form))
        ' Each new handler replaces the previous one on the fixture. Every dialog is kept in Shown
        ' for Dispose. Only a dialog whose Text equals title is passed to work, and with title
        ' Nothing none is.
        Console.OnDialog = Function(f)
                               Shown.Add(f)
                               If title IsNot Nothing AndAlso f.Text = title Then
                                   work(f)
                               Else
                                   ' DialogResult is set before Close, so the code that opened the
                                   ' dialog sees Cancel rather than the default result.
                                   f.DialogResult = DialogResult.Cancel
                                   f.Close()
                               End If
                               Return True
                           End Function
    End Sub

    Private Shared Sub Press(f As Control, name As String)
        ' The control is looked up by its Name below f, so a renamed control fails here.
        ControlValues.Press(ControlValues.FindControl(f, name))
    End Sub

    Private Shared Function Folder(valueName As String, Optional subKey As String = "") As String
        ' subKey is appended to ServerKey as it stands. For example, "\Connectors" reads the value
        ' under SOFTWARE\CylaTia\CylaTia\Connectors.
        Return RegistryAccess.GetRegistryString(ServerKey & subKey, valueName, "", "")
    End Function

    ''' <summary>A queued message as the server leaves it: the command file and its body under Messages.</summary>
    Private Shared Sub WriteMessage(dir As String, name As String, sender As String, recipient As String, subject As String)
        ' For dir X and name q01a.mai, the command file is X\q01a.mai and the body is
        ' X\Messages\q01a.mai. The body has three header lines, a blank line and one line of text.
        IO.Directory.CreateDirectory(Path.Combine(dir, "Messages"))
        File.WriteAllLines(Path.Combine(dir, name), {"Status=Failed", "Sender=[SMTP:" & sender & "]", "Recipients=[SMTP:" & recipient & "]", "Retries=3", "NextSendTime=0"})
        File.WriteAllText(Path.Combine(dir, "Messages", name), "From: " & sender & vbCrLf & "To: " & recipient & vbCrLf & "Subject: " & subject & vbCrLf & vbCrLf & "Body of " & subject & vbCrLf)
    End Sub

    Private Shared Function SmtpInbound() As String
        ' Released messages are expected here, as a command file plus a body under Messages, the
        ' same layout that WriteMessage produces.
        Return Path.Combine(Folder("Connector Root Directory", "\Connectors"), "smtp", "inbound")
    End Function

    ''' <summary>The delivery options dialog of Bad Mail and Quarantine: filters processed again or not, then OK.</summary>
    Private Sub AnswerDelivery(processFilters As Boolean)
        Answer("Deliver Quarantined Items", Sub(f)
                                                ' Exactly one of the two option controls is set,
                                                ' chosen by processFilters. The dialog is then
                                                ' accepted through its AcceptButton, which must be a
                                                ' Button for the CType.
                                                ControlValues.SetValue(ControlValues.FindControl(f, If(processFilters, "ProcessFiltersOption", "IgnoreFiltersOption")), True)
                                                CType(f.AcceptButton, Button).PerformClick()
                                            End Sub)
    End Sub

    Private Sub AssertNoErrors()
        ' The check fails if any recorded dialog is an exception report, or if the window kept an
        ' error. Taking the dialogs also empties the record for the next check.
        Dim seen = Console.TakeDialogs()
        Assert.DoesNotContain(seen, Function(d) d.StartsWith("ExceptionReport"))
        Assert.Null(Window.LastError)
    End Sub

    <Fact>
    Public Sub T01_MessageIsFoundTracedAndShownFromTheSmtpDebugLogs()
        ' The SMTP debug logs live under the Connectors\SMTP subkey. Two days are written: in
        ' 020304, [t01a] is requeued as [t01b], and the 020305 log holds only [t01b]'s delivery. A
        ' trace therefore has to cross from one file to the next.
        Dim logs = Folder("Debug Log File Directory", "\Connectors\SMTP")
        File.WriteAllLines(Path.Combine(logs, "SMTP-Debug-020304.log"), {
            "10:00:01 ME-I0018: [t01a] MAIL FROM:<alice@t01.example>",
            "10:00:01 ME-I0018: [t01a] RCPT TO:<bob@t01-other.example>",
            "10:00:02 ME-I0018: [t01c] MAIL FROM:<carol@t01.example>",
            "10:00:02 ME-I0018: [t01c] RCPT TO:<dave@t01-other.example>",
            "10:00:05 ME-I0018: [t01a] delivery deferred, requeued as [t01b]"})
        File.WriteAllLines(Path.Combine(logs, "SMTP-Debug-020305.log"), {
            "08:00:00 ME-I0018: [t01b] delivered to bob@t01-other.example"})
        SelectServerNode("System", "Diagnose")
        SelectServerNode("System", "Diagnose", "Track Message")
        ' The date field starts at 020305, the later of the two log stamps written above.
        Assert.Equal("020305", Window.GetViewValue("DateInput"))

        ' Neither sender nor recipient: refused.
        Window.SetViewValue("SenderInput", "")
        Window.SetViewValue("RecipientInput", "")
        Window.PressViewButton("SearchButton")
        Assert.Contains(Console.TakeDialogs(), Function(d) d.Contains("Search Criteria Required"))

        ' Searching the 020304 log for the sender "t01.example" matches the MAIL FROM lines of
        ' alice and carol. Column 1 of the results holds the bracketed id, so the rows read t01a,
        ' t01c.
        Window.SetViewValue("DateInput", "020304")
        Window.SetViewValue("SenderInput", "t01.example")
        Window.PressViewButton("SearchButton")
        ' The ListView is read inside Evaluate, on the window's thread, and only the second column
        ' of each row is kept.
        Dim rows = Window.Evaluate(Function() CType(ControlValues.FindControl(Window.CurrentControl, "ResultsList"), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray())
        Assert.Equal({"t01a", "t01c"}, rows)

        Dim shown As String = Nothing
        ' The handler copies the trace text into shown and closes the dialog with its button named
        ' "Close_Renamed". The same handler serves both buttons below.
        Answer("Message Trace", Sub(f)
                                    shown = ControlValues.FindControl(f, "TextMessageBox").Text
                                    Press(f, "Close_Renamed")
                                End Sub)
        ' "10:00:01" is the time of the t01a row. Its trace must follow the requeue into the
        ' 020305 log, which is why [t01b] and the delivery line appear in it.
        Window.SelectResultItems("10:00:01")
        Window.PressViewButton("TraceMessageButton")
        Assert.Contains("Message [t01a] - 020304", shown)
        Assert.Contains("Message [t01b] - 020305", shown)
        Assert.Contains("delivered to bob@t01-other.example", shown)

        ' Show Transaction refills shown with t01a's own lines from the 020304 log. The later
        ' delivery, which belongs to t01b in the other file, must be absent.
        Window.PressViewButton("ShowTransactionButton")
        Assert.Contains("RCPT TO:<bob@t01-other.example>", shown)
        Assert.DoesNotContain("delivered to", shown)
        AssertNoErrors()
    End Sub

    <Fact>
    Public Sub T02_DiagnosticReportViewLooksForTheDiagnosticProgramInTheInstallFolder()
        ' Track Message is selected before Diagnose, so Diagnose's view is built afresh for this
        ' test.
        SelectServerNode("System", "Diagnose", "Track Message")
        SelectServerNode("System", "Diagnose")
        Assert.IsType(Of CylaTia.Administration.Console.RefreshableHtmlViewControl)(Window.CurrentControl)
        Dim node = CType(Window.SelectedNode, CylaTia.Administration.Console.DiagnoseNode)
        ' The report is filled in after the view appears, so the test waits for it rather than
        ' reading it at once.
        Assert.True(Window.WaitFor(Function() node.DiagnosticReport IsNot Nothing))
        ' mediag.exe (a Windows program) is not in the install folder: the view says so and runs nothing.
        Assert.False(File.Exists(Path.Combine(Folder("Data Directory"), "mediag.exe")))
        ' After the refresh, the half-second sleep leaves time for any error it raises to be
        ' recorded before AssertNoErrors.
        Assert.True(Window.RunVerb(StandardVerbs.Refresh))
        Threading.Thread.Sleep(500)
        AssertNoErrors()
    End Sub

    <Fact>
    Public Sub T03_SendingDiagnosticsRunsTheDiagnosticProgramFromTheInstallFolder()
        SelectServerNode("System", "Diagnose")
        ' Cancel sends nothing.
        Answer("Send Report", Sub(f) f.DialogResult = DialogResult.Cancel)
        Assert.True(Window.RunAction("Send Diag Output To Support..."))
        AssertNoErrors()

        ' OK starts mediag.exe /noshow /send in the install folder ("Data Directory", this machine); the Windows program is not there.
        Answer("Send Report", Sub(f) f.DialogResult = DialogResult.OK)
        ' The program is absent, so starting it fails. The exception must be exactly a
        ' Win32Exception, the type process start raises for a missing file.
        Dim ex = Assert.ThrowsAny(Of Exception)(Function() Window.RunAction("Send Diag Output To Support..."))
        Assert.IsType(Of ComponentModel.Win32Exception)(ex)
    End Sub

    <Fact>
    Public Sub Q01_BadMailIsDeliveredToTheSmtpQueueOrDeleted()
        ' q01a is used for the cancelled delivery and then delivered with q01b, and q01c is
        ' deleted.
        Dim badMail = Folder("Bad Mail Directory")
        WriteMessage(badMail, "q01a.mai", "q01-a@sender.example", "q01-a@rcpt.example", "Q01 first")
        WriteMessage(badMail, "q01b.mai", "q01-b@sender.example", "q01-b@rcpt.example", "Q01 second")
        WriteMessage(badMail, "q01c.mai", "q01-c@sender.example", "q01-c@rcpt.example", "Q01 third")
        Reselect("Messaging Manager", "Bad Mail")
        WaitForItems("q01a.mai", "q01b.mai", "q01c.mai")

        ' Cancelled options deliver nothing.
        Answer("Deliver Quarantined Items", Sub(f) f.DialogResult = DialogResult.Cancel)
        Window.SelectResultItems("q01a.mai")
        Assert.True(Window.RunAction("Deliver", True))
        ' After the cancel, the command file is still in Bad Mail, so nothing moved.
        Assert.True(File.Exists(Path.Combine(badMail, "q01a.mai")))

        ' Delivered without filters: the body carries the bypass header and the command file is set to undelivered.
        AnswerDelivery(False)
        Window.SelectResultItems("q01a.mai", "q01b.mai")
        Assert.True(Window.RunAction("Deliver", True))
        For Each name In {"q01a.mai", "q01b.mai"}
            Assert.False(File.Exists(Path.Combine(badMail, name)))
            ' The command file written as Status=Failed arrives with Status=UnDelivered, and the
            ' body gains "X-MEFilter: 1" because filters were skipped.
            Assert.Contains("Status=UnDelivered", File.ReadAllLines(Path.Combine(SmtpInbound(), name)))
            Assert.Contains("X-MEFilter: 1", File.ReadAllText(Path.Combine(SmtpInbound(), "Messages", name)))
        Next

        Window.SelectResultItems("q01c.mai")
        ' Delete must remove both halves of the message: the command file and its body under
        ' Messages.
        Assert.True(Window.RunVerb(StandardVerbs.Delete, True))
        Assert.False(File.Exists(Path.Combine(badMail, "q01c.mai")))
        Assert.False(File.Exists(Path.Combine(badMail, "Messages", "q01c.mai")))

        ' There is no item to wait for, so a fixed sleep lets the rebuilt list settle before
        ' checking that no q01 item remains.
        Reselect("Messaging Manager", "Bad Mail")
        Threading.Thread.Sleep(500)
        Assert.DoesNotContain(Window.GetResultItems(), Function(i) i.StartsWith("q01"))
        AssertNoErrors()
    End Sub

    <Fact>
    Public Sub Q02_QuarantinedMailIsReleasedThroughTheFiltersAgain()
        Dim quarantine = Folder("Quarantine Directory")
        WriteMessage(quarantine, "q02a.mai", "q02-a@sender.example", "q02-a@rcpt.example", "Q02 first")
        WriteMessage(quarantine, "q02b.mai", "q02-b@sender.example", "q02-b@rcpt.example", "Q02 second")
        WriteMessage(quarantine, "q02c.mai", "q02-c@sender.example", "q02-c@rcpt.example", "Q02 without body")
        ' With q02c's body deleted, it is the one message that delivery cannot move.
        File.Delete(Path.Combine(quarantine, "Messages", "q02c.mai"))
        Reselect("Messaging Manager", "Quarantine")
        WaitForItems("q02a.mai", "q02b.mai", "q02c.mai")

        ' With filters processed again, the bodies must not carry X-MEFilter, the opposite of Q01.
        AnswerDelivery(True)
        Assert.True(Window.RunAction("Deliver All Messages..."))
        For Each name In {"q02a.mai", "q02b.mai"}
            Assert.False(File.Exists(Path.Combine(quarantine, name)))
            Assert.Contains("Status=UnDelivered", File.ReadAllLines(Path.Combine(SmtpInbound(), name)))
            Assert.DoesNotContain("X-MEFilter", File.ReadAllText(Path.Combine(SmtpInbound(), "Messages", name)))
        Next
        ' A message whose body is missing is not delivered: it stays in Quarantine and in the list.
        Assert.True(File.Exists(Path.Combine(quarantine, "q02c.mai")))
        ' The count in the message is 1: only q02c failed, while q02a and q02b were delivered.
        Assert.Contains(Console.TakeDialogs(), Function(d) d.Contains("Failed to deliver 1 of the quarantined messages."))
        ' Only q02 items are compared, since the Quarantine list can hold other messages.
        Assert.Equal({"q02c.mai"}, Window.GetResultItems().Where(Function(i) i.StartsWith("q02")).ToArray())
        AssertNoErrors()
    End Sub

    ''' <summary>Standard edition: the node shows the upgrade page in place of its list, actions and properties.</summary>
    Private Sub AssertUpgradePageOnly(page As String, ParamArray path As String())
        Window.SelectNode("Messaging Manager")
        ' Paths under Servers are filled by a worker, so the node is waited for before it is
        ' selected.
        Assert.NotNull(Window.WaitForNode(30000, path))
        Window.SelectNode(path)
        Assert.Null(Window.CurrentView)
        ' page names the upgrade topic; for example, "spamprotection" gives
        ' "upgrade_standard.asp?page=spamprotection".
        Assert.Contains("upgrade_standard.asp?page=" & page, ControlValues.FindControl(Window.CurrentControl, "HtmlViewAddress").Text)
        Assert.Empty(Window.GetActions())
        Assert.Null(Window.OpenPropertySheet())
        AssertNoErrors()
    End Sub

    <Fact>
    Public Sub Q03_FiltersNodeOffersOnlyTheUpgradePageInTheStandardEdition()
        AssertUpgradePageOnly("spamprotection", "Messaging Manager", "Filters")
    End Sub

    <Fact>
    Public Sub Q04_Q05_Q06_SpamProtectionWeightsResetAndSettingsAreRefusedInTheStandardEdition()
        AssertUpgradePageOnly("spamprotection", "Messaging Manager", "Spam Protection")
        Assert.False(Window.IsActionEnabled("Reset All Values To Default"))
    End Sub

    <Fact>
    Public Sub Q09_Q10_Q11_Q12_MessageFilterPluginsAreRefusedInTheStandardEdition()
        AssertUpgradePageOnly("messagefilter", "Servers", "localhost", "Extensions", "Message Filter")
        ' In this edition, the Message Filter node gets no plug-in children.
        Assert.Empty(Window.FindNode("Servers", "localhost", "Extensions", "Message Filter").Children)
    End Sub

    ''' <summary>Runs an add action of the Blacklist or Whitelist node: a wrong entry first (refused, the dialog stays), then value.</summary>
    Private Sub AddEntry(action As String, title As String, wrong As String, value As String)
        ' The presses are posted to the dialog's own loop, so the error box they raise is answered there.
        Answer(title, Sub(f) f.BeginInvoke(Sub()
                                               ' Each call tries a refused value first: a malformed
                                               ' domain or address, or in one call an empty string.
                                               ' Then it tries the valid value, and that second
                                               ' press closes the dialog.
                                               ControlValues.SetValue(ControlValues.FindControl(f, "txtIP"), wrong)
                                               Press(f, "cmdOK")
                                               ControlValues.SetValue(ControlValues.FindControl(f, "txtIP"), value)
                                               Press(f, "cmdOK")
                                           End Sub))
        Assert.True(Window.RunAction(action))
        ' The refused first entry must have raised at least one error box, which the handler
        ' recorded and cancelled.
        Assert.Contains(Console.TakeDialogs(), Function(d) d.StartsWith("MessageBoxForm: Error "))
    End Sub

    Private Shared Function ListFile(name As String) As String()
        ' The blacklist and whitelist files are read from the server's Configuration Directory.
        Return File.ReadAllLines(Path.Combine(Folder("Configuration Directory"), name))
    End Function

    <Fact>
    Public Sub Q07_BlacklistEntriesAreAddedListedAndDeleted()
        Reselect("Messaging Manager", "Blacklist")
        AddEntry("Add domain...", "Add domain", "not a domain!", "q07-spam.example")
        AddEntry("Add email address...", "Add email address", "q07-nobody", "q07@junk.example")
        AddEntry("Add domain...", "Add domain", "", "q07-other.example")
        ' An entry is stored as a line of two empty fields, "1", and the value, each separated by
        ' a tab. For example, vbTab & vbTab & "1" & vbTab & "q07-spam.example".
        Assert.Contains(vbTab & vbTab & "1" & vbTab & "q07-spam.example", ListFile("MAILBOXBLACKLIST.TAB"))
        Assert.Contains(vbTab & vbTab & "1" & vbTab & "q07@junk.example", ListFile("MAILBOXBLACKLIST.TAB"))

        Reselect("Messaging Manager", "Blacklist")
        WaitForItems("q07-spam.example", "q07@junk.example", "q07-other.example")
        Window.SelectResultItems("q07-other.example")
        Assert.True(Window.RunVerb(StandardVerbs.Delete, True))
        ' The line starts with its other fields, so the removed entry is looked for at the end of
        ' the line.
        Assert.DoesNotContain(ListFile("MAILBOXBLACKLIST.TAB"), Function(l) l.EndsWith("q07-other.example"))

        Reselect("Messaging Manager", "Blacklist")
        Dim shown = WaitForItems("q07-spam.example", "q07@junk.example")
        Assert.DoesNotContain("q07-other.example", shown)
        AssertNoErrors()
    End Sub

    <Fact>
    Public Sub Q08_WhitelistEntriesAreAddedListedAndDeleted()
        Reselect("Messaging Manager", "Whitelist")
        AddEntry("Add email address...", "Add email address", "q08 @ friend", "q08@friend.example")
        AddEntry("Add domain...", "Add domain", "-q08-.", "q08-partner.example")
        Assert.Contains(vbTab & vbTab & "1" & vbTab & "q08@friend.example", ListFile("MAILBOXWHITELIST.TAB"))

        Reselect("Messaging Manager", "Whitelist")
        WaitForItems("q08@friend.example", "q08-partner.example")
        Window.SelectResultItems("q08@friend.example")
        Assert.True(Window.RunVerb(StandardVerbs.Delete, True))
        Assert.DoesNotContain(ListFile("MAILBOXWHITELIST.TAB"), Function(l) l.EndsWith("q08@friend.example"))
        AssertNoErrors()
    End Sub

    <Fact>
    Public Sub Q13_MagicSpamPageShowsTheInterfaceOfTheInstalledPlugIn()
        ' Not shown while the console is not asked to show SMTP plug-ins.
        Assert.Null(Window.FindNode("Messaging Manager", "MagicSpam"))

        ' The plug-in is found through its Uninstall entry: DisplayName names it and InterfaceURL
        ' gives the page the node shows.
        Const Uninstall As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\MagicSpam for CylaTia"
        RegistryAccess.SetRegistryLong(ServerKey & "\Administration", "Show SMTP PlugIn", 1)
        RegistryAccess.SetRegistryString(Uninstall, "DisplayName", "MagicSpam for CylaTia")
        RegistryAccess.SetRegistryString(Uninstall, "InterfaceURL", "http://localhost:6242/q13")
        Dim second As ConsoleWindow = Nothing
        Try
            ' The node is made when the console starts: a second console, on the first one's thread (Mono's X11 driver wants one UI thread).
            second = Window.Evaluate(Function()
                                         Dim w As New ConsoleWindow(New CylaTia.Administration.Console.BrateTecSnapIn())
                                         w.Show()
                                         Return w
                                     End Function)
            Assert.NotNull(second.WaitForNode(30000, "Messaging Manager", "MagicSpam"))
            second.SelectNode("Messaging Manager", "MagicSpam")
            Dim node = CType(second.SelectedNode, CylaTia.Administration.Console.WebPageNode)
            ' The node's address is the InterfaceURL value written above.
            Assert.Equal("http://localhost:6242/q13", node.sURL)
            Assert.IsType(Of CylaTia.Administration.Console.RefreshableHtmlViewControl)(second.CurrentControl)
            Assert.True(second.WaitFor(Function() node.WebPage IsNot Nothing))
            Assert.Equal({"Print"}, second.GetActions())
            Assert.Null(second.LastError)
        Finally
            ' Closing the second console and setting the switch back to 0 happen even when an
            ' assert fails, so later tests see the switch off again.
            If second IsNot Nothing Then second.CloseConsole()
            RegistryAccess.SetRegistryLong(ServerKey & "\Administration", "Show SMTP PlugIn", 0)
        End Try
        ' The check applies to the first console: opening and closing the second must not have
        ' left it with an error or an exception report.
        AssertNoErrors()
    End Sub
End Class
