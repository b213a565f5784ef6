' Jobs on a postoffice's domains and mailboxes (D01-D07, M01-M16).
Imports System.IO
Imports CylaTia.Administration
Imports Microsoft.ManagementConsole
Imports MmcHost

<Collection("Console")>
Public Class DomainMailboxTests
    Implements IDisposable

    Private ReadOnly Console As ConsoleFixture
    Private ReadOnly Window As ConsoleWindow
    ' This area's postoffice (made through the record class: creating one in the console is another area's job).
    Private Const PO As String = "dmpost"
    ''' <summary>
    ''' Shared so that it outlives the per-test instances xUnit creates. Prepare sets it before
    ''' doing any work, so a Prepare that fails part way is not run again by the next test.
    ''' </summary>
    Private Shared Prepared As Boolean
    ' The answers to the dialogs still to come, in the order they open: the form's type name and what to do.
    Private ReadOnly Steps As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    ''' <summary>
    ''' Exceptions and unclosed dialogs from answers that ran on the window's thread. Seen fails the
    ''' test when this list is not empty.
    ''' </summary>
    Private ReadOnly StepErrors As New List(Of String)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test installs its own NextStep as the
    ''' fixture's handler. Prepare then works only the first time. The final TakeDialogs drops
    ''' whatever earlier tests left recorded.
    ''' </summary>
    Public Sub New(fixture As ConsoleFixture)
        Console = fixture
        Window = fixture.Window
        ' This replaces the handler of the previous instance, whose queue is no longer reachable
        ' from the fixture.
        Console.OnDialog = AddressOf NextStep
        Prepare()
        Console.TakeDialogs()
    End Sub

    ''' <summary>
    ''' With the handler cleared, dialogs that open after the test go back to the fixture's default:
    ''' they are recorded and closed with Cancel.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Console.OnDialog = Nothing
    End Sub

    ''' <summary>
    ''' Answers must be queued before the action that opens their dialog. The lock is needed because
    ''' NextStep reads the queue on the window's thread while tests enqueue from the test thread.
    ''' </summary>
    Private Sub Answer(typeName As String, work As Action(Of Form))
        SyncLock Steps
            Steps.Enqueue(New KeyValuePair(Of String, Action(Of Form))(typeName, work))
        End SyncLock
    End Sub

    ' A dialog of the expected type gets its answer once the fixture's check has returned.
    Private Function NextStep(f As Form) As Boolean
        Dim work As Action(Of Form)
        SyncLock Steps
            ' Only the head of the queue is matched. If a dialog of another type opens first,
            ' False lets the fixture cancel it and the step stays queued, so Seen then fails on
            ' the count. For example, with InputBox and MessageBoxForm queued, a MessageBoxForm
            ' that opens first is closed.
            If Steps.Count = 0 OrElse Steps.Peek().Key <> f.GetType().Name Then Return False
            ' The answer is taken out inside the lock and run outside it, so a slow answer never
            ' holds the queue.
            work = Steps.Dequeue().Value
        End SyncLock
        ' Running the answer later lets the fixture's own posted call return before the answer
        ' presses buttons that may open further dialogs.
        Later(f, Sub() work(f))
        Return True
    End Function

    ''' <summary>
    ''' Posts work to the dialog's thread. A failure is recorded rather than thrown, and the dialog
    ''' is closed so its modal loop ends and the blocked console call can return.
    ''' </summary>
    Private Sub Later(f As Form, work As System.Action)
        f.BeginInvoke(New System.Action(Sub()
                                            Try
                                                work()
                                            Catch ex As Exception
                                                StepErrors.Add(ex.ToString())
                                                ' A dialog that is already gone or hidden is left
                                                ' alone; closing it again would fail.
                                                If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                            End Try
                                        End Sub))
    End Sub

    ''' <summary>
    ''' Fill throws when the control is missing. Inside an answer, that message ends up in
    ''' StepErrors, naming both the control and the form.
    ''' </summary>
    Private Shared Sub Fill(f As Control, name As String, value As Object)
        Dim c = ControlValues.FindControl(f, name)
        If c Is Nothing Then Throw New ArgumentException("No control " & name & " on " & f.Name)
        ControlValues.SetValue(c, value)
    End Sub

    Private Shared Sub Press(f As Control, name As String)
        ControlValues.Press(ControlValues.FindControl(f, name))
    End Sub

    ' Presses the button once the dialog has enabled it again (after a message box it showed).
    Private Sub PressWhenEnabled(f As Form, name As String, Optional tries As Integer = 200)
        ' Polls every 50 ms with a default of 200 tries, about ten seconds. Once tries reaches 0
        ' it presses even if the button is still disabled.
        Dim c = ControlValues.FindControl(f, name)
        If c.Enabled OrElse tries = 0 Then
            ControlValues.Press(c)
        Else
            ' A Windows Forms timer ticks on the thread that created it. Here that is the dialog's
            ' thread, because this runs inside Later.
            Dim wait As New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler wait.Tick, Sub()
                                      ' Each tick disposes its timer and arms a new round through
                                      ' Later, so every retry fires once and any exception lands
                                      ' in StepErrors.
                                      wait.Dispose()
                                      Later(f, Sub() PressWhenEnabled(f, name, tries - 1))
                                  End Sub
            wait.Start()
        End If
    End Sub

    ' Presses the button that should close the dialog; one that stays open is closed and counts as an error.
    Private Sub PressToClose(f As Form, name As String)
        ' The check comes straight after the press, so it counts only on the button closing the
        ' dialog within its own click handling.
        Press(f, name)
        If Not f.IsDisposed AndAlso f.Visible Then
            StepErrors.Add(f.Name & " stayed open")
            f.Close()
        End If
    End Sub

    ''' <summary>
    ''' Setting DialogResult on a modal form ends its modal loop. A message box answered this way
    ''' closes with that result.
    ''' </summary>
    Private Shared Sub Reply(f As Form, result As DialogResult)
        f.DialogResult = result
    End Sub

    ' What the dialogs showed since the last call, after checking every answer was given without error.
    Private Function Seen() As String
        ' The order matters. Answer errors are checked first, then a leftover answer (a dialog
        ' that never opened), and only then what the fixture recorded.
        Assert.Empty(StepErrors)
        SyncLock Steps
            Assert.Equal(0, Steps.Count)
        End SyncLock
        ' The fixture's entries start with the form's type name. An ExceptionReport form anywhere
        ' in the joined text therefore fails every test that calls Seen.
        Dim shown = String.Join(" | ", Console.TakeDialogs())
        Assert.DoesNotContain("ExceptionReport", shown)
        Return shown
    End Function

    Private Function Node(name As String) As ScopeNode
        ' Waits up to 20000 ms for the node under Messaging Manager, Post Offices and this area's
        ' postoffice.
        Return Window.WaitForNode(20000, "Messaging Manager", "Post Offices", PO, name)
    End Function

    ' Selects Domains or Mailboxes and waits for the rows named.
    Private Sub ShowList(name As String, ParamArray rows As String())
        Window.SelectNode(Node(name))
        ' Other rows may be present too; only the named ones are awaited. On a timeout the message
        ' lists the rows that were there.
        Assert.True(Window.WaitFor(Function() rows.All(Function(r) Window.GetResultItems().Contains(r)), 20000), String.Join(",", Window.GetResultItems()))
    End Sub

    ' The texts of the list row whose first column is text.
    Private Function Row(text As String) As String()
        ' Index 0 is the first column. The tests read index 1 for a domain's status and 3 for a
        ' mailbox's status. Nothing comes back when no row matches, so callers that index the
        ' result must check for it or wait first.
        Return Window.Evaluate(Function()
                                   Dim lv = FindList(Window.CurrentControl)
                                   For Each item As ListViewItem In lv.Items
                                       If item.Text = text Then Return item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()
                                   Next
                                   Return Nothing
                               End Function)
    End Function

    ' True while the current view's worker fills it (its Progress is active until Complete).
    Private Function Loading() As Boolean
        ' Reads the non-public Progress field of the current view through reflection. A field
        ' holding Nothing counts as not loading.
        Dim progress = GetType(CylaTia.Administration.Console.AsyncFormView).GetField("Progress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Window.CurrentView)
        Return progress IsNot Nothing AndAlso CType(progress, CylaTia.Administration.Console.Progress).Active
    End Function

    ''' <summary>
    ''' Depth first, in the order of each control's Controls collection, so the first ListView met
    ''' is returned.
    ''' </summary>
    Private Shared Function FindList(c As Control) As ListView
        If TypeOf c Is ListView Then Return CType(c, ListView)
        For Each child As Control In c.Controls
            Dim found = FindList(child)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ' As Later, once the dialog that is open now (a message box) has closed.
    Private Sub After(f As Form, work As System.Action)
        ' The 150 ms delay matches the fixture's watch interval. It gives the message box being
        ' answered time to close before work touches its owner dialog.
        Dim wait As New System.Windows.Forms.Timer With {.Interval = 150}
        AddHandler wait.Tick, Sub()
                                  wait.Dispose()
                                  Later(f, work)
                              End Sub
        wait.Start()
    End Sub

    ' Controls of the page in front (pages of one sheet may use the same control names).
    Private Function OnPage(sheet As PropertySheetDialog, name As String) As Control
        ' The search is limited to the active page, so a control of the same name on a hidden page
        ' of the sheet is never returned. The lookup runs on the window's thread.
        Dim c = Window.Evaluate(Function() ControlValues.FindControl(sheet.GetPage(sheet.ActivePageIndex).Control, name))
        If c Is Nothing Then Throw New ArgumentException("No control " & name & " on the page in front")
        Return c
    End Function

    Private Sub SetOn(sheet As PropertySheetDialog, name As String, value As Object)
        ' The control is found first and then changed on the window's thread, because controls may
        ' only be touched there.
        Dim c = OnPage(sheet, name)
        Window.Execute(Sub() ControlValues.SetValue(c, value))
    End Sub

    Private Function GetOn(sheet As PropertySheetDialog, name As String) As Object
        Dim c = OnPage(sheet, name)
        Return Window.Evaluate(Function() ControlValues.GetValue(c))
    End Function

    Private Sub PressOn(sheet As PropertySheetDialog, name As String)
        Dim c = OnPage(sheet, name)
        Window.Execute(Sub() ControlValues.Press(c))
    End Sub

    ' The items of a list box on a sheet.
    Private Function ListItems(sheet As PropertySheetDialog, name As String) As String()
        Dim c = OnPage(sheet, name)
        ' Each item is turned into text with ToString, in list order, so callers can compare the
        ' result with a string array.
        Return Window.Evaluate(Function() CType(c, ListBox).Items.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray())
    End Function

    Private Shared Sub SetServerValue(key As String, name As String, value As Integer)
        ' Opens the key under the local machine hive, creating it when missing, and writes a DWORD
        ' value. Tests that turn a value on set it back to 0 in a Finally block.
        Using k = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\CylaTia\CylaTia\" & key)
            k.SetValue(name, value, Microsoft.Win32.RegistryValueKind.DWord)
        End Using
    End Sub

    Private Shared Function GetDomainRecord(name As String) As Domain
        Dim d As New Domain With {.DomainName = name, .AccountName = PO}
        ' GetDomain returns 1 when the domain was found and its fields were filled.
        Assert.Equal(1, d.GetDomain())
        Return d
    End Function

    ' The text of a message box (Mono keeps it in the form's msgbox_text field; "" elsewhere).
    Private ReadOnly Messages As New List(Of String)

    Private Sub Note(f As Form, result As DialogResult)
        ' The field may be missing, in which case an empty string is stored in its place, so tests
        ' that read MessageTexts depend on it being present.
        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        SyncLock Messages
            ' Messages is locked because Note runs on the window's thread while MessageTexts is
            ' read from the test thread.
            Messages.Add(If(field Is Nothing, "", CStr(field.GetValue(f))))
        End SyncLock
        Reply(f, result)
    End Sub

    ''' <summary>
    ''' Empties the list, so each assertion sees only the texts noted since the previous call.
    ''' </summary>
    Private Function MessageTexts() As String
        SyncLock Messages
            Dim texts = String.Join(" | ", Messages)
            Messages.Clear()
            Return texts
        End SyncLock
    End Function

    Private Shared Function MailboxOption(mailbox As String, name As String) As String
        ' The option is looked up at mailbox scope under "postoffice/mailbox", for example
        ' "dmpost/dmben", with empty defaults.
        Return SystemOption.GetSystemOption(SystemOption.ScopeEnum.Mailbox, PO & "/" & mailbox, name, "", "")
    End Function

    Private Shared Function MailboxRecord(name As String) As CylaTia.Administration.Mailbox
        ' The -1 and empty values are only placeholders for GetMailbox to fill. The assert
        ' requires the mailbox to exist.
        Dim m As New CylaTia.Administration.Mailbox With {.Postoffice = PO, .MailboxName = name, .Limit = -1, .RedirectAddress = "", .RedirectStatus = -1, .Size = -1}
        Assert.Equal(1, m.GetMailbox())
        Return m
    End Function

    Private Shared Function LoginRecord(mailbox As String) As Login
        Dim l As New Login With {.UserName = mailbox & "@" & PO, .Account = "", .Password = "", .Rights = "", .Description = "", .Status = -1}
        ' Returns Nothing when no login exists, which lets M14 assert that the login is gone.
        Return If(l.GetLogin() = 1, l, Nothing)
    End Function

    Private Shared Function MailFolder(mailbox As String, ParamArray more As String()) As String
        ' The parts are appended in order, so the last one may name a file. For example, ("dmben",
        ' "AUTORESPOND.CFG") gives <mail root>\dmpost\mailroot\dmben\AUTORESPOND.CFG.
        Dim folder = Path.Combine(MailRoot(), PO, "mailroot", mailbox)
        For Each part In more
            folder = Path.Combine(folder, part)
        Next
        Return folder
    End Function

    ' Writes count messages of size bytes into a folder of the mailbox, as the server delivers them.
    Private Shared Sub Deliver(mailbox As String, folder As String, count As Integer, size As Integer)
        Dim target = MailFolder(mailbox, folder)
        IO.Directory.CreateDirectory(target)
        For i = 1 To count
            ' Each file gets a unique name of 32 uppercase hex digits plus .MAI. The header takes
            ' 18 characters plus the digits of i, so each file holds size - 2 characters: for size
            ' 1024 and i = 1, that is 19 + 1003 = 1022. A size below 20 plus the digits of i makes
            ' the padding length negative.
            File.WriteAllText(Path.Combine(target, Guid.NewGuid().ToString("N").ToUpperInvariant() & ".MAI"), "Subject: test " & i & vbCrLf & vbCrLf & New String("x"c, size - 20 - CStr(i).Length))
        Next
    End Sub

    ' The property sheet of one row, with the page titled title in front.
    Private Function OpenSheet(item As String, title As String) As PropertySheetDialog
        ' Exactly one row must become selected; a name that matches nothing or several rows fails
        ' here.
        Assert.Equal(1, Window.SelectResultItems(item))
        Dim sheet = Window.OpenPropertySheet(True)
        Assert.NotNull(sheet)
        For i = 0 To sheet.PageCount - 1
            If sheet.GetPage(i).Title = title Then
                Assert.True(sheet.SelectPage(i))
                Return sheet
            End If
        Next
        ' The sheet is cancelled before the exception, so a missing page never leaves a sheet
        ' open. D04 relies on this exception to show that a page is absent.
        sheet.PressCancel()
        Throw New Xunit.Sdk.XunitException("No page " & title)
    End Function

    Private Shared Function MailRoot() As String
        ' Missing registry value gives an empty string, and paths built from it are then relative.
        Return RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia", "Mail Root", "", "")
    End Function

    ' Creates a mailbox as "New Mailbox..." does (the path M01 tests).
    Private Sub NewMailbox(name As String, Optional password As String = "Secret-12")
        ' The answer is queued before the action that opens the NewItem dialog; the two mailbox
        ' fields are filled and OK is pressed.
        Answer("NewItem", Sub(f)
                              Fill(f, "MailboxNameInput", name)
                              Fill(f, "PasswordInput", password)
                              Press(f, "OKButton")
                          End Sub)
        Window.SelectNode(Node("Mailboxes"))
        Assert.True(Window.RunAction("New Mailbox..."))
    End Sub

    ' The postoffice with two domains and two mailboxes, made once for all tests of this area.
    Private Sub Prepare()
        If Prepared Then Return
        Prepared = True
        ' The postoffice and the two domains are made through the record classes. Only the
        ' mailboxes go through the console.
        Using p As New Postoffice With {.Name = PO, .Account = "", .Status = 1}
            p.AddPostoffice()
        End Using
        CylaTia.Provision.ProvisionCylaTia.CreatePostofficeDirectoryStructure(PO)
        For Each d In {"dm-one.test", "dm-two.test"}
            Using dom As New Domain With {.DomainName = d, .AccountName = PO, .Status = 1}
                dom.AddDomain()
            End Using
        Next
        ' A refresh of Post Offices is needed before the new postoffice's Mailboxes node can
        ' appear; Node then waits for it.
        Window.SelectNode(Window.WaitForNode(20000, "Messaging Manager", "Post Offices"))
        Window.RunVerb(StandardVerbs.Refresh)
        Assert.NotNull(Node("Mailboxes"))
        NewMailbox("dmann")
        NewMailbox("dmben")
        ' Checks that both NewItem answers ran without error and that no exception report was
        ' shown.
        Seen()
    End Sub

    <Fact>
    Public Sub D01_NewDomainIsStoredMappedAndListed()
        ShowList("Domains", "dm-one.test", "dm-two.test")
        ' An empty name is refused.
        Answer("InputBox", Sub(f) Press(f, "OKButton"))
        Answer("MessageBoxForm", Sub(f) Reply(f, DialogResult.OK))
        Assert.True(Window.RunAction("New Domain..."))
        Assert.Contains("Invalid Domain Name", Seen())

        ' A new domain, with an address for each mailbox, then its sheet with a postmaster chosen.
        Answer("InputBox", Sub(f)
                               Fill(f, "InputText", "dm-three.test")
                               Press(f, "OKButton")
                           End Sub)
        ' Yes accepts the question the console asks after the name; the property sheet then opens
        ' as the third dialog.
        Answer("MessageBoxForm", Sub(f) Reply(f, DialogResult.Yes))
        Answer("PropertySheetDialog", Sub(f)
                                          Dim sheet = CType(f, PropertySheetDialog)
                                          SetOn(sheet, "cboPostmaster", "dmann")
                                          Assert.True(sheet.PressOK())
                                      End Sub)
        Assert.True(Window.RunAction("New Domain..."))
        ' The same name again is refused.
        Answer("InputBox", Sub(f)
                               ' Only the case differs from the domain made above, and it is still
                               ' refused, so existing names are compared without regard to case.
                               Fill(f, "InputText", "DM-three.test")
                               Press(f, "OKButton")
                           End Sub)
        Answer("MessageBoxForm", Sub(f) Reply(f, DialogResult.OK))
        Assert.True(Window.RunAction("New Domain..."))
        Dim shown = Seen()
        Assert.Contains("Domain Exists", shown)
        Assert.DoesNotContain("Exception", shown)

        Dim owner As String = ""
        Assert.True(Domain.DomainExists("dm-three.test", owner, ""))
        Assert.Equal(PO, owner)
        Dim mappedPO As String = "", dest As String = ""
        ' Both mailboxes got an address in the new domain. The destination is written as
        ' [SF:postoffice/mailbox].
        Assert.True(AddressMap.SMTPMappingExists("dmben@dm-three.test", mappedPO, dest, ""))
        Assert.Equal("[SF:" & PO & "/dmben]", dest)
        Using map As New AddressMap With {.Account = PO, .SourceAddress = "[SMTP:postmaster@dm-three.test]", .DestinationAddress = "", .Scope = "", .Status = -1}
            Assert.Equal(1, map.GetAddressMap())
            Assert.Equal("[SF:" & PO & "/dmann]", map.DestinationAddress)
        End Using
        ShowList("Domains", "dm-three.test")
        ' Column 1 of the domain list is the status.
        Assert.Equal("Enabled", Row("dm-three.test")(1))
    End Sub

    <Fact>
    Public Sub M01_NewMailboxIsStoredWithLoginAndListed()
        ' An empty name is refused and the dialog stays open for a good one.
        Dim dialog As Form = Nothing
        Answer("NewItem", Sub(f)
                              dialog = f
                              Fill(f, "PasswordInput", "Secret-34")
                              Press(f, "OKButton")
                          End Sub)
        Answer("MessageBoxForm", Sub(f)
                                     Reply(f, DialogResult.OK)
                                     ' Posting through Later puts the refill after the message
                                     ' box's own close, on the same thread.
                                     Later(dialog, Sub()
                                                       Fill(dialog, "MailboxNameInput", "dmcarl")
                                                       PressWhenEnabled(dialog, "OKButton")
                                                   End Sub)
                                 End Sub)
        Window.SelectNode(Node("Mailboxes"))
        Assert.True(Window.RunAction("New Mailbox..."))
        ' Its NewItem answer is queued only after the first RunAction has returned, so the queue
        ' holds one step at a time.
        NewMailbox("dmdora", "Other-56")
        Dim shown = Seen()
        Assert.Contains("Invalid Data", shown)
        Assert.DoesNotContain("Exception", shown)

        For Each m In {"dmcarl", "dmdora"}
            Assert.True(CylaTia.Administration.Mailbox.MailboxExists(PO, m, ""))
            Using login As New Login With {.UserName = m & "@" & PO, .Account = "", .Password = "", .Rights = "", .Description = "", .Status = -1}
                Assert.Equal(1, login.GetLogin())
                Assert.Equal("USER", login.Rights)
                Assert.Equal(1, login.Status)
            End Using
            ' Either case of the mailroot folder is accepted.
            Assert.True(IO.Directory.Exists(Path.Combine(MailRoot(), PO, "mailroot", m)) OrElse IO.Directory.Exists(Path.Combine(MailRoot(), PO, "MAILROOT", m)))
        Next
        ShowList("Mailboxes", "dmann", "dmben", "dmcarl", "dmdora")
        Assert.Equal("Enabled", Row("dmcarl")(3))
    End Sub
    <Fact>
    Public Sub D02_DomainGeneralPageStoresRelayHostsAndAddresses()
        ShowList("Domains", "dm-one.test")
        Dim sheet = OpenSheet("dm-one.test", "General")
        SetOn(sheet, "cboPostmaster", "dmann")
        SetOn(sheet, "chkRedirected", True)
        ' Redirecting with no relay host is refused.
        Assert.False(sheet.PressOK())
        For Each relay In {"relay-a.dm.test", "relay-b.dm.test"}
            ' Each answer is queued right before the press that opens its dialog, one relay per
            ' round.
            Answer("frmAddIP", Sub(f)
                                   Fill(f, "txtIP", relay)
                                   Press(f, "cmdOK")
                               End Sub)
            PressOn(sheet, "cmdAdd")
        Next
        SetOn(sheet, "chkMustBeAuthenticated", True)
        SetOn(sheet, "cboAbuse", "dmben")
        Assert.True(sheet.PressOK())
        Assert.DoesNotContain("MessageBox", Seen())

        Dim d = GetDomainRecord("dm-one.test")
        Assert.Equal(2, d.DomainRedirectionStatus)
        ' The hosts are stored comma-joined in the order they were added.
        Assert.Equal("relay-a.dm.test,relay-b.dm.test", d.DomainRedirectionHosts)
        Using map As New AddressMap With {.Account = PO, .SourceAddress = "[SMTP:abuse@dm-one.test]"}
            Assert.Equal(1, map.GetAddressMap())
            Assert.Equal("[SF:" & PO & "/dmben]", map.DestinationAddress)
        End Using

        ' Reopening the sheet checks that the stored values are read back into the page.
        sheet = OpenSheet("dm-one.test", "General")
        Assert.Equal({"relay-a.dm.test", "relay-b.dm.test"}, ListItems(sheet, "lstDomains"))
        Assert.Equal(True, GetOn(sheet, "chkMustBeAuthenticated"))
        Assert.Equal("dmben", GetOn(sheet, "cboAbuse"))
        Assert.Equal("dmann", GetOn(sheet, "cboPostmaster"))
        sheet.PressCancel()

        ' Renaming a domain renames its addresses, also those after a mapping whose source is not SMTP.
        Using dom As New Domain With {.DomainName = "dm-old.test", .AccountName = PO, .Status = 1}
            dom.AddDomain()
        End Using
        For Each source In {"[SMS:5550100]", "[SMTP:dmann@dm-old.test]"}
            ' The SMS mapping is added first, so the SMTP mapping of the domain comes after a
            ' mapping with a non-SMTP source.
            Using map As New AddressMap With {.Account = PO, .SourceAddress = source, .DestinationAddress = "[SF:" & PO & "/dmann]", .Scope = ""}
                map.AddAddressMap()
            End Using
        Next
        ' The domain was added behind the console's back, so the list is refreshed and the
        ' worker's fill is awaited before the row is selected.
        Window.RunVerb(StandardVerbs.Refresh)
        Assert.True(Window.WaitFor(Function() Not Loading(), 20000))
        ShowList("Domains", "dm-old.test")
        sheet = OpenSheet("dm-old.test", "General")
        SetOn(sheet, "txtDomainName", "dm-new.test")
        SetOn(sheet, "cboPostmaster", "dmann")
        Answer("MessageBoxForm", Sub(f) Reply(f, DialogResult.Yes))
        Assert.True(sheet.PressOK())
        Assert.Contains("You are about to rename the domain.", Seen())
        Dim mappedPO As String = "", dest As String = ""
        ' The SMTP mapping was moved to the new domain name.
        Assert.True(AddressMap.SMTPMappingExists("dmann@dm-new.test", mappedPO, dest, ""))
    End Sub

    <Fact>
    Public Sub D03_DomainBlacklistIsStoredAndShownAgain()
        ' A domain this one may send to (a restriction entry of the same store), which the blacklist leaves alone.
        Using allowed As New DomainBlacklist With {.Account = PO, .TargetDomainName = "dm-one.test", .BannedDomainName = "friend.example", .Status = BlacklistStatus.ALLOWED}
            allowed.AddBlacklist()
        End Using
        ShowList("Domains", "dm-one.test")
        Dim sheet = OpenSheet("dm-one.test", "Blacklist")
        ' A name that is no domain is refused and the dialog stays open for a good one.
        Dim dialog As Form = Nothing
        Answer("frmDomainAdd", Sub(f)
                                   dialog = f
                                   Fill(f, "txtIP", "not a domain")
                                   Press(f, "cmdOK")
                               End Sub)
        Answer("MessageBoxForm", Sub(f)
                                     Reply(f, DialogResult.OK)
                                     ' After, rather than Later: the message box is still open
                                     ' while this answer runs, and the dialog is refilled once it
                                     ' has gone.
                                     After(dialog, Sub()
                                                       Fill(dialog, "txtIP", "spam-one.example")
                                                       PressToClose(dialog, "cmdOK")
                                                   End Sub)
                                 End Sub)
        PressOn(sheet, "cmdAdd")
        Answer("frmDomainAdd", Sub(f)
                                   Fill(f, "txtIP", "spam-two.example")
                                   Press(f, "cmdOK")
                               End Sub)
        PressOn(sheet, "cmdAdd")
        Assert.True(sheet.PressOK())
        ' The fixture records a form as its type name and caption, so this matches a message box
        ' titled Error.
        Assert.Contains("MessageBoxForm: Error", Seen())

        Dim banned As New List(Of String)
        ' FindFirstBlacklist and FindNextBlacklist return 1 while they find an entry. The loop
        ' puts the same filter values back before each next call, because the previous match has
        ' overwritten the fields.
        Using bl As New DomainBlacklist With {.Account = PO, .TargetDomainName = "dm-one.test", .BannedDomainName = "", .Status = CType(1, BlacklistStatus)}
            If bl.FindFirstBlacklist() = 1 Then
                Do
                    banned.Add(bl.BannedDomainName)
                    bl.Account = PO : bl.TargetDomainName = "dm-one.test" : bl.BannedDomainName = "" : bl.Status = CType(1, BlacklistStatus)
                Loop While bl.FindNextBlacklist() = 1
            End If
        End Using
        ' Only the two banned domains come back, in the order they were added. The seeded entry
        ' below is still there with its ALLOWED status.
        Assert.Equal({"spam-one.example", "spam-two.example"}, banned.ToArray())
        Using allowed As New DomainBlacklist With {.Account = PO, .TargetDomainName = "dm-one.test", .BannedDomainName = "friend.example"}
            Assert.Equal(1, allowed.GetBlacklist())
            Assert.Equal(BlacklistStatus.ALLOWED, allowed.Status)
        End Using

        sheet = OpenSheet("dm-one.test", "Blacklist")
        Assert.Equal({"spam-one.example", "spam-two.example"}, ListItems(sheet, "lstDomains"))
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub D04_DomainRestrictionsAreStoredWhenTheServerUsesThem()
        ShowList("Domains", "dm-two.test")
        ' Without the SMTP connector's "Black List Restrictions" the page is not offered.
        Assert.Throws(Of Xunit.Sdk.XunitException)(Function() OpenSheet("dm-two.test", "DomainRestrictions"))
        ' Turned on only for this test; the Finally block sets it back to 0 for the tests that
        ' follow.
        SetServerValue("Connectors\SMTP", "Black List Restrictions", 1)
        Try
            Dim sheet = OpenSheet("dm-two.test", "DomainRestrictions")
            ' A name that is no domain is refused.
            Answer("InputBox", Sub(f)
                                   Fill(f, "InputText", "bad domain!")
                                   Press(f, "OKButton")
                               End Sub)
            Answer("MessageBoxForm", Sub(f) Reply(f, DialogResult.OK))
            PressOn(sheet, "cmdAdd")
            For Each allowed In {"partner-a.example", "partner-b.example"}
                Answer("InputBox", Sub(f)
                                       Fill(f, "InputText", allowed)
                                       Press(f, "OKButton")
                                   End Sub)
                PressOn(sheet, "cmdAdd")
            Next
            SetOn(sheet, "chkRestrictDomains", True)
            Assert.True(sheet.PressOK())
            Assert.Contains("Invalid Domain", Seen())

            For Each allowed In {"partner-a.example", "partner-b.example"}
                Using bl As New DomainBlacklist With {.Account = PO, .TargetDomainName = "dm-two.test", .BannedDomainName = allowed}
                    Assert.Equal(1, bl.GetBlacklist())
                    Assert.Equal(BlacklistStatus.ALLOWED, bl.Status)
                End Using
            Next
            ' The restriction switch is stored as an extra entry with "*" as its domain and
            ' LIMITDOMAINS as its status.
            Using bl As New DomainBlacklist With {.Account = PO, .TargetDomainName = "dm-two.test", .BannedDomainName = "*"}
                Assert.Equal(1, bl.GetBlacklist())
                Assert.Equal(BlacklistStatus.LIMITDOMAINS, bl.Status)
            End Using

            sheet = OpenSheet("dm-two.test", "DomainRestrictions")
            Assert.Equal({"partner-a.example", "partner-b.example"}, ListItems(sheet, "lstRestrictedDomains"))
            Assert.Equal(True, GetOn(sheet, "chkRestrictDomains"))
            sheet.PressCancel()
        Finally
            SetServerValue("Connectors\SMTP", "Black List Restrictions", 0)
        End Try
    End Sub

    <Fact>
    Public Sub D05_DkimColumnReadsTheDomainKeyFileAndTheKeyToolIsAWindowsProgram()
        ' What the DKIM key tool leaves for a signing domain (DKIM-<domain>.SYS in the configuration directory).
        Dim config = RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia", "Configuration Directory", "", "")
        ' A tab separates the two settings on the single line of the file.
        File.WriteAllText(Path.Combine(config, "DKIM-dm-two.test.SYS"), "TYPE=Options" & vbTab & "SIGN=1" & vbCrLf)
        ShowList("Domains", "dm-one.test")
        ' The file is read when the list is filled, so a refresh is needed, then both rows are
        ' awaited.
        Window.RunVerb(StandardVerbs.Refresh)
        ShowList("Domains", "dm-one.test", "dm-two.test")
        Assert.True(Window.WaitFor(Function() Row("dm-two.test") IsNot Nothing AndAlso Row("dm-one.test") IsNot Nothing, 20000))
        ' Column 3 of the domain list is the DKIM state.
        Assert.Equal("Signing", Row("dm-two.test")(3))
        Assert.Equal("Disabled", Row("dm-one.test")(3))

        Dim sheet = OpenSheet("dm-two.test", "DKIM (DomainKeys)")
        ' The key management tool (MEDKAdmin.exe) is a Windows program, not to be had here.
        Assert.ThrowsAny(Of ComponentModel.Win32Exception)(Sub() PressOn(sheet, "cmdConfigureDKIM"))
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub D06_AutodiscoverProtocolsOfADomainAreStoredAndShownAgain()
        ShowList("Domains", "dm-one.test")
        ' Without this server value the Autodiscover page is not offered on the sheet.
        SetServerValue("Services\HTTPMail", "Autodiscover Customisation Enabled", 1)
        Try
            Dim sheet = OpenSheet("dm-one.test", "Autodiscover")
            ' IMAP is added twice. The second, on port 143, is refused, which is why only that
            ' round queues a message box answer.
            For Each protocol In {New With {.Type = "IMAP", .Port = 993}, New With {.Type = "SMTP", .Port = 587}, New With {.Type = "IMAP", .Port = 143}}
                Answer("UserControlHostForm", Sub(f)
                                                  Dim editor = FindEditor(f)
                                                  editor.ProtocolType = protocol.Type
                                                  editor.Host = "mail.dm-one.test"
                                                  editor.Port = protocol.Port
                                                  ' SSL is chosen only for port 993.
                                                  editor.UseSSL = protocol.Port = 993
                                                  PressText(f, "OK")
                                              End Sub)
                If protocol.Port = 143 Then Answer("MessageBoxForm", Sub(f) Reply(f, DialogResult.OK))
                PressOn(sheet, "AddProtocolButton")
            Next
            Assert.True(sheet.PressOK())
            ' The same protocol a second time is refused.
            Assert.Contains("Duplicate Protocol", Seen())

            Dim stored As New CylaTia.Installation.AutodiscoverCustomisation.AutodiscoverCustomConfiguration("dm-one.test", PO, False)
            stored.Load()
            ' The first IMAP entry is kept: port 993 with SSL.
            Assert.Equal(2, stored.Protocols.Count)
            Dim imap = CType(stored.Protocols("IMAP"), CylaTia.Installation.AutodiscoverCustomisation.Protocol)
            Assert.Equal("mail.dm-one.test", imap.Host)
            Assert.Equal(993, imap.Port)
            Assert.True(imap.UseSSL)
            Assert.Equal(587, CType(stored.Protocols("SMTP"), CylaTia.Installation.AutodiscoverCustomisation.Protocol).Port)

            sheet = OpenSheet("dm-one.test", "Autodiscover")
            ' Sorted before comparing, so the order the page lists them in does not matter.
            Dim shownTypes = Window.Evaluate(Function() CType(OnPage(sheet, "ProtocolsList"), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray())
            Assert.Equal({"IMAP", "SMTP"}, shownTypes)
            sheet.PressCancel()
        Finally
            SetServerValue("Services\HTTPMail", "Autodiscover Customisation Enabled", 0)
        End Try
    End Sub

    ''' <summary>
    ''' Depth first; returns the first protocol editor met in the form, or Nothing.
    ''' </summary>
    Private Shared Function FindEditor(c As Control) As CylaTia.Installation.AutodiscoverCustomisation.ProtocolDetailsControl
        If TypeOf c Is CylaTia.Installation.AutodiscoverCustomisation.ProtocolDetailsControl Then Return CType(c, CylaTia.Installation.AutodiscoverCustomisation.ProtocolDetailsControl)
        For Each child As Control In c.Controls
            Dim found = FindEditor(child)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Shared Sub PressText(c As Control, text As String)
        For Each child As Control In c.Controls
            ' The caption must match exactly, case included.
            If TypeOf child Is Button AndAlso child.Text = text Then
                CType(child, Button).PerformClick()
                Return
            End If
            If child.HasChildren Then PressText(child, text)
        Next
    End Sub

    <Fact>
    Public Sub D07_DomainsAreDisabledEnabledAndDeletedWithTheirAddresses()
        ' Each domain gets one address mapping, so the delete below can be checked to remove it.
        For Each d In {"dm-five.test", "dm-six.test"}
            Using dom As New Domain With {.DomainName = d, .AccountName = PO, .Status = 1}
                dom.AddDomain()
            End Using
            Using map As New AddressMap With {.Account = PO, .SourceAddress = "[SMTP:dmann@" & d & "]", .DestinationAddress = "[SF:" & PO & "/dmann]", .Scope = ""}
                map.AddAddressMap()
            End Using
        Next
        ShowList("Domains", "dm-one.test")
        Window.RunVerb(StandardVerbs.Refresh)
        ' The refresh empties the list and fills it on a worker: the rows are selected once it is done.
        Assert.True(Window.WaitFor(Function() Not Loading(), 20000))
        ShowList("Domains", "dm-five.test", "dm-six.test")

        ' Both rows must be selected for the verbs below to act on two domains.
        Assert.Equal(2, Window.SelectResultItems("dm-five.test", "dm-six.test"))
        ' The status is changed on a worker thread, row by row.
        Assert.True(Window.RunAction("Disable", True))
        Assert.True(Window.WaitFor(Function() Row("dm-five.test")(1) = "Disabled" AndAlso Row("dm-six.test")(1) = "Disabled", 20000))
        Assert.Equal(0, GetDomainRecord("dm-five.test").Status)
        Assert.Equal(0, GetDomainRecord("dm-six.test").Status)
        Assert.Equal(1, Window.SelectResultItems("dm-six.test"))
        Assert.True(Window.RunAction("Enable", True))
        Assert.True(Window.WaitFor(Function() Row("dm-six.test")(1) = "Enabled", 20000))
        Assert.Equal(1, GetDomainRecord("dm-six.test").Status)

        ' Answering No to the confirmation keeps them.
        Assert.Equal(2, Window.SelectResultItems("dm-five.test", "dm-six.test"))
        ' The confirmation uses the console's own message box, which the fixture answers through
        ' its hook, so no queued answer is needed. The Finally block restores Yes for later tests.
        Console.MessageBoxAnswer = DialogResult.No
        Try
            Assert.True(Window.RunVerb(StandardVerbs.Delete, True))
        Finally
            Console.MessageBoxAnswer = DialogResult.Yes
        End Try
        Dim owner As String = ""
        Assert.True(Domain.DomainExists("dm-five.test", owner, ""))
        Assert.True(Window.RunVerb(StandardVerbs.Delete, True))
        ' Entries from the hook are recorded with the prefix "MessageBox: ". The count in the text
        ' shows that both selected rows were acted on.
        Assert.Contains("MessageBox: Are you sure you wish to delete the 2 selected domains?", Seen())

        Dim mappedPO As String = "", dest As String = ""
        For Each d In {"dm-five.test", "dm-six.test"}
            Assert.False(Domain.DomainExists(d, owner, ""))
            Assert.False(AddressMap.SMTPMappingExists("dmann@" & d, mappedPO, dest, ""))
        Next
        ' The domain that was not selected must survive, shown by either its mapping or its
        ' record.
        Assert.True(AddressMap.SMTPMappingExists("dmann@dm-one.test", mappedPO, dest, "") OrElse Domain.DomainExists("dm-one.test", owner, ""))
        Assert.DoesNotContain("dm-five.test", Window.GetResultItems())
        Assert.DoesNotContain("dm-six.test", Window.GetResultItems())
    End Sub

    <Fact>
    Public Sub M02_GeneralPageStoresQuotaRightsAndPassword()
        ShowList("Mailboxes", "dmann")
        Dim sheet = OpenSheet("dmann", "General")
        SetOn(sheet, "chkLimited", True)
        ' The limit is typed as text, and the record below holds it as the number 5000.
        SetOn(sheet, "txtMaxSize", "5000")
        SetOn(sheet, "cboType", "ADMIN")
        ' An empty password is refused.
        SetOn(sheet, "txtPassword", "")
        Assert.False(sheet.PressOK())
        SetOn(sheet, "txtPassword", "Changed-90")
        Assert.True(sheet.PressOK())
        Assert.DoesNotContain("MessageBox", Seen())

        Assert.Equal(5000, MailboxRecord("dmann").Limit)
        Dim login = LoginRecord("dmann")
        Assert.Equal("ADMIN", login.Rights)
        ' The password is read back as entered.
        Assert.Equal("Changed-90", login.Password)

        sheet = OpenSheet("dmann", "General")
        Assert.Equal(True, GetOn(sheet, "chkLimited"))
        Assert.Equal("5000", GetOn(sheet, "txtMaxSize"))
        Assert.Equal("ADMIN", GetOn(sheet, "cboType"))
        Assert.Equal("Changed-90", GetOn(sheet, "txtPassword"))
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub M03_AddressesAndDisplayNameAreStoredAndShownAgain()
        ShowList("Mailboxes", "dmben")
        Dim sheet = OpenSheet("dmben", "Addresses")
        ' An address without a name is refused and the dialog stays open for a good one.
        Dim dialog As Form = Nothing
        ' OK is pressed on an empty dialog to bring up the message checked below.
        Answer("frmMapping", Sub(f)
                                 dialog = f
                                 Press(f, "cmdOK")
                             End Sub)
        Answer("MessageBoxForm", Sub(f)
                                     ' Note keeps the message box text for MessageTexts and
                                     ' answers OK.
                                     Note(f, DialogResult.OK)
                                     After(dialog, Sub()
                                                       ' The host list is set by the domain's name.
                                                       Fill(dialog, "lstHosts", "dm-two.test")
                                                       Fill(dialog, "txtEmail", "ben.alias")
                                                       PressToClose(dialog, "cmdOK")
                                                   End Sub)
                                 End Sub)
        PressOn(sheet, "cmdAddMapping")
        Answer("frmMapping", Sub(f)
                                 Fill(f, "lstHosts", "dm-one.test")
                                 Fill(f, "txtEmail", "benny")
                                 Press(f, "cmdOK")
                             End Sub)
        PressOn(sheet, "cmdAddMapping")
        SetOn(sheet, "txtFriendlyName", "Ben Example")
        SetOn(sheet, "cboDefaultAddress", "ben.alias@dm-two.test")
        Assert.True(sheet.PressOK())
        ' Seen is called for its checks; the texts themselves come from Note.
        Seen()
        Assert.Contains("You need to enter an email name", MessageTexts())

        Dim mappedPO As String = "", dest As String = ""
        For Each address In {"ben.alias@dm-two.test", "benny@dm-one.test"}
            Assert.True(AddressMap.SMTPMappingExists(address, mappedPO, dest, ""))
            Assert.Equal("[SF:" & PO & "/dmben]", dest)
        Next
        Assert.Equal("ben.alias@dm-two.test", MailboxOption("dmben", "DefaultAddress"))

        sheet = OpenSheet("dmben", "Addresses")
        Dim shown = ListItems(sheet, "lstMappings")
        Assert.Contains("ben.alias@dm-two.test", shown)
        Assert.Contains("benny@dm-one.test", shown)
        Assert.Equal("Ben Example", GetOn(sheet, "txtFriendlyName"))
        Assert.Equal("ben.alias@dm-two.test", GetOn(sheet, "cboDefaultAddress"))
        sheet.PressCancel()
        ' The list shows the display name.
        Window.RunVerb(StandardVerbs.Refresh)
        ' Column 5 of the mailbox list shows the display name, read after a refresh.
        Assert.True(Window.WaitFor(Function() Row("dmben") IsNot Nothing AndAlso Row("dmben")(5) = "Ben Example", 20000))
    End Sub

    <Fact>
    Public Sub M04_RedirectionIsStoredAndShownAgain()
        ShowList("Mailboxes", "dmann")
        Dim sheet = OpenSheet("dmann", "Redirection")
        SetOn(sheet, "chkRedirect", True)
        ' Redirecting to nobody is refused.
        Assert.False(sheet.PressOK())
        For Each target In {"ann.home@example.org", "ann.work@example.net"}
            Answer("frmRedirectionAddress", Sub(f)
                                                Fill(f, "txtAddress", target)
                                                Press(f, "cmdOK")
                                            End Sub)
            PressOn(sheet, "cmdAdd")
        Next
        SetOn(sheet, "chkKeepCopy", True)
        Assert.True(sheet.PressOK())
        Assert.DoesNotContain("MessageBox", Seen())

        Dim m = MailboxRecord("dmann")
        ' Status 2 goes with redirecting while keeping a copy. The addresses are stored as
        ' [SMTP:...] joined by semicolons, in the order they were added.
        Assert.Equal(2, m.RedirectStatus)
        Assert.Equal("[SMTP:ann.home@example.org];[SMTP:ann.work@example.net]", m.RedirectAddress)

        sheet = OpenSheet("dmann", "Redirection")
        Assert.Equal({"ann.home@example.org", "ann.work@example.net"}, ListItems(sheet, "lstRedirections"))
        Assert.Equal(True, GetOn(sheet, "chkKeepCopy"))
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub M05_AutoresponderIsStoredAndShownAgain()
        ShowList("Mailboxes", "dmben")
        Dim sheet = OpenSheet("dmben", "Actions")
        SetOn(sheet, "chkAutoRespond", True)
        SetOn(sheet, "txtSubject", "Away this week")
        SetOn(sheet, "txtMessage", "Back on Monday." & vbCrLf & "Ben")
        ' A delivery program switched on without a program is refused.
        SetOn(sheet, "chkPickup", True)
        Assert.False(sheet.PressOK())
        SetOn(sheet, "chkPickup", False)
        ' The Postoffice connector has autoresponders off, which the page warns of.
        Answer("MessageBoxForm", Sub(f) Note(f, DialogResult.OK))
        Assert.True(sheet.PressOK())
        Seen()
        Assert.Contains("autoresponder are disabled on the Postoffice Connector", MessageTexts())

        ' Both AUTORESPOND.CFG and AUTORESPOND.CF_ are written; the subject and message text are
        ' read from the latter.
        Assert.True(File.Exists(MailFolder("dmben", "AUTORESPOND.CFG")))
        Dim stored = File.ReadAllText(MailFolder("dmben", "AUTORESPOND.CF_"))
        Assert.Contains("Subject: Away this week", stored)
        Assert.Contains("Back on Monday.", stored)
        ' With the delivery program switched back off, the drop event option is stored as "0".
        Assert.Equal("0", MailboxOption("dmben", "MailBox-DropEventStatus"))

        sheet = OpenSheet("dmben", "Actions")
        Assert.Equal(True, GetOn(sheet, "chkAutoRespond"))
        Assert.Equal("Away this week", GetOn(sheet, "txtSubject"))
        Assert.StartsWith("Back on Monday." & vbCrLf & "Ben", CStr(GetOn(sheet, "txtMessage")))
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub M06_MessagesAreListedForwardedAndDeleted()
        NewMailbox("dmivy")
        NewMailbox("dmjon")
        Deliver("dmivy", "inbox", 2, 1024)
        Deliver("dmjon", "inbox", 3, 1024)
        ShowList("Mailboxes", "dmivy", "dmjon")
        Dim sheet = OpenSheet("dmivy", "Messages")
        ' Both delivered messages are listed before the forward.
        Assert.Equal(2, Window.Evaluate(Function() CType(OnPage(sheet, "MessagesList"), ListView).Items.Count))
        ' A sender that is no address is refused; then both messages go to the queue and leave the inbox.
        Dim dialog As Form = Nothing
        Answer("frmForwardMail", Sub(f)
                                     dialog = f
                                     Fill(f, "txtFrom", "nobody")
                                     Fill(f, "txtTo", "ivy.new@example.org")
                                     ' Ticking chkDelete makes the forward remove the messages
                                     ' from the inbox.
                                     Fill(f, "chkDelete", True)
                                     Press(f, "cmdForward")
                                 End Sub)
        Answer("MessageBoxForm", Sub(f)
                                     Note(f, DialogResult.OK)
                                     After(dialog, Sub()
                                                       Fill(dialog, "txtFrom", "admin@dm-one.test")
                                                       PressToClose(dialog, "cmdForward")
                                                   End Sub)
                                 End Sub)
        PressOn(sheet, "cmdForward")
        Assert.Equal(0, Window.Evaluate(Function() CType(OnPage(sheet, "MessagesList"), ListView).Items.Count))
        sheet.PressCancel()
        Seen()
        Assert.Equal("You need to enter a valid from address.", MessageTexts())
        Assert.Empty(IO.Directory.GetFiles(MailFolder("dmivy", "inbox"), "*.MAI"))
        Dim queue = Path.Combine(RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia\Connectors", "Connector Root Directory", "", ""), "SF", "inbound")
        ' Only the command files naming this recipient are counted, since the queue may hold
        ' others. Each one must have a message file of the same name in the messages subfolder.
        Dim commands = IO.Directory.GetFiles(queue, "*.MAI").Where(Function(c) File.ReadAllText(c).Contains("Recipients=[SMTP:ivy.new@example.org]")).ToArray()
        Assert.Equal(2, commands.Length)
        For Each c In commands
            Assert.True(File.Exists(Path.Combine(queue, "messages", Path.GetFileName(c))))
        Next

        ' Deleting every inbox message of the other mailbox (General page).
        sheet = OpenSheet("dmjon", "General")
        Answer("frmDeleteMessages", Sub(f)
                                        ' The option for deleting all messages is chosen; the
                                        ' message box that follows is noted and answered OK.
                                        Fill(f, "optDeleteAll", True)
                                        Press(f, "cmdDelete")
                                    End Sub)
        Answer("MessageBoxForm", Sub(f) Note(f, DialogResult.OK))
        PressOn(sheet, "cmdDeleteMessages")
        sheet.PressCancel()
        Seen()
        Assert.Equal("Messages have been deleted from the Inbox.", MessageTexts())
        Assert.Empty(IO.Directory.GetFiles(MailFolder("dmjon", "inbox"), "*.MAI"))
    End Sub

    ' M07 POP retrieval, M08 filters, M09 WebMail, M10 services and restrictions, M11 contact details and
    ' M12 spam options are pages of Professional or Enterprise editions: on this Standard server the
    ' edition check leaves them out and the other pages work.
    <Theory>
    <InlineData("POP Retrieval")>
    <InlineData("Filters")>
    <InlineData("Web Mail")>
    <InlineData("Services")>
    <InlineData("Restrictions")>
    <InlineData("Contact Details")>
    <InlineData("Spam")>
    Public Sub M07_M12_PagesOfHigherEditionsAreLeftOut(page As String)
        ShowList("Mailboxes", "dmann")
        Assert.Equal(1, Window.SelectResultItems("dmann"))
        Dim sheet = Window.OpenPropertySheet(True)
        ' The titles are read in page order, and the sheet is cancelled before asserting.
        Dim titles = Enumerable.Range(0, sheet.PageCount).Select(Function(i) sheet.GetPage(i).Title).ToArray()
        sheet.PressCancel()
        ' Exactly these five pages, in this order, make up the mailbox sheet on this server.
        Assert.Equal({"General", "Addresses", "Redirection", "Actions", "Messages"}, titles)
        Assert.DoesNotContain(page, titles)
        Assert.Equal(CylaTiaEdition.Standard, modLicense.GetCylaTiaEdition(""))
    End Sub

    <Fact>
    Public Sub M13_MailboxesAreDisabledAndEnabledWithTheirLogins()
        NewMailbox("dmeve")
        NewMailbox("dmfred")
        ShowList("Mailboxes", "dmeve", "dmfred")
        Assert.Equal(2, Window.SelectResultItems("dmeve", "dmfred"))
        ' The status is changed on a worker thread, row by row.
        Assert.True(Window.RunAction("Disable", True))
        ' Column 3 of the mailbox list is the status.
        Assert.True(Window.WaitFor(Function() Row("dmeve")(3) = "Disabled" AndAlso Row("dmfred")(3) = "Disabled", 20000))
        For Each m In {"dmeve", "dmfred"}
            Assert.Equal(0, MailboxRecord(m).Status)
            ' Disabling a mailbox also disables its login.
            Assert.Equal(0, LoginRecord(m).Status)
        Next
        Assert.Equal(1, Window.SelectResultItems("dmfred"))
        Assert.True(Window.RunAction("Enable", True))
        Assert.True(Window.WaitFor(Function() Row("dmfred")(3) = "Enabled", 20000))
        Assert.Equal(1, MailboxRecord("dmfred").Status)
        Assert.Equal(1, LoginRecord("dmfred").Status)
        ' The mailbox not selected for Enable stays disabled.
        Assert.Equal(0, MailboxRecord("dmeve").Status)
        Assert.DoesNotContain("MessageBox", Seen())
    End Sub

    <Fact>
    Public Sub M14_MailboxesAreDeletedWithLoginsAddressesAndMail()
        NewMailbox("dmgus")
        NewMailbox("dmhal")
        For Each m In {"dmgus", "dmhal"}
            ' Each mailbox gets an address mapping and one message, so the delete can be checked
            ' against the mapping, the login and the mail folder.
            Using map As New AddressMap With {.Account = PO, .SourceAddress = "[SMTP:" & m & "@dm-two.test]", .DestinationAddress = "[SF:" & PO & "/" & m & "]", .Scope = ""}
                map.AddAddressMap()
            End Using
            Deliver(m, "inbox", 1, 1024)
        Next
        ShowList("Mailboxes", "dmgus", "dmhal")
        Assert.Equal(2, Window.SelectResultItems("dmgus", "dmhal"))
        ' Answering No to the confirmation keeps them.
        Console.MessageBoxAnswer = DialogResult.No
        Try
            Assert.True(Window.RunVerb(StandardVerbs.Delete, True))
        Finally
            Console.MessageBoxAnswer = DialogResult.Yes
        End Try
        Assert.True(CylaTia.Administration.Mailbox.MailboxExists(PO, "dmgus", ""))
        Assert.True(Window.RunVerb(StandardVerbs.Delete, True))
        ' The hook's record counts the two selected mailboxes, which shows the second Delete acted
        ' on both.
        Assert.Contains("MessageBox: Are you sure you wish to delete the 2 selected mailboxes?", Seen())

        Dim mappedPO As String = "", dest As String = ""
        For Each m In {"dmgus", "dmhal"}
            Assert.False(CylaTia.Administration.Mailbox.MailboxExists(PO, m, ""))
            Assert.Null(LoginRecord(m))
            Assert.False(AddressMap.SMTPMappingExists(m & "@dm-two.test", mappedPO, dest, ""))
            ' The mailbox's whole folder under mailroot is removed, not only its messages.
            Assert.False(IO.Directory.Exists(MailFolder(m)))
            Assert.DoesNotContain(m, Window.GetResultItems())
        Next
        ' A mailbox that was not selected is kept.
        Assert.True(CylaTia.Administration.Mailbox.MailboxExists(PO, "dmann", ""))
    End Sub

    <Fact>
    Public Sub M15_ViewInExplorerStopsAtTheWindowsProgram()
        ShowList("Mailboxes", "dmann")
        Assert.Equal(1, Window.SelectResultItems("dmann"))
        ' Explorer is a Windows program, not to be had here: the console says so.
        Answer("MessageBoxForm", Sub(f) Note(f, DialogResult.OK))
        Assert.True(Window.RunAction("View in Explorer...", True))
        Seen()
        Assert.StartsWith("Could not open Explorer at users mailbox.", MessageTexts())
        ' The failed launch leaves the mailbox folder in place.
        Assert.True(IO.Directory.Exists(MailFolder("dmann")))
    End Sub

    <Fact>
    Public Sub M16_MailboxListShowsDiskUsageAndInboxCounts()
        NewMailbox("dmkim")
        NewMailbox("dmlee")
        Deliver("dmkim", "inbox", 3, 2048)
        ' The Sent Items message counts toward disk use but not toward the inbox count in column
        ' 2.
        Deliver("dmkim", "Sent Items", 1, 1024)
        Deliver("dmlee", "inbox", 1, 4096)
        ShowList("Mailboxes", "dmkim", "dmlee")
        Window.RunVerb(StandardVerbs.Refresh)
        ' The refresh fills the list on a worker, so the counts are awaited before the rows are
        ' compared.
        Assert.True(Window.WaitFor(Function() Row("dmkim") IsNot Nothing AndAlso Row("dmkim")(2) = "3" AndAlso Row("dmlee") IsNot Nothing AndAlso Row("dmlee")(2) = "1", 20000))
        ' Disk usage in kilobytes of all mail (*.MAI) of the mailbox; messages in its inbox.
        Assert.Equal({"dmkim", "7", "3", "Enabled"}, Row("dmkim").Take(4).ToArray())
        Assert.Equal({"dmlee", "4", "1", "Enabled"}, Row("dmlee").Take(4).ToArray())
        Dim limit = MailboxRecord("dmkim").Limit
        ' Column 4 shows the limit, with -1 shown as "Unlimited".
        Assert.Equal(If(limit = -1, "Unlimited", CStr(limit)), Row("dmkim")(4))
    End Sub

End Class
