' Jobs on the services, their logging, live connections, queues and log files (S01, S02, S08, S26, S35, T04, T05).
Imports System.IO
Imports CylaTia.Administration
Imports Microsoft.ManagementConsole
Imports MmcHost

''' <summary>
''' Uses the same collection as the settings tests, so tests of both classes share one
''' ConsoleFixture and xUnit runs them one at a time.
''' </summary>
<Collection("Console")>
Public Class ServiceJobsTests
    Private Const StateKey As String = "SOFTWARE\CylaTia\CylaTia\Service States"
    Private Shared ReadOnly Connectors As String() = {"Servers", "localhost", "Services and Connectors"}

    Private ReadOnly Console As ConsoleFixture
    Private ReadOnly Window As ConsoleWindow

    Public Sub New(fixture As ConsoleFixture)
        Console = fixture
        Window = fixture.Window
        Console.TakeDialogs()
        ' Before each test, waits for the services node to exist and fails the test if it never
        ' appears within the given wait.
        Assert.NotNull(Window.WaitForNode(20000, "Servers", "localhost", "Services and Connectors"))
    End Sub

    Private Shared Function Under(ParamArray names As String()) As String()
        Return Connectors.Concat(names).ToArray()
    End Function

    ''' <summary>The kept state of a service: 1 stopped, 4 running.</summary>
    Private Shared Function State(serviceName As String) As Integer
        ' The default of 1 counts a service with no kept value as stopped.
        Return RegistryAccess.GetRegistryLong(StateKey, serviceName, 1, "")
    End Function

    ''' <summary>The texts of one column of the list in the current view.</summary>
    Private Function Column(index As Integer) As String()
        ' Searches depth first from the current view's control for the first ListView and returns
        ' each item's sub-item at the given index; index 0 is the item's own text. If no ListView
        ' is found, find returns Nothing and the Items call throws.
        Return Window.Evaluate(Function()
                                   Dim find As Func(Of Control, ListView) = Nothing
                                   ' A ListView returns itself; otherwise the first non-Nothing
                                   ' result among the children, in order, is taken, and a control
                                   ' without children yields Nothing.
                                   find = Function(c) If(TypeOf c Is ListView, CType(c, ListView), c.Controls.Cast(Of Control).Select(Function(x) find(x)).FirstOrDefault(Function(x) x IsNot Nothing))
                                   Return find(Window.CurrentControl).Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(index).Text).ToArray()
                               End Function)
    End Function

    <Fact>
    Public Sub S01_OneServiceIsStartedAndStoppedFromItsNode()
        Window.SelectNode(Under("POP"))
        ' Stops the service first when it is running, so the test starts from stopped whatever
        ' earlier tests left.
        If Window.IsActionEnabled("Stop") Then Assert.True(Window.RunAction("Stop"))
        Assert.Equal(1, State("MEPOPS"))
        ' Stop is disabled once the service is stopped; after Start the two actions swap.
        Assert.False(Window.IsActionEnabled("Stop"))

        Assert.True(Window.RunAction("Start"))
        Assert.Equal(4, State("MEPOPS"))
        Assert.True(Window.IsActionEnabled("Stop"))
        Assert.False(Window.IsActionEnabled("Start"))

        Assert.True(Window.RunAction("Stop"))
        Assert.Equal(1, State("MEPOPS"))
        Assert.True(Window.IsActionEnabled("Start"))
        Assert.Empty(Console.TakeDialogs())
    End Sub

    <Fact>
    Public Sub S02_AllAndSelectedServicesAreStartedStoppedAndRestarted()
        ' The thirteen services whose kept states are polled; the list view is expected to have as
        ' many rows.
        Dim names As String() = {"MELCS", "MEPOPCS", "MEPOCS", "MESMSCS", "MESMTPCS", "MEMTAS", "MERADMS", "MEHTTPS", "MEIMAPS", "MELDAPS", "MEDMS", "MEPOPS", "MEXMPPS"}
        Window.SelectNode("Servers", "localhost", "System", "Services Status")
        Assert.True(Window.WaitFor(Function() Window.GetResultItems().Length = 13))

        ' Each batch runs on its own thread: the next starts once every service has its new state.
        Assert.True(Window.RunAction("Start All Services..."))
        Assert.True(Window.WaitFor(Function() names.All(Function(n) State(n) = 4)))
        Assert.True(Window.RunAction("Stop All Services..."))
        Assert.True(Window.WaitFor(Function() names.All(Function(n) State(n) = 1)))
        ' Column 1 of the status list holds each service's state text, and it is polled in the
        ' same way as the kept states.
        Assert.True(Window.WaitFor(Function() Column(1).All(Function(t) t = "Stopped")))
        Assert.True(Window.RunAction("Restart All Services..."))
        Assert.True(Window.WaitFor(Function() names.All(Function(n) State(n) = 4)))
        Assert.True(Window.WaitFor(Function() Column(1).All(Function(t) t = "Running")))
        ' The service nodes follow: SMTP now offers Stop.
        Dim smtp As ScopeNode = Window.FindNode(Under("SMTP"))
        ' Each poll reads the Stop action of the SMTP node; First throws if that node has no Stop
        ' action at all.
        Assert.True(Window.WaitFor(Function() smtp.ActionsPaneItems.Cast(Of Action).First(Function(a) a.DisplayName = "Stop").Enabled))

        ' SelectResultItems returns how many rows it selected, so 2 proves that both names were
        ' found.
        Assert.Equal(2, Window.SelectResultItems("SMTP Connector", "IMAP Service"))
        Assert.True(Window.RunAction("Stop", True))
        ' Only the two selected services stop; POP, started by Restart All, keeps running.
        Assert.True(Window.WaitFor(Function() State("MESMTPCS") = 1 AndAlso State("MEIMAPS") = 1))
        Assert.Equal(4, State("MEPOPS"))

        Assert.Equal(2, Window.SelectResultItems("SMTP Connector", "List Server"))
        ' Restart on the stopped SMTP and the running List Server leaves both running, while IMAP,
        ' which is not selected, stays stopped.
        Assert.True(Window.RunAction("Restart", True))
        Assert.True(Window.WaitFor(Function() State("MESMTPCS") = 4 AndAlso State("MELCS") = 4))
        Assert.Equal(1, State("MEIMAPS"))
        Assert.Empty(Console.TakeDialogs())
    End Sub

    Private Function OpenPage(title As String, ParamArray path As String()) As PropertySheetDialog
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

    <Fact>
    Public Sub S08_ServiceLoggingIsStoredAndShownAgain()
        ' Registry key names are matched without regard to case, so this lower-case path names the
        ' same key tree as the mixed-case paths used elsewhere.
        Dim key As String = "SOFTWARE\cylatia\cylatia\services\imap"
        Dim root As String = Environment.GetEnvironmentVariable("CYLATIA_TEST_ROOT")
        Dim activity As String = Path.Combine(root, "Logs", "ImapActivityS08")
        Dim w3c As String = Path.Combine(root, "Logs", "ImapW3CS08")
        Dim sheet = OpenPage("Logging", Under("IMAP"))
        sheet.SetValue("chkActivityLog", True)
        sheet.SetValue("txtActivityLogPath", activity)
        sheet.SetValue("chkDebugLog", False)
        sheet.SetValue("chkEnableLogging", True)
        ' The W3C options dialog: daily files in another folder, with two of the fields.
        Console.OnDialog = Function(f)
                               ' Matched by the form's Name property rather than by its type name.
                               If f.Name <> "frmLogging" Then Return False
                               ' Daily rollover, which the test expects to be stored as rollover
                               ' frequency 1.
                               CType(f.Controls.Find("Daily", True)(0), RadioButton).Checked = True
                               f.Controls.Find("LogDirectory", True)(0).Text = w3c
                               Dim fields = CType(f.Controls.Find("ExtendedPropertiesList", True)(0), CheckedListBox)
                               For i = 0 To fields.Items.Count - 1
                                   ' Checks items 2 and 5 and clears every other item; the
                                   ' assertions below expect these to be stored as c-ip and
                                   ' cs-method, and date as 0.
                                   fields.SetItemChecked(i, i = 2 OrElse i = 5)
                               Next
                               CType(f.Controls.Find("OKButton", True)(0), Button).PerformClick()
                               Return True
                           End Function
        Try
            ' The button opens the W3C options form that the handler fills and confirms.
            sheet.PressButton("cmdLogging")
        Finally
            Console.OnDialog = Nothing
        End Try
        Assert.True(sheet.PressOK())
        Dim seen = Console.TakeDialogs()
        ' Exactly two dialogs are recorded: the options form itself and the message that the
        ' change needs a service restart.
        Assert.Equal(2, seen.Length)
        Assert.StartsWith("frmLogging: IMAP Logging", seen(0))
        Assert.Contains("require a restart of the IMAP service", seen(1))

        Assert.Equal(1, RegistryAccess.GetRegistryLong(key, "Activity Log Enabled", 0, ""))
        Assert.Equal(activity, RegistryAccess.GetRegistryString(key, "Activity Log Directory", "", ""))
        ' Each default is the opposite of the expected value, so a missing value fails instead of
        ' matching by chance.
        Assert.Equal(0, RegistryAccess.GetRegistryLong(key, "Debug Enabled", 1, ""))
        Assert.Equal(1, RegistryAccess.GetRegistryLong(key, "W3C Logging Enabled", 0, ""))
        Assert.Equal(w3c, RegistryAccess.GetRegistryString(key, "W3C Logging Directory", "", ""))
        Assert.Equal(1, RegistryAccess.GetRegistryLong(key, "W3C Logging Rollover Frequency", 0, ""))
        ' Each W3C field is its own value in the Logging\W3C subkey: 1 when chosen and 0 when not.
        Assert.Equal(1, RegistryAccess.GetRegistryLong(key & "\Logging\W3C", "c-ip", 0, ""))
        Assert.Equal(1, RegistryAccess.GetRegistryLong(key & "\Logging\W3C", "cs-method", 0, ""))
        Assert.Equal(0, RegistryAccess.GetRegistryLong(key & "\Logging\W3C", "date", 1, ""))

        sheet = OpenPage("Logging", Under("IMAP"))
        Assert.Equal(True, sheet.GetValue("chkActivityLog"))
        Assert.Equal(activity, sheet.GetValue("txtActivityLogPath"))
        Assert.Equal(False, sheet.GetValue("chkDebugLog"))
        Assert.Equal(True, sheet.GetValue("chkEnableLogging"))
        sheet.PressCancel()
        Assert.Empty(Console.TakeDialogs())
    End Sub

    <Fact>
    Public Sub S26_LiveConnectionsOfAServiceAreShownAndRefreshed()
        Dim status As String = Path.Combine(Environment.GetEnvironmentVariable("CYLATIA_TEST_ROOT"), "Logs", "IMAP.TXT")
        ' A header line and two tab-separated rows of client, user and state; the view is expected
        ' to list only the two rows.
        File.WriteAllLines(status, {"Client" & vbTab & "User" & vbTab & "State", "10.1.1.5:51000" & vbTab & "s26a@example.test" & vbTab & "SELECTED", "10.1.1.6:51010" & vbTab & "s26b@example.test" & vbTab & "AUTH"})
        Try
            ' The IMAP service is started from its node; the view shows the state kept for it.
            Window.SelectNode(Under("IMAP"))
            ' Start is run only when Stop is disabled, that is, when the service is not already
            ' running.
            If Not Window.IsActionEnabled("Stop") Then Assert.True(Window.RunAction("Start"))
            Window.SelectNode(Under("IMAP", "Connections"))
            Assert.True(Window.WaitFor(Function() Window.GetResultItems().Length = 2))
            Assert.Equal({"10.1.1.5:51000", "10.1.1.6:51010"}, Window.GetResultItems())
            Assert.Equal({"s26a@example.test", "s26b@example.test"}, Column(1))
            Assert.Equal("IMAP: 2 connection(s) - service running", Window.GetViewValue("StatusLine"))

            ' A client leaves; Refresh shows what the service lists now, and none once the list is gone.
            File.WriteAllLines(status, {"Client" & vbTab & "User" & vbTab & "State", "10.1.1.6:51010" & vbTab & "s26b@example.test" & vbTab & "AUTH"})
            ' Refresh reads the file again, so the row of the client that left disappears.
            Window.PressViewButton("RefreshButton")
            Assert.Equal({"10.1.1.6:51010"}, Window.GetResultItems())
            File.Delete(status)
            Window.PressViewButton("RefreshButton")
            ' With the file gone the list is empty, and the final check shows that no error dialog
            ' was raised.
            Assert.Empty(Window.GetResultItems())
            Assert.StartsWith("IMAP: 0 connection(s)", CStr(Window.GetViewValue("StatusLine")))
        Finally
            ' Deleting runs again in Finally; File.Delete does not throw when the file is already
            ' gone.
            File.Delete(status)
        End Try
        ' SMTP's and POP's connection views are for editions above Standard.
        Assert.Null(Window.FindNode(Under("SMTP", "Inbound Connections")))
        Assert.Null(Window.FindNode(Under("POP", "Connections")))
        Assert.Empty(Console.TakeDialogs())
    End Sub

    Private Shared Function ServerFolder(ParamArray parts As String()) As String
        ' The test root followed by the given parts: ServerFolder("Logs", "SMTP") is
        ' root\Logs\SMTP.
        Return Path.Combine({Environment.GetEnvironmentVariable("CYLATIA_TEST_ROOT")}.Concat(parts).ToArray())
    End Function

    ''' <summary>A queue command file and its body in the Messages folder beside it.</summary>
    Private Shared Sub Enqueue(folder As String, name As String, status As String, recipient As String, subject As String, retries As Integer)
        ' CreateDirectory also makes any missing parent, so the queue folder need not exist. With
        ' retries above 0 the command gets a last error, otherwise an empty one, and the closing
        ' empty element makes the last line end in CR LF too.
        IO.Directory.CreateDirectory(Path.Combine(folder, "Messages"))
        ' Lines end in CR LF, as the services write them.
        File.WriteAllText(Path.Combine(folder, name), String.Join(vbCrLf, {"Sender=[SMTP:sender@queue.test]", "Recipients=[SMTP:" & recipient & "]", "Status=" & status,
                                                        "Retries=" & retries, "LastError=" & If(retries > 0, "421 try later", ""), "NextSendTime=4102444800",
                                                        "TimeAcquired=1700000000", "ClientIP=10.2.2.2", "Account=queuepo", "User=queueuser", ""}))
        ' The body has the same file name under Messages: From and Subject headers, a blank line,
        ' then the text.
        File.WriteAllText(Path.Combine(folder, "Messages", name), "From: sender@queue.test" & vbCrLf & "Subject: " & subject & vbCrLf & vbCrLf & "Body" & vbCrLf)
    End Sub

    ''' <summary>Double-clicks the row whose first column is text, as the mouse does.</summary>
    Private Sub DoubleClickItem(text As String)
        Window.Execute(Sub()
                           Dim find As Func(Of Control, ListView) = Nothing
                           find = Function(c) If(TypeOf c Is ListView, CType(c, ListView), c.Controls.Cast(Of Control).Select(Function(x) find(x)).FirstOrDefault(Function(x) x IsNot Nothing))
                           Dim lv As ListView = find(Window.CurrentControl)
                           ' First throws when no row has that text.
                           Dim bounds = lv.Items.Cast(Of ListViewItem).First(Function(i) i.Text = text).Bounds
                           ' Two clicks of the left button, 5 pixels in from the row's left edge
                           ' and at its vertical middle; a row at Y 40 that is 17 high gives Y 40
                           ' + 17 \ 2 = 48.
                           Dim args As New MouseEventArgs(MouseButtons.Left, 2, bounds.X + 5, bounds.Y + bounds.Height \ 2, 0)
                           ' OnMouseDoubleClick is protected, so it is found on Control with the
                           ' instance and non-public flags and invoked on the ListView. This
                           ' raises its MouseDoubleClick event as a real double-click would.
                           GetType(Control).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lv, {args})
                       End Sub)
    End Sub

    ''' <summary>Reads the Message Details dialog that the next action opens, then closes it.</summary>
    Private Function ReadMessageDetails(open As System.Action) As Dictionary(Of String, String)
        Dim seen As New Dictionary(Of String, String)
        Console.OnDialog = Function(f)
                               If f.Name <> "frmMessageDetails" Then Return False
                               ' Find searches all child controls, and (0) throws when a name is
                               ' missing, which fails the test.
                               For Each name In {"txtFilename", "SenderTextBox", "RecipientsTexBox", "StatusTextBox", "RetryCountTextBox", "NextSendTimeTextBox", "txtPostoffice", "txtMailbox"}
                                   seen(name) = f.Controls.Find(name, True)(0).Text
                               Next
                               ' Closed once read, since the form was opened by the action run
                               ' below.
                               f.Close()
                               Return True
                           End Function
        Try
            open()
        Finally
            Console.OnDialog = Nothing
        End Try
        ' Empty when no details form was seen; a lookup in it then throws KeyNotFoundException.
        Return seen
    End Function

    <Fact>
    Public Sub T04_LogFilesAreListedOpenedAndDeleted()
        Dim folder As String = ServerFolder("Logs", "SMTP")
        ' Two activity logs and one debug log, so the Activity node has to filter by kind.
        For Each name In {"SMTP-Activity-20240101.log", "SMTP-Activity-20240102.log", "SMTP-Debug-20240101.log"}
            File.WriteAllText(Path.Combine(folder, name), "12:00:00 " & name & vbCrLf)
        Next
        Window.SelectNode(Under("SMTP", "Logs", "Activity"))
        Assert.True(Window.WaitFor(Function() Window.GetResultItems().Length = 2))
        ' Sorted first, since the view's row order is not part of the check.
        Assert.Equal({"SMTP-Activity-20240101.log", "SMTP-Activity-20240102.log"}, Window.GetResultItems().OrderBy(Function(n) n).ToArray())

        ' Opening goes to the file's shell association (Notepad in the other mode): neither is here, and the list stays.
        DoubleClickItem("SMTP-Activity-20240102.log")
        Assert.Equal(2, Window.GetResultItems().Length)

        Assert.Equal(1, Window.SelectResultItems("SMTP-Activity-20240101.log"))
        ' Delete on the selected row removes that file only, and the debug log is untouched.
        Assert.True(Window.RunVerb(StandardVerbs.Delete, True))
        Assert.False(File.Exists(Path.Combine(folder, "SMTP-Activity-20240101.log")))
        Assert.True(File.Exists(Path.Combine(folder, "SMTP-Debug-20240101.log")))
        Window.SelectNode(Under("SMTP", "Logs", "Debug"))
        ' Switching to Debug and back makes the Activity view load its list again.
        Window.SelectNode(Under("SMTP", "Logs", "Activity"))
        Assert.True(Window.WaitFor(Function() Window.GetResultItems().Length = 1))
        Assert.Equal("SMTP-Activity-20240102.log", Window.GetResultItems()(0))
        Assert.Empty(Console.TakeDialogs())
    End Sub

    <Fact>
    Public Sub T05_ConnectorQueueDetailsSendNowAndDelete()
        Dim folder As String = ServerFolder("Queues", "smtp", "outgoing")
        Enqueue(folder, "t05a.mai", "UNSENT", "first@far.test", "T05 first", 0)
        Enqueue(folder, "t05b.mai", "RETRY", "second@other.test", "T05 second", 3)
        Window.SelectNode(Under("SMTP", "Queues", "Outbound"))
        Assert.True(Window.WaitFor(Function() Window.GetResultItems().Length = 2))
        Dim rows = Window.GetResultItems().ToList()
        ' Row positions are looked up by name, since the view's order is not fixed.
        Dim a = rows.IndexOf("t05a.mai"), b = rows.IndexOf("t05b.mai")
        ' Filename, Status, Destination, Size, Date, Subject, Retries, Last Error
        Assert.Equal("UNSENT", Column(1)(a))
        Assert.Equal("other.test", Column(2)(b))
        Assert.Equal("T05 second", Column(5)(b))
        Assert.Equal("3", Column(6)(b))
        Assert.Equal("421 try later", Column(7)(b))

        ' Send All Now brings forward the unsent message only; Send Now does the same for a selection.
        Assert.True(Window.RunAction("Send All Now"))
        ' Reads the NextSendTime line; Substring(13) skips the 13 characters of "NextSendTime=".
        Dim due = Function(name As String) CLng(File.ReadAllLines(Path.Combine(folder, name)).First(Function(l) l.StartsWith("NextSendTime=")).Substring(13))
        ' The unsent message now has a time below the one Enqueue wrote, while the RETRY message
        ' keeps that time.
        Assert.True(due("t05a.mai") < 4102444800L)
        Assert.Equal(4102444800L, due("t05b.mai"))
        Assert.Equal(1, Window.SelectResultItems("t05b.mai"))
        Assert.True(Window.RunAction("Send Now", True))
        ' The selected message is in RETRY, so Send Now leaves its time unchanged too.
        Assert.Equal(4102444800L, due("t05b.mai"))

        Dim details = ReadMessageDetails(Sub() Window.RunAction("View Details...", True))
        Assert.Equal("t05b.mai", details("txtFilename"))
        Assert.Equal("[SMTP:second@other.test]", details("RecipientsTexBox"))
        Assert.Equal("RETRY", details("StatusTextBox"))
        Assert.Equal("3", details("RetryCountTextBox"))
        Assert.Equal("queuepo", details("txtPostoffice"))

        ' The send history is the message tracker, a Windows program, for one message at a time.
        Assert.True(Window.IsActionEnabled("View Send History...", True))
        Assert.ThrowsAny(Of ComponentModel.Win32Exception)(Sub() Window.RunAction("View Send History...", True))
        Assert.Equal(2, Window.SelectResultItems("t05a.mai", "t05b.mai"))
        Assert.False(Window.IsActionEnabled("View Send History...", True))
        Assert.True(Window.RunVerb(StandardVerbs.Delete, True))
        ' Delete takes both the command files and their bodies. GetFiles lists files only, so the
        ' Messages folder itself does not count.
        Assert.Empty(IO.Directory.GetFiles(folder))
        Assert.Empty(IO.Directory.GetFiles(Path.Combine(folder, "Messages")))
        Assert.Empty(Window.GetResultItems())
        ' The details form is recorded like any other dialog, so it is left out of the empty
        ' check.
        Assert.Empty(Console.TakeDialogs().Where(Function(d) Not d.StartsWith("frmMessageDetails")))
    End Sub

    <Fact>
    Public Sub S35_MigrationQueuesAreListedAndShown()
        Dim queued As String = ServerFolder("Queues", "SMS", "inbound")
        ' Queued and In Progress both list the inbound folder, and Completed lists the outgoing
        ' one.
        Dim completed As String = ServerFolder("Queues", "SMS", "outgoing")
        Enqueue(queued, "s35a.mai", "UNSENT", "move1@old.test", "S35 one", 0)
        Enqueue(queued, "s35b.mai", "UNSENT", "move2@old.test", "S35 two", 0)
        Enqueue(completed, "s35c.mai", "SENT", "move3@old.test", "S35 three", 0)

        For Each queue In {"Queued", "In Progress"}
            Window.SelectNode(Under("Migration", "Queues", queue))
            ' The same two inbound files appear under both Queued and In Progress.
            Assert.True(Window.WaitFor(Function() Window.GetResultItems().Length = 2))
            Assert.Equal({"s35a.mai", "s35b.mai"}, Window.GetResultItems().OrderBy(Function(n) n).ToArray())
        Next
        ' No send actions on these queues.
        Assert.DoesNotContain("Send All Now", Window.GetActions())

        Window.SelectNode(Under("Migration", "Queues", "Completed"))
        Assert.True(Window.WaitFor(Function() Window.GetResultItems().Length = 1))
        ' In this list the subject is column 4, not column 5 as in the connector queues.
        Assert.Equal("S35 three", Column(4)(0))
        Assert.Equal(1, Window.SelectResultItems("s35c.mai"))
        Dim details = ReadMessageDetails(Sub() DoubleClickItem("s35c.mai"))
        Assert.Equal("[SMTP:sender@queue.test]", details("SenderTextBox"))
        Assert.Equal("SENT", details("StatusTextBox"))

        Assert.True(Window.RunVerb(StandardVerbs.Delete, True))
        Assert.False(File.Exists(Path.Combine(completed, "s35c.mai")))
        ' Deleting from Completed removes the body in Messages as well as the command file.
        Assert.False(File.Exists(Path.Combine(completed, "Messages", "s35c.mai")))
        Assert.Empty(Console.TakeDialogs().Where(Function(d) Not d.StartsWith("frmMessageDetails")))
    End Sub

    ''' <summary>Opens Message Details for the selected queue item, sets the client IP shown, presses a button and answers Yes to its question.</summary>
    Private Function PressInMessageDetails(clientIP As String, button As String) As String()
        ' Answers two kinds of form: any form whose type name is MessageBoxForm gets Yes, and the
        ' details form, matched by Name, gets the client address and the button press.
        Console.OnDialog = Function(f)
                               If f.GetType().Name = "MessageBoxForm" Then
                                   ' Setting DialogResult on a modal form closes it with that
                                   ' result.
                                   f.DialogResult = DialogResult.Yes
                                   Return True
                               End If
                               If f.Name <> "frmMessageDetails" Then Return False
                               f.Controls.Find("txtClientIP", True)(0).Text = clientIP
                               ' Pressed once this watch has returned, so the question it asks is seen too.
                               f.BeginInvoke(Sub()
                                                 ControlValues.Press(f.Controls.Find(button, True)(0))
                                                 f.Close()
                                             End Sub)
                               Return True
                           End Function
        Try
            Window.RunAction("View Details...", True)
        Finally
            Console.OnDialog = Nothing
        End Try
        ' Returns the dialogs recorded since the last take, including the details form itself.
        Return Console.TakeDialogs()
    End Function

    <Fact>
    Public Sub T05_MessageDetailsBlockTheClientOnlyForAValidAddressAndDeleteTheMailboxsQueuedMail()
        Dim folder As String = ServerFolder("Queues", "smtp", "inbound")
        Enqueue(folder, "t05r1.mai", "UNSENT", "one@far.test", "T05 rule one", 0)
        Enqueue(folder, "t05r2.mai", "UNSENT", "two@far.test", "T05 rule two", 0)
        ' Same user but a different account, and no body, to show that Delete keeps to the
        ' message's own postoffice.
        File.WriteAllText(Path.Combine(folder, "t05r3.mai"), "Sender=[SMTP:x@y.test]" & vbCrLf & "Account=otherpo" & vbCrLf & "User=queueuser" & vbCrLf)
        ' The access table sits in the configuration folder; it may not exist yet, which the first
        ' check allows for.
        Dim access As String = Path.Combine(RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia", "Configuration Directory", ""), "SMTPACCESS.TAB")
        Window.SelectNode(Under("SMTP", "Queues", "Inbound"))
        Assert.True(Window.WaitFor(Function() Window.GetResultItems().Length = 3))
        Assert.Equal(1, Window.SelectResultItems("t05r1.mai"))

        ' A client address that is no address blocks nothing and asks nothing.
        Dim seen = PressInMessageDetails("10.2.2", "cmdBlock")
        ' Single means only the details form was recorded, so no question was asked.
        Assert.Single(seen)
        ' Passes both when the file is absent and when it lacks the tab-bounded address.
        Assert.False(File.Exists(access) AndAlso File.ReadAllText(access).Contains(vbTab & "10.2.2" & vbTab))

        seen = PressInMessageDetails("10.2.2.77", "cmdBlock")
        Assert.Contains(seen, Function(d) d.StartsWith("MessageBoxForm"))
        ' A whole line of five tab-separated fields is expected, with the blocked address second.
        Assert.Contains("SYSTEM" & vbTab & "10.2.2.77" & vbTab & "1" & vbTab & "CONNECT" & vbTab & "1", File.ReadAllLines(access))

        ' Delete removes the queued mail of the message's mailbox (queuepo/queueuser) only.
        seen = PressInMessageDetails("10.2.2.2", "cmDelete")
        Assert.Contains(seen, Function(d) d.StartsWith("MessageBoxForm"))
        ' Both messages of the same postoffice and user go; this is polled with WaitFor, since the
        ' files may disappear after the action returns.
        Assert.True(Window.WaitFor(Function() Not File.Exists(Path.Combine(folder, "t05r2.mai")) AndAlso Not File.Exists(Path.Combine(folder, "t05r1.mai"))))
        ' The body in Messages must go too; the text names what was left if it did not.
        Assert.True(Window.WaitFor(Function() Not File.Exists(Path.Combine(folder, "Messages", "t05r1.mai"))), "body left")
        Assert.True(File.Exists(Path.Combine(folder, "t05r3.mai")))
        File.Delete(Path.Combine(folder, "t05r3.mai"))
    End Sub

    <Fact>
    Public Sub S02_RestartIsOfferedOnlyWhenASelectedServiceRuns()
        Window.SelectNode("Servers", "localhost", "System", "Services Status")
        Assert.True(Window.WaitFor(Function() Window.GetResultItems().Length = 13))
        Assert.Equal(1, Window.SelectResultItems("XMPP Service"))
        ' A running XMPP service is stopped first, so the checks start from a stopped selection.
        If State("MEXMPPS") = 4 Then
            Assert.True(Window.RunAction("Stop", True))
            Assert.True(Window.WaitFor(Function() State("MEXMPPS") = 1))
            Window.SelectResultItems("XMPP Service")
        End If
        ' With only a stopped service selected, Restart is disabled and Start is enabled.
        Assert.False(Window.IsActionEnabled("Restart", True))
        Assert.True(Window.IsActionEnabled("Start", True))

        Assert.True(Window.RunAction("Start", True))
        Assert.True(Window.WaitFor(Function() State("MEXMPPS") = 4))
        ' Each poll finds the XMPP row's current index and reads its state text in column 1.
        Assert.True(Window.WaitFor(Function() Column(1)(Array.IndexOf(Window.GetResultItems(), "XMPP Service")) = "Running"))
        Window.SelectResultItems("XMPP Service")
        Assert.True(Window.IsActionEnabled("Restart", True))
        Assert.Empty(Console.TakeDialogs())
    End Sub
End Class
