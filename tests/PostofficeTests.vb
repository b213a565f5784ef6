' Jobs on postoffices (P01, P03-P15, P18, P19): the Post Offices node, its list and each postoffice's node.
Imports System.IO
Imports CylaTia.Administration
Imports CylaTia.Administration.Console
Imports MmcHost

''' <summary>
''' The xUnit collection "Console" runs its test classes one at a time, so these tests never drive
''' the shared console window at the same moment as another class in that collection.
''' </summary>
<Collection("Console")>
Public Class PostofficeTests
    ''' <summary>
    ''' Console is the shared fixture handed in by xUnit, and Window is the fixture's console
    ''' window, kept in a field so the tests and helpers can reach it directly.
    ''' </summary>
    Private ReadOnly Console As ConsoleFixture
    Private ReadOnly Window As ConsoleWindow
    ''' <summary>
    ''' Both folders are read from the registry once, when the class is first used. The assertions
    ''' read the tab-separated tables under ConfigDir and the inbox folders under MailRoot, so these
    ''' values must point at the same installation the console writes to.
    ''' </summary>
    Private Shared ReadOnly ConfigDir As String = RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia", "Configuration Directory", "", "")
    Private Shared ReadOnly MailRoot As String = RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia", "Mail Root", "", "")

    ''' <summary>
    ''' xUnit builds a new instance for each test. Taking the dialogs here throws away whatever
    ''' earlier tests left in the record, so the Console.TakeDialogs calls later in a test see only
    ''' that test's dialogs.
    ''' </summary>
    Public Sub New(fixture As ConsoleFixture)
        Console = fixture
        Window = fixture.Window
        Console.TakeDialogs()
    End Sub

#Region "Helpers"
    ' Runs an action (of the node, or of the list's selection) with handler filling the dialogs it opens;
    ' returns the dialogs seen that handler left alone (message boxes, errors).
    Private Function RunAction(action As String, handler As Func(Of Form, Boolean), Optional onSelection As Boolean = False) As String()
        ' handled holds a "type name: caption" entry for each form the handler took. texts holds
        ' the bodies of message boxes it left alone, each as a "Text: " entry. Tests can then
        ' match words from a box's body as well as its caption.
        Dim handled As New List(Of String), texts As New List(Of String)
        Console.OnDialog = Function(f)
                               ' Mono's finalizer of a dialog left undisposed fails once the console is gone.
                               GC.SuppressFinalize(f)
                               ' When handler declines a form, a message box's body is added to
                               ' texts. Other declined forms add nothing here and show up only
                               ' through the fixture's own record.
                               If Not handler(f) Then
                                   If IsMessageBox(f) Then texts.Add("Text: " & MessageBoxText(f))
                                   Return False
                               End If
                               ' This entry becomes a prefix: the filter on the last line drops
                               ' every recorded dialog that starts with it.
                               handled.Add(f.GetType().Name & ": " & f.Text)
                               Return True
                           End Function
        ' The Finally clears OnDialog even when the assertion fails, so this handler cannot go on
        ' filling dialogs opened by later actions or tests.
        Try
            ' With onSelection True, the action runs on the rows selected in the result list
            ' rather than on the selected node. The action name is the assertion message, so a
            ' failure names the action that could not run.
            Assert.True(Window.RunAction(action, onSelection), action)
        Finally
            Console.OnDialog = Nothing
        End Try
        ' Recorded entries that begin with a handled prefix are removed, and then the message-box
        ' texts are appended. Example: record {"A: x", "B: y"} with handled {"A: x"} and one
        ' declined box leaves {"B: y", "Text: ..."}. A recorded entry whose caption merely begins
        ' with a handled caption is dropped as well.
        Return Console.TakeDialogs().Where(Function(d) Not handled.Any(Function(h) d.StartsWith(h))).Concat(texts).ToArray()
    End Function

    ''' <summary>
    ''' Only a form whose type name is exactly this counts as a message box. Forms such as
    ''' frmMsgBoxDetails do not count, so their bodies never become "Text: " entries.
    ''' </summary>
    Private Shared Function IsMessageBox(f As Form) As Boolean
        Return f.GetType().Name = "MessageBoxForm"
    End Function

    ' The text of a WinForms message box (Mono keeps it in the form's msgbox_text).
    Private Shared Function MessageBoxText(f As Form) As String
        ' The field is private, so it is looked up by reflection. If the runtime has no such
        ' field, the text is empty and the entry reads "Text: " with nothing after it.
        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Return If(field Is Nothing, "", CStr(field.GetValue(f)))
    End Function

    ' Sets a dialog's controls (name, value pairs), then (once the watch that offered it has returned)
    ' presses button; a dialog still open after the press (its input refused) is cancelled.
    Private Shared Function Fill(f As Form, button As String, ParamArray values As Object()) As Boolean
        ' values must hold name, value pairs, so its length has to be even. Each name is looked up
        ' among the form's controls, and its value is set before any button is pressed.
        For i = 0 To values.Length - 1 Step 2
            ControlValues.SetValue(ControlValues.FindControl(f, CStr(values(i))), values(i + 1))
        Next
        ' BeginInvoke queues the press on the form's thread to run after this callback has
        ' returned. The form is therefore fully offered before its button is pressed.
        f.BeginInvoke(New System.Action(Sub()
                                            ControlValues.Press(ControlValues.FindControl(f, button))
                                            ' A dialog that refused its input stays visible after
                                            ' the press. Setting Cancel and closing it ends the
                                            ' dialog so the action can finish, and the refusal's
                                            ' own message stays in the record. The rules test
                                            ' relies on this for its "Invalid Data" cases.
                                            If f.Visible Then f.DialogResult = DialogResult.Cancel : f.Close()
                                        End Sub))
        ' Returning True marks the form as handled even when it was cancelled afterwards, so its
        ' own entry is filtered out of RunAction's result.
        Return True
    End Function

    ' A handler for the one dialog of type typeName, filled and pressed as Fill does.
    Private Shared Function Dialog(typeName As String, button As String, ParamArray values As Object()) As Func(Of Form, Boolean)
        ' AndAlso skips Fill for forms of other types, and those forms are declined and reach the
        ' result. Every form of typeName that the action opens gets the same values and button.
        Return Function(f) f.GetType().Name = typeName AndAlso Fill(f, button, values)
    End Function

    ' The dialogs seen as one text, each with its caption and text.
    Private Shared Function DialogText(dialogs As String()) As String
        ' Joining all entries lets one Assert.Contains find a phrase in any entry. A phrase could
        ' also match across the " | " between two entries.
        Return String.Join(" | ", dialogs)
    End Function

    ' Creates a postoffice as a user does: Post Offices > "Create Postoffice...", name and password, OK.
    Private Function CreatePostoffice(name As String, password As String, Optional confirm As String = Nothing) As String()
        ' The Post Offices node is selected first so the action runs there. confirm defaults to
        ' password, so matching fields need only one argument; passing a different confirm
        ' produces a mismatch.
        Window.SelectNode("Messaging Manager", "Post Offices")
        Return RunAction("Create Postoffice...",
                         Dialog("NewItem", "OKButton", "txtPostOffice", name, "txtPassword", password, "txtConfirmPassword", If(confirm, password)))
    End Function

    ' Creates a mailbox as a user does: the postoffice's "Create Mailbox...", name and password, OK.
    Private Sub CreateMailbox(postoffice As String, name As String, password As String)
        ' The empty result means no dialog was left unhandled. The mailbox is then checked in the
        ' postoffice's table on disk, not just in the console.
        SelectPostoffice(postoffice)
        Assert.Empty(RunAction("Create Mailbox...", Dialog("NewItem", "OKButton", "MailboxNameInput", name, "PasswordInput", password)))
        Assert.Contains(name, MailboxNames(postoffice))
    End Sub

    ''' <summary>
    ''' The node path from the tree's root down to one postoffice, used to wait for, select and find
    ''' its node.
    ''' </summary>
    Private Function PostofficeNodePath(name As String) As String()
        Return {"Messaging Manager", "Post Offices", name}
    End Function

    Private Sub SelectPostoffice(name As String)
        ' The node is waited for before selecting, since a postoffice's node can appear in the
        ' tree only after the create action has returned.
        Assert.NotNull(Window.WaitForNode(10000, PostofficeNodePath(name)))
        Window.SelectNode(PostofficeNodePath(name))
    End Sub

    ' Shows the Post Offices list and waits until it holds every one of names.
    Private Sub ShowList(ParamArray names As String())
        Window.SelectNode("Messaging Manager", "Post Offices")
        ' The wait passes once each name is present. Other rows, such as postoffices made by
        ' earlier tests, do not matter.
        Assert.True(Window.WaitFor(Function() names.All(Function(n) Window.GetResultItems().Contains(n))), "list")
    End Sub

    ' The Status column of the list's row for name.
    Private Function ListStatus(name As String) As String
        ' The lookup runs through Window.Evaluate and searches the first ListView found under the
        ' window's current control.
        Return Window.Evaluate(Function()
                                   Dim lv = FindList(Window.CurrentControl)
                                   ' In virtual mode, the row count comes from VirtualListSize
                                   ' instead of the Items collection.
                                   Dim count = If(lv.VirtualMode, lv.VirtualListSize, lv.Items.Count)
                                   For i = 0 To count - 1
                                       ' The match is exact on the first column, and SubItems(1)
                                       ' is the second column. When no row matches, Nothing is
                                       ' returned, so a WaitFor comparing with "Disabled" keeps
                                       ' polling.
                                       If lv.Items(i).Text = name Then Return lv.Items(i).SubItems(1).Text
                                   Next
                                   Return Nothing
                               End Function)
    End Function

    Private Shared Function FindList(root As Control) As ListView
        ' The search is depth-first in control order and returns the first ListView found, or
        ' Nothing when the tree has none.
        If TypeOf root Is ListView Then Return CType(root, ListView)
        Return root.Controls.Cast(Of Control)().Select(Function(c) FindList(c)).FirstOrDefault(Function(l) l IsNot Nothing)
    End Function

    Private Shared Function PostofficeRow(name As String) As String
        ' The table is re-read on every call. A row matches only when its first tab field equals
        ' name, so "poRules" never matches "poRulesOther". The whole line is returned, or Nothing
        ' when there is no such row.
        Return File.ReadAllLines(Path.Combine(ConfigDir, "POSTOFFICES.TAB")).FirstOrDefault(Function(l) l.Split(ControlChars.Tab)(0) = name)
    End Function

    Private Shared Function MailboxNames(postoffice As String) As String()
        ' A postoffice without a mailbox table yields an empty array instead of an exception. This
        ' covers one that was never created or was deleted.
        Dim table = Path.Combine(ConfigDir, "postoffices", postoffice, "MAILBOXES.TAB")
        If Not File.Exists(table) Then Return {}
        ' Only the first tab field of each row is kept, in file order.
        Return File.ReadAllLines(table).Select(Function(l) l.Split(ControlChars.Tab)(0)).ToArray()
    End Function

    Private Shared Function PostofficeOption(postoffice As String, name As String) As String
        Using o As New SystemOption
            o.Host = ""
            o.SetHost()
            o.Scope = SystemOption.ConfigScope.Postoffice
            o.Query = postoffice
            o.ValueName = name
            o.GetOption()
            Return o.Value
        End Using
    End Function

    Private Shared Function Inbox(postoffice As String, mailbox As String) As String
        ' The inbox is <MailRoot>\<postoffice>\mailroot\<mailbox>\inbox. The tests drop .MAI files
        ' here and check that they are gone.
        Return Path.Combine(MailRoot, postoffice, "mailroot", mailbox, "inbox")
    End Function

    ' Opens the selected postoffice's property sheet on the page titled title (Nothing when absent).
    Private Function OpenPage(title As String, Optional onSelection As Boolean = False) As PropertySheetDialog
        ' The sheet is returned with the matching page selected and still open, and the caller
        ' must press OK or Cancel. When no page has the title, the sheet is cancelled so it is not
        ' left open.
        Dim sheet = Window.OpenPropertySheet(onSelection)
        Assert.NotNull(sheet)
        For i = 0 To sheet.PageCount - 1
            If sheet.GetPage(i).Title = title Then
                Assert.True(sheet.SelectPage(i))
                Return sheet
            End If
        Next
        sheet.PressCancel()
        Return Nothing
    End Function

    Private Function PageTitles() As String()
        Dim sheet = Window.OpenPropertySheet()
        ' The titles are collected before Cancel closes the sheet. Only the pages the sheet
        ' actually shows are listed.
        Dim titles = Enumerable.Range(0, sheet.PageCount).Select(Function(i) sheet.GetPage(i).Title).ToArray()
        sheet.PressCancel()
        Return titles
    End Function
#End Region

    <Fact>
    Public Sub P01_CreatePostofficesWithTheirPostmaster()
        ' The empty results mean both creations ran without any unhandled dialog.
        Assert.Empty(CreatePostoffice("poCreateA", "Secret-1"))
        Assert.Empty(CreatePostoffice("poCreateB", "Secret-2"))

        ' The row is name, the same name again, then "1". P06 shows that the last field turns to
        ' "0" when the postoffice is disabled.
        Assert.Equal("poCreateA" & vbTab & "poCreateA" & vbTab & "1", PostofficeRow("poCreateA"))
        Assert.NotNull(PostofficeRow("poCreateB"))
        ' Creation also makes a postmaster mailbox, its inbox folder, and an AUTH.TAB entry
        ' beginning "postmaster@<postoffice>" followed by a tab.
        Assert.Equal({"postmaster"}, MailboxNames("poCreateB"))
        Assert.True(IO.Directory.Exists(Inbox("poCreateB", "postmaster")))
        Assert.Contains("postmaster@poCreateB" & vbTab, File.ReadAllText(Path.Combine(ConfigDir, "AUTH.TAB")))
        ShowList("poCreateA", "poCreateB")
        Assert.NotNull(Window.WaitForNode(10000, PostofficeNodePath("poCreateB")))
    End Sub

    <Fact>
    Public Sub P03_ImportPostofficesFromAFile()
        Dim file = Path.GetTempFileName()
        ' Each line is a name, optionally followed by a comma and a password. The second line has
        ' no password and is still imported.
        IO.File.WriteAllLines(file, {"poImportA,Secret-3", "poImportB"})
        Window.SelectNode("Messaging Manager", "Post Offices")
        Assert.Empty(RunAction("Import Postoffices...", Dialog("ImportPostoffices", "ImportButton", "ImportFilePath", file)))

        ' Both rows exist, and the second postoffice got its postmaster mailbox just as one
        ' created by hand does.
        Assert.NotNull(PostofficeRow("poImportA"))
        Assert.NotNull(PostofficeRow("poImportB"))
        Assert.Equal({"postmaster"}, MailboxNames("poImportB"))
        Assert.NotNull(Window.WaitForNode(10000, PostofficeNodePath("poImportA")))
        ShowList("poImportA", "poImportB")
    End Sub

    <Fact>
    Public Sub P03_ImportWithProvisioningReportsAPostofficeThatFailedAsAnError()
        ' The second line's domain is taken by the first, so the mandatory provisioner fails for it.
        Dim file = Path.GetTempFileName()
        IO.File.WriteAllLines(file, {"poProvA,provtaken.test,Secret-24", "poProvB,provtaken.test,Secret-24"})
        ' Provisioning is switched on for this test only.
        CylaTia.Provision.modProvision.SetUseProvisioning(True)
        CylaTia.Provision.modProvision.UseProvisioning(True)
        Try
            Window.SelectNode("Messaging Manager", "Post Offices")
            Dim seen = RunAction("Import Postoffices...", Dialog("ImportPostoffices", "ImportButton", "ImportFilePath", file))
            ' The failure shows as a details box whose entry starts "frmMsgBoxDetails: Error " and
            ' carries the summary phrase.
            Assert.Contains(seen, Function(d) d.StartsWith("frmMsgBoxDetails: Error ") AndAlso d.Contains("The operation completed with errors."))
        Finally
            ' The Finally switches provisioning back off, so later tests in the shared console
            ' create postoffices without it, whether or not the assertion held.
            CylaTia.Provision.modProvision.SetUseProvisioning(False)
            CylaTia.Provision.modProvision.UseProvisioning(True)
        End Try
    End Sub

    <Fact>
    Public Sub P04_ImportUsersFromATextFile()
        Assert.Empty(CreatePostoffice("poUsers", "Secret-4"))
        Dim file = Path.GetTempFileName()
        ' Each line is address, password, quota and full name. Bob's quota is left empty, and the
        ' third line has no "@" at all.
        IO.File.WriteAllLines(file, {"alice@users.test,Pass-11,2048,Alice Able", "bob@users.test,Pass-12,,Bob Baker", "not an address"})
        SelectPostoffice("poUsers")
        Dim seen = RunAction("Import Users...", Dialog("frmImportTXTUsers", "cmdImport", "txtFile", file, "_optPassword_0", True, "_optQuota_0", True))

        ' The line that is no address is reported; the others become mailboxes with a domain and addresses.
        Assert.Contains("One or more email addresses were invalid", DialogText(seen))
        ' The names are sorted because the table's row order is not part of what is checked.
        Assert.Equal({"alice", "bob", "postmaster"}, MailboxNames("poUsers").OrderBy(Function(n) n).ToArray())
        Dim po As String = Nothing
        ' DomainExists returns the owning postoffice through its ByRef argument, and
        ' SMTPMappingExists does the same for postoffice and mailbox.
        Assert.True(Domain.DomainExists("users.test", po, ""))
        Assert.Equal("poUsers", po)
        Dim mapPo As String = Nothing, mapMailbox As String = Nothing
        Assert.True(AddressMap.SMTPMappingExists("bob@users.test", mapPo, mapMailbox, ""))
        Assert.Equal("poUsers", mapPo)

        ' From Post Offices, each address goes to the postoffice named after its domain, made when missing.
        IO.File.WriteAllLines(file, {"hal@imp-one.test,Pass-13", "ivy@imp-two.test,Pass-14"})
        Window.SelectNode("Messaging Manager", "Post Offices")
        ' The postoffices made this way hold only the imported mailbox (exactly {"hal"}), with no
        ' postmaster, unlike those from Create Postoffice.
        seen = RunAction("Import Users...", Dialog("frmImportTXTUsers", "cmdImport", "txtFile", file, "_optPassword_0", True, "_optQuota_1", True))
        Assert.Contains("Mailboxes created.", DialogText(seen))
        Assert.Equal({"hal"}, MailboxNames("imp-one.test"))
        Assert.Equal({"ivy"}, MailboxNames("imp-two.test"))
        Assert.True(Domain.DomainExists("imp-two.test", po, ""))
        Assert.Equal("imp-two.test", po)

        ' An address whose domain is no valid domain name is reported, not counted as created.
        IO.File.WriteAllLines(file, {"joe@users..test,Pass-15"})
        SelectPostoffice("poUsers")
        seen = RunAction("Import Users...", Dialog("frmImportTXTUsers", "cmdImport", "txtFile", file, "_optPassword_0", True, "_optQuota_1", True))
        Assert.Contains("One or more email addresses were invalid", DialogText(seen))
        ' The malformed domain has two dots in a row.
        Assert.DoesNotContain("joe", MailboxNames("poUsers"))
    End Sub

    <Fact>
    Public Sub P05_FindTheMailboxThatOwnsAnAddress()
        Assert.Empty(CreatePostoffice("poFind", "Secret-5"))
        CreateMailbox("poFind", "carol", "Pass-21")
        ' The mapping is written directly through AddressMap, not through the console, so only the
        ' lookup itself goes through the UI.
        Using map As New AddressMap
            map.SetHost() : map.Account = "poFind" : map.Scope = ""
            map.SourceAddress = "[SMTP:carol@find.test]" : map.DestinationAddress = "[SF:poFind/carol]"
            map.AddAddressMap()
        End Using
        Window.SelectNode("Messaging Manager", "Post Offices")
        ' The input form is filled and closed with OK directly, with no button press. Its entry is
        ' filtered out, which leaves the result box whose caption and body are asserted.
        Dim seen = RunAction("Find Email Address...",
                             Function(f)
                                 If f.GetType().Name <> "InputForm" Then Return False
                                 f.Controls.OfType(Of TextBox)().First().Text = "carol@find.test"
                                 f.DialogResult = DialogResult.OK
                                 f.Close()
                                 Return True
                             End Function)
        Assert.Contains("Email Address Found", DialogText(seen))
        ' The body gives the postoffice and mailbox on two lines separated by CR LF.
        Assert.Contains("Postoffice: poFind" & vbCrLf & "Mailbox: carol", DialogText(seen))

        ' An address that no mapping names gets a different box.
        seen = RunAction("Find Email Address...",
                         Function(f)
                             If f.GetType().Name <> "InputForm" Then Return False
                             f.Controls.OfType(Of TextBox)().First().Text = "nobody@find.test"
                             f.DialogResult = DialogResult.OK
                             f.Close()
                             Return True
                         End Function)
        Assert.Contains("Email Address Not In Use", DialogText(seen))
    End Sub

    <Fact>
    Public Sub P06_DisableAndEnablePostofficesFromTheListAndTheNode()
        Assert.Empty(CreatePostoffice("poStatusA", "Secret-6"))
        Assert.Empty(CreatePostoffice("poStatusB", "Secret-6"))
        ShowList("poStatusA", "poStatusB")
        ' SelectResultItems returns how many rows it selected, so 2 shows both are selected before
        ' Disable runs on the selection.
        Assert.Equal(2, Window.SelectResultItems("poStatusA", "poStatusB"))
        Assert.True(Window.RunAction("Disable", True), "Disable")
        ' The stored change is checked first, then the displayed Status column. Each check is
        ' polled, since the file and the list may update after the action returns.
        Assert.True(Window.WaitFor(Function() PostofficeRow("poStatusA").EndsWith(vbTab & "0") AndAlso PostofficeRow("poStatusB").EndsWith(vbTab & "0")), "stored")
        ' The message includes the statuses read at failure, to show what the list held.
        Assert.True(Window.WaitFor(Function() ListStatus("poStatusA") = "Disabled" AndAlso ListStatus("poStatusB") = "Disabled"), "shown " & ListStatus("poStatusA") & ListStatus("poStatusB"))
        Assert.Empty(Console.TakeDialogs())

        SelectPostoffice("poStatusB")
        Assert.True(Window.RunAction("Enable"), "Enable")
        ' Actions on the node are checked without waiting, because the row has already changed
        ' when RunAction returns.
        Assert.EndsWith(vbTab & "1", PostofficeRow("poStatusB"))
        Assert.True(Window.RunAction("Disable"), "node Disable")
        Assert.EndsWith(vbTab & "0", PostofficeRow("poStatusB"))
        Assert.True(Window.RunAction("Enable"), "node Enable")
        Assert.EndsWith(vbTab & "1", PostofficeRow("poStatusB"))
        ShowList("poStatusA", "poStatusB")
        Assert.True(Window.WaitFor(Function() ListStatus("poStatusB") = "Enabled"), "shown enabled")
        ' A keeps the Disabled status it got from the list, so the node actions changed only B.
        Assert.Equal("Disabled", ListStatus("poStatusA"))
        Assert.Empty(Console.TakeDialogs())
    End Sub

    <Fact>
    Public Sub P07_DeletePostofficesFromTheNodeAndTheList()
        Assert.Empty(CreatePostoffice("poDeleteA", "Secret-7"))
        Assert.Empty(CreatePostoffice("poDeleteB", "Secret-7"))
        Assert.Empty(CreatePostoffice("poDeleteC", "Secret-7"))
        Assert.True(IO.Directory.Exists(Path.Combine(MailRoot, "poDeleteA")))

        ' The node's "Delete..." asks first (answered Yes).
        SelectPostoffice("poDeleteA")
        ' The handler answers Yes to any form whose type name contains "MessageBox". Since it
        ' handles the confirmation, nothing is left in the result.
        Dim seen = RunAction("Delete...",
                             Function(f)
                                 If Not f.GetType().Name.Contains("MessageBox") Then Return False
                                 f.DialogResult = DialogResult.Yes
                                 f.Close()
                                 Return True
                             End Function)
        Assert.Empty(seen)
        Assert.Null(PostofficeRow("poDeleteA"))
        Assert.False(IO.Directory.Exists(Path.Combine(MailRoot, "poDeleteA")))
        Assert.False(IO.Directory.Exists(Path.Combine(ConfigDir, "postoffices", "poDeleteA")))
        Assert.DoesNotContain("@poDeleteA" & vbTab, File.ReadAllText(Path.Combine(ConfigDir, "AUTH.TAB")))

        ' The list's Delete takes both selected rows.
        ShowList("poDeleteB", "poDeleteC")
        Assert.Equal(2, Window.SelectResultItems("poDeleteB", "poDeleteC"))
        ' No OnDialog handler is set for this verb, so the confirmation is left to the fixture.
        ' Its entry, with the count 2, is then read from the record. The rows found gone
        ' afterwards show the deletion went ahead.
        Assert.True(Window.RunVerb(Microsoft.ManagementConsole.StandardVerbs.Delete, True))
        Assert.Contains("MessageBox: Are you sure you wish to delete the 2 selected post offices?", DialogText(Console.TakeDialogs()))
        Assert.Null(PostofficeRow("poDeleteB"))
        Assert.Null(PostofficeRow("poDeleteC"))
        Assert.DoesNotContain("poDeleteB", Window.GetResultItems())
        ' FindNode gives Nothing once the node has left the tree.
        Assert.Null(Window.FindNode(PostofficeNodePath("poDeleteC")))
    End Sub

    <Fact>
    Public Sub P08_GeneralAndOutboundPagesAreStoredPerPostoffice()
        Assert.Empty(CreatePostoffice("poPagesA", "Secret-8"))
        Assert.Empty(CreatePostoffice("poPagesB", "Secret-8"))
        ' Windows sign-in is a server option (on here) that each postoffice may then take up.
        Using o As New SystemOption
            ' The server-wide option is stored before the sheet opens, so the page is opened with
            ' it already set.
            o.SetHost() : o.Scope = SystemOption.ConfigScope.System : o.Query = "AUTH" : o.ValueName = "WindowsAuthenticationEnabled" : o.Value = "1" : o.SetOption()
        End Using

        SelectPostoffice("poPagesA")
        Dim sheet = OpenPage("General")
        sheet.SetValue("chkWindowsAuthenticationEnabled", True)
        sheet.SetValue("_optDomainMap_1", True)
        sheet.SetValue("txtWindowsDomainName", "CORP")
        sheet.SetValue("txtLDAPServer", "ldap.pages.test")
        sheet.SetValue("chkAutoCreate", True)
        Assert.True(sheet.PressOK())
        ' Each control's value is read back from the postoffice-scoped option, and the empty
        ' MappedDomain of poPagesB shows that nothing leaked to the other postoffice.
        Assert.Equal("1", PostofficeOption("poPagesA", "WindowsAuthenticationEnabled"))
        Assert.Equal("CORP", PostofficeOption("poPagesA", "MappedDomain"))
        Assert.Equal("ldap.pages.test", PostofficeOption("poPagesA", "LDAPServer"))
        Assert.Equal("", PostofficeOption("poPagesB", "MappedDomain"))

        SelectPostoffice("poPagesB")
        sheet = OpenPage("Outbound")
        sheet.SetValue("chkSmarthost", True)
        sheet.SetValue("txtIP", "relay.pages.test")
        sheet.SetValue("txtPort", "2525")
        Assert.True(sheet.PressOK())
        Assert.Equal("1", PostofficeOption("poPagesB", "Smarthost Outbound"))
        Assert.Equal("relay.pages.test:2525", PostofficeOption("poPagesB", "Smarthost Outbound Host"))
        Assert.Equal("", PostofficeOption("poPagesA", "Smarthost Outbound Host"))

        ' Reopened, each page shows what its postoffice stored.
        sheet = OpenPage("Outbound")
        Assert.Equal("relay.pages.test", sheet.GetValue("txtIP"))
        Assert.Equal("2525", sheet.GetValue("txtPort"))
        sheet.PressCancel()
        SelectPostoffice("poPagesA")
        sheet = OpenPage("General")
        Assert.Equal("CORP", sheet.GetValue("txtWindowsDomainName"))
        ' GetValue returns a check box's state as a Boolean, so it is compared with True.
        Assert.Equal(True, sheet.GetValue("chkAutoCreate"))
        ' The LDAP search settings alone are edited.
        sheet.SetValue("txtSearchFilter", "(uid=%s)")
        sheet.SetValue("txtSearchUserDN", "cn=search,dc=pages,dc=test")
        sheet.SetValue("txtSearchUserPassword", "Search-8")
        Assert.True(sheet.SelectPage(1)) ' OK from the Outbound page
        Assert.True(sheet.PressOK())
        Assert.Equal("(uid=%s)", PostofficeOption("poPagesA", "LDAPFilter"))
        Assert.Equal("cn=search,dc=pages,dc=test", PostofficeOption("poPagesA", "LDAPSearchUserDN"))
        Assert.Equal("Search-8", PostofficeOption("poPagesA", "LDAPSearchUserPassword"))
        ' The sign-in method alone is changed.
        sheet = OpenPage("General")
        ' The drop-down is set by its item text, and the choice is stored under UPNEnabled as "2".
        sheet.SetValue("ddMethod", "Authenticate against LDAP/Active Directory")
        Assert.True(sheet.PressOK())
        Assert.Equal("2", PostofficeOption("poPagesA", "UPNEnabled"))
        Assert.Empty(Console.TakeDialogs())
    End Sub

    <Fact>
    Public Sub P08_P09_P10_P11_P12_EnterpriseProAndLicensedPagesStayHiddenInTheStandardEdition()
        Assert.Empty(CreatePostoffice("poGated", "Secret-9"))
        SelectPostoffice("poGated")
        ' The titles come from a sheet that is opened and cancelled, so no change is saved.
        Dim titles = PageTitles()
        Assert.Contains("General", titles)
        Assert.Contains("Outbound", titles)
        ' Usage Notifications needs a granted licence (refused); Agents, Restrictions, Services, Features and
        ' Public Folders need Enterprise; Web Mail and Chat need Pro.
        For Each gated In {"Usage Notifications", "Agents", "Restrictions", "Services", "Features", "Public Folders", "Web Mail", "Chat"}
            Assert.DoesNotContain(gated, titles)
        Next
    End Sub

    <Fact>
    Public Sub P12_WebAdminOptionsAreStoredPerPostoffice()
        Assert.Empty(CreatePostoffice("poWebAdminA", "Secret-10"))
        Assert.Empty(CreatePostoffice("poWebAdminB", "Secret-10"))
        SelectPostoffice("poWebAdminA")
        ' NotNull guards the steps that follow, because OpenPage returns Nothing when the sheet
        ' has no such page.
        Dim sheet = OpenPage("Web Admin")
        Assert.NotNull(sheet)
        sheet.SetValue("chkEnableAdmin", True)
        sheet.SetValue("chkMailboxes", True)
        sheet.SetValue("txtMaxMailboxes", "25")
        Assert.True(sheet.PressOK())
        Assert.Equal("1", PostofficeOption("poWebAdminA", "WebAdmin-Enabled"))
        Assert.Equal("1", PostofficeOption("poWebAdminA", "WebAdmin-CanEditMailboxes"))
        Assert.Equal("25", PostofficeOption("poWebAdminA", "WebAdmin-MaxMailboxes"))
        Assert.Equal("", PostofficeOption("poWebAdminB", "WebAdmin-Enabled"))

        sheet = OpenPage("Web Admin")
        Assert.Equal(True, sheet.GetValue("chkEnableAdmin"))
        Assert.Equal("25", sheet.GetValue("txtMaxMailboxes"))
        sheet.PressCancel()
        SelectPostoffice("poWebAdminB")
        sheet = OpenPage("Web Admin")
        Assert.Equal(False, sheet.GetValue("chkEnableAdmin"))
        sheet.PressCancel()
        Assert.Empty(Console.TakeDialogs())
    End Sub

    <Fact>
    Public Sub P13_ImportWindowsUsersRunsUpToTheWindowsUserList()
        Assert.Empty(CreatePostoffice("poWindows", "Secret-13"))
        SelectPostoffice("poWindows")
        ' The local users come from Windows (WinNT:// through System.DirectoryServices): not to be had here,
        ' so the list stays empty and nothing is imported.
        Dim seen = RunAction("Import Windows Users...", Dialog("frmImportUsers", "cmdImport", "chkQuota", True, "chkRandom", True))
        ' The error box is matched by its text and, on the next line, by a word of its caption.
        ' The postmaster-only table shows that nothing was imported.
        Assert.Contains("Error listing users", DialogText(seen))
        Assert.Contains("CylaTia", DialogText(seen))
        Assert.Equal({"postmaster"}, MailboxNames("poWindows"))
    End Sub

    <Fact>
    Public Sub P14_ExportAPostofficesUsers()
        Assert.Empty(CreatePostoffice("poExport", "Secret-14"))
        Assert.Empty(CreatePostoffice("poExportOther", "Secret-14"))
        CreateMailbox("poExport", "dave", "Pass-31")
        CreateMailbox("poExport", "erin", "Pass-32")
        ' One 2048-byte message in dave's inbox gives his exported row different numbers from the
        ' empty mailboxes.
        File.WriteAllText(Path.Combine(Inbox("poExport", "dave"), "1.MAI"), New String("x"c, 2048))
        ' The Guid in "N" format (32 hex digits) keeps each run's export file apart.
        Dim target = Path.Combine(Path.GetTempPath(), "poExport-" & Guid.NewGuid().ToString("N") & ".csv")
        SelectPostoffice("poExport")
        Dim seen = RunAction("Export Users...",
                             Function(f)
                                 If f.GetType().Name <> "frmExportUsers" Then Return False
                                 Dim fields = CType(ControlValues.FindControl(f, "lstFields"), CheckedListBox)
                                 ' The items at indexes 1, 7 and 8 of the field list are checked
                                 ' before Fill sets the file and the comma option and presses
                                 ' Export.
                                 For Each i In {1, 7, 8}
                                     fields.SetItemChecked(i, True)
                                 Next
                                 Return Fill(f, "cmdExport", "txtFile", target, "rdoComma", True)
                             End Function)
        Assert.True(DialogText(seen).Contains("Users exported"), DialogText(seen))
        ' The rows are sorted because export order is not checked. Each row is mailbox@postoffice
        ' followed by the two chosen fields: "2,1" for dave's one 2048-byte message, and "0,0" for
        ' the empty mailboxes.
        Assert.Equal({"dave@poExport,2,1", "erin@poExport,0,0", "postmaster@poExport,0,0"},
                     File.ReadAllLines(target).OrderBy(Function(l) l).ToArray())
    End Sub

    <Fact>
    Public Sub P15_DeleteInboxMessagesOfEveryMailbox()
        Assert.Empty(CreatePostoffice("poPurge", "Secret-15"))
        Assert.Empty(CreatePostoffice("poPurgeKeep", "Secret-15"))
        CreateMailbox("poPurge", "frank", "Pass-41")
        Dim oldMail = Path.Combine(Inbox("poPurge", "frank"), "OLD.MAI")
        Dim newMail = Path.Combine(Inbox("poPurge", "postmaster"), "NEW.MAI")
        Dim otherMail = Path.Combine(Inbox("poPurgeKeep", "postmaster"), "KEEP.MAI")
        For Each m In {oldMail, newMail, otherMail}
            File.WriteAllText(m, "x")
        Next
        ' Only oldMail and otherMail are backdated ten days, and newMail keeps the current time.
        ' Against a five-day limit, only the old files qualify.
        File.SetLastWriteTime(oldMail, Date.Now.AddDays(-10))
        File.SetLastWriteTime(otherMail, Date.Now.AddDays(-10))

        ' Older than five days: only the old message goes.
        SelectPostoffice("poPurge")
        Dim seen = RunAction("Delete Inbox Messages...", Dialog("frmDeleteMessages", "cmdDelete", "optDeleteByDays", True, "txtDays", "5"))
        ' The box left unhandled after deleting is matched by a word of its caption.
        Assert.Contains("CylaTia", DialogText(seen))
        Assert.False(File.Exists(oldMail))
        Assert.True(File.Exists(newMail))

        ' All: the rest of this postoffice's inboxes are emptied; the other postoffice keeps its mail.
        RunAction("Delete Inbox Messages...", Dialog("frmDeleteMessages", "cmdDelete", "optDeleteAll", True))
        Assert.False(File.Exists(newMail))
        ' KEEP.MAI is also ten days old and survives both runs, so deletion stays within the
        ' selected postoffice.
        Assert.True(File.Exists(otherMail))
    End Sub

    <Fact>
    Public Sub P18_EditTheDefaultMessage()
        Assert.Empty(CreatePostoffice("poWelcomeA", "Secret-18"))
        Assert.Empty(CreatePostoffice("poWelcomeB", "Secret-18"))
        SelectPostoffice("poWelcomeA")
        Assert.Empty(RunAction("Edit Default Message...", Dialog("frmDefaultMessage", "cmdSave", "txtMessage", "Welcome to A")))
        SelectPostoffice("poWelcomeB")
        Assert.Empty(RunAction("Edit Default Message...", Dialog("frmDefaultMessage", "cmdSave", "txtMessage", "Welcome to B")))
        ' Each postoffice keeps its message in its own default.mai under
        ' ConfigDir\postoffices\<name>.
        Assert.Equal("Welcome to A", File.ReadAllText(Path.Combine(ConfigDir, "postoffices", "poWelcomeA", "default.mai")))
        Assert.Equal("Welcome to B", File.ReadAllText(Path.Combine(ConfigDir, "postoffices", "poWelcomeB", "default.mai")))

        ' Reopened, the form shows the stored message; Cancel keeps it.
        Dim shown As String = Nothing
        SelectPostoffice("poWelcomeA")
        RunAction("Edit Default Message...",
                  Function(f)
                      If f.GetType().Name <> "frmDefaultMessage" Then Return False
                      ' The shown text is captured inside the handler, before Fill overwrites the
                      ' box and presses Cancel.
                      shown = ControlValues.FindControl(f, "txtMessage").Text
                      Return Fill(f, "cmdCancel", "txtMessage", "not kept")
                  End Function)
        Assert.Equal("Welcome to A", shown)
        Assert.Equal("Welcome to A", File.ReadAllText(Path.Combine(ConfigDir, "postoffices", "poWelcomeA", "default.mai")))
    End Sub

    <Fact>
    Public Sub P19_ListActionsRunForTheSelectedPostoffice()
        Assert.Empty(CreatePostoffice("poListA", "Secret-19"))
        Assert.Empty(CreatePostoffice("poListB", "Secret-19"))
        ShowList("poListA", "poListB")
        ' With exactly one row selected, actions run with onSelection True apply to that row's
        ' postoffice.
        Window.SelectResultItems("poListB")
        Assert.Empty(RunAction("Edit Default Message...", Dialog("frmDefaultMessage", "cmdSave", "txtMessage", "Listed B"), True))
        Assert.Equal("Listed B", File.ReadAllText(Path.Combine(ConfigDir, "postoffices", "poListB", "default.mai")))
        ' poListA never saved a message, so it has no default.mai.
        Assert.False(File.Exists(Path.Combine(ConfigDir, "postoffices", "poListA", "default.mai")))

        Window.SelectResultItems("poListA")
        Assert.Empty(RunAction("Create Mailbox...", Dialog("NewItem", "OKButton", "MailboxNameInput", "gina", "PasswordInput", "Pass-51"), True))
        Assert.Contains("gina", MailboxNames("poListA"))
        Assert.DoesNotContain("gina", MailboxNames("poListB"))
    End Sub

#Region "Rules and error paths"
    <Fact>
    Public Sub NewPostofficeRefusesAnEmptyNameADuplicateAndUnequalPasswords()
        Assert.Empty(CreatePostoffice("poRules", "Secret-20"))
        Dim seen = CreatePostoffice("", "Secret-20")
        Assert.Contains("Invalid Data", DialogText(seen))
        seen = CreatePostoffice("poRules", "Secret-20")
        Assert.Contains("Invalid Data", DialogText(seen))
        seen = CreatePostoffice("poRulesOther", "Secret-20", "Secret-21")
        Assert.Contains("Invalid Data", DialogText(seen))
        ' A three-character password is refused as well.
        seen = CreatePostoffice("poRulesShort", "abc")
        Assert.Contains("Invalid Data", DialogText(seen))
        Assert.Null(PostofficeRow("poRulesOther"))
        Assert.Null(PostofficeRow("poRulesShort"))
        ' Exactly one row starts with "poRules" and a tab, so the duplicate attempt added no
        ' second row.
        Assert.Single(File.ReadAllLines(Path.Combine(ConfigDir, "POSTOFFICES.TAB")).Where(Function(l) l.StartsWith("poRules" & vbTab)))
    End Sub

    <Fact>
    Public Sub ImportPostofficesOffersNothingForAMissingFile()
        Window.SelectNode("Messaging Manager", "Post Offices")
        ' Both start with values the assertions reject (True and Nothing), so a handler that never
        ' ran fails the test.
        Dim importEnabled As Boolean = True, summary As String = Nothing
        RunAction("Import Postoffices...",
                  Function(f)
                      If f.GetType().Name <> "ImportPostoffices" Then Return False
                      ' The button and label are read right after the path is set, with no button
                      ' pressed, and the form is then closed.
                      ControlValues.SetValue(ControlValues.FindControl(f, "ImportFilePath"), "/nonexistent/postoffices.txt")
                      importEnabled = ControlValues.FindControl(f, "ImportButton").Enabled
                      summary = ControlValues.FindControl(f, "ImportSummaryLabel").Text
                      f.Close()
                      Return True
                  End Function)
        Assert.False(importEnabled)
        Assert.Equal("Import file does not exist.", summary)
    End Sub

    <Fact>
    Public Sub DeleteInboxMessagesWantsANumberOfDays()
        Assert.Empty(CreatePostoffice("poPurgeRule", "Secret-22"))
        Dim mail = Path.Combine(Inbox("poPurgeRule", "postmaster"), "OLD.MAI")
        File.WriteAllText(mail, "x")
        File.SetLastWriteTime(mail, Date.Now.AddDays(-10))
        SelectPostoffice("poPurgeRule")
        ' The day count "ten" is not a number, so a warning appears and the backdated message
        ' stays.
        Dim seen = RunAction("Delete Inbox Messages...", Dialog("frmDeleteMessages", "cmdDelete", "optDeleteByDays", True, "txtDays", "ten"))
        Assert.Contains("Warning", DialogText(seen))
        Assert.True(File.Exists(mail))
    End Sub

    <Fact>
    Public Sub ListActionsRefuseASelectionOfSeveralPostoffices()
        Assert.Empty(CreatePostoffice("poMultiA", "Secret-23"))
        Assert.Empty(CreatePostoffice("poMultiB", "Secret-23"))
        ShowList("poMultiA", "poMultiB")
        Assert.Equal(2, Window.SelectResultItems("poMultiA", "poMultiB"))
        ' The handler declines every form, so whatever the action shows ends up in the result. Two
        ' selected rows get a refusal, and the message form never opens.
        Dim seen = RunAction("Edit Default Message...", Function(f) False, True)
        Assert.Contains("Illegal Postoffice Name", DialogText(seen))
        Assert.DoesNotContain("frmDefaultMessage", DialogText(seen))
    End Sub

    <Fact>
    Public Sub ExportUsersWantsAFileName()
        Assert.Empty(CreatePostoffice("poExportRule", "Secret-24"))
        SelectPostoffice("poExportRule")
        ' An empty file name draws a warning instead of an export.
        Dim seen = RunAction("Export Users...", Dialog("frmExportUsers", "cmdExport", "txtFile", ""))
        Assert.Contains("Warning", DialogText(seen))
    End Sub
#End Region
End Class
