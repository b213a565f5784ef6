' Jobs on a postoffice's groups, mailing lists, directory and SMS addresses (G01-G06, LS01-LS06, DR01-DR05, SM01).
Imports System.IO
Imports CylaTia.Administration
Imports CylaTia.Administration.Console
Imports Microsoft.ManagementConsole
Imports MmcHost

''' <summary>
''' Tests in the "Console" collection share one ConsoleFixture, and xUnit runs them one after
''' another. That matters here because each test replaces the fixture's single OnDialog handler and
''' reads the same configuration files.
''' </summary>
<Collection("Console")>
Public Class GroupListDirectoryTests
    Implements IDisposable
    ''' <summary>
    ''' This is the shared fixture. A test sets OnDialog before an action that opens dialogs, then
    ''' reads and empties the fixture's record of dialogs with TakeDialogs.
    ''' </summary>
    Private ReadOnly Console As ConsoleFixture
    ''' <summary>
    ''' This is the console window that the tests drive: tree nodes, result items, actions, verbs
    ''' and property sheets. It is taken from the fixture once per test instance.
    ''' </summary>
    Private ReadOnly Window As ConsoleWindow
    ''' <summary>
    ''' Group tests work in one postoffice and list tests in another, each with its own domain.
    ''' Every test uses its own group or list names, so lookups by name find only the rows that test
    ''' wrote.
    ''' </summary>
    Private Const GroupPO As String = "glgroups"
    Private Const GroupDomain As String = "groups.test"
    Private Const ListPO As String = "gllists"
    Private Const ListDomain As String = "lists.test"

    ''' <summary>
    ''' xUnit builds a new instance for each test. The constructor drops any handler left behind and
    ''' empties the dialog record, so TakeDialogs later returns only dialogs this test caused.
    ''' </summary>
    Public Sub New(fixture As ConsoleFixture)
        Console = fixture
        Window = fixture.Window
        Console.OnDialog = Nothing
        Console.TakeDialogs()
    End Sub

    ''' <summary>
    ''' This runs after each test. Clearing the handler stops a lambda that captured this test's
    ''' state from answering the next test's dialogs.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Console.OnDialog = Nothing
    End Sub

#Region "Helpers"

    ''' <summary>
    ''' This is the configuration root read from the registry. Every file check in these tests is
    ''' resolved against it.
    ''' </summary>
    Private Shared ReadOnly Property ConfigDir As String
        Get
            Return RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia", "Configuration Directory", "", "")
        End Get
    End Property

    ''' <summary>
    ''' For example, ConfigFile("postoffices", "glgroups", "GROUPS.TAB") gives the file
    ''' "postoffices/glgroups/GROUPS.TAB" under the configuration root.
    ''' </summary>
    Private Shared Function ConfigFile(ParamArray parts As String()) As String
        Return Path.Combine(ConfigDir, Path.Combine(parts))
    End Function

    ''' <summary>
    ''' A missing file gives an empty array rather than an exception. Assertions such as
    ''' Assert.Empty therefore treat a deleted or never-written file as having no lines. Blank lines
    ''' are dropped so they never count as entries.
    ''' </summary>
    Private Shared Function Lines(file As String) As String()
        If Not System.IO.File.Exists(file) Then Return New String() {}
        Return System.IO.File.ReadAllLines(file).Where(Function(l) l <> "").ToArray()
    End Function

    Private Shared Function MappingsTo(destination As String) As String()
        Return Lines(ConfigFile("ADDRMAP.TAB")).Select(Function(l) l.Split(ControlChars.Tab)).
            Where(Function(f) f(2) = destination).Select(Function(f) f(1)).OrderBy(Function(a) a).ToArray()
    End Function

    ''' <summary>The postoffice (with a domain and two mailboxes) made through the record classes, shown in the tree.</summary>
    Private Function PostofficePath(po As String, domain As String) As String()
        ' Every call runs these record-class additions again, including calls made only to build a
        ' node path inside an assertion.
        Using p As New Postoffice With {.Name = po, .Account = "", .Status = 1}
            p.AddPostoffice()
        End Using
        ' The domain is added only when DomainExists reports it absent, so repeated calls do not
        ' add it a second time.
        Using d As New CylaTia.Administration.Domain With {.AccountName = po, .DomainName = domain, .Status = 1}
            If Not CylaTia.Administration.Domain.DomainExists(domain, "", "") Then d.AddDomain()
        End Using
        ' Mailboxes anna and bert are the ones G03 picks from frmGroupMember's mailbox list.
        For Each name In {"anna", "bert"}
            Using m As New CylaTia.Administration.Mailbox With {.Postoffice = po, .MailboxName = name}
                m.AddMailbox()
            End Using
        Next
        ' The Post Offices node is refreshed only when the postoffice is not yet in the tree,
        ' which makes the console reload its children.
        If Window.FindNode("Messaging Manager", "Post Offices", po) Is Nothing Then
            Window.SelectNode("Messaging Manager", "Post Offices")
            Window.RunVerb(StandardVerbs.Refresh)
        End If
        ' This waits up to ten seconds for the node and fails the test if it never appears.
        Assert.NotNull(Window.WaitForNode(10000, "Messaging Manager", "Post Offices", po))
        ' Callers append child names to this scope path, for example "Groups" and a group name.
        Return {"Messaging Manager", "Post Offices", po}
    End Function

    ''' <summary>
    ''' For example, SelectUnder("glgroups", "groups.test", "Groups", "g02old") waits for the node
    ''' path "Messaging Manager/Post Offices/glgroups/Groups/g02old" and selects it. Most callers
    ''' ignore the returned view.
    ''' </summary>
    Private Function SelectUnder(po As String, domain As String, ParamArray more As String()) As FormView
        Dim nodePath = PostofficePath(po, domain).Concat(more).ToArray()
        Dim node = Window.WaitForNode(10000, nodePath)
        Assert.NotNull(node)
        Return Window.SelectNode(node)
    End Function

    ''' <summary>
    ''' Both sides are sorted before SequenceEqual, so order does not matter but duplicates and
    ''' extra items do. The list is polled for up to ten seconds, and False is returned on timeout
    ''' so callers can assert it.
    ''' </summary>
    Private Function WaitForItems(ParamArray expected As String()) As Boolean
        Return Window.WaitFor(Function() Window.GetResultItems().OrderBy(Function(x) x).SequenceEqual(expected.OrderBy(Function(x) x)), 10000)
    End Function

    ''' <summary>Runs work on a dialog once the watcher's tick is over, so that dialogs it opens are seen too.</summary>
    Private Shared Function Later(f As Form, work As Action(Of Form)) As Boolean
        ' BeginInvoke queues the work on the form's thread and returns at once. The handler
        ' reports the dialog as taken, and any dialog the work opens reaches the handler on a
        ' later pass.
        f.BeginInvoke(Sub() work(f))
        Return True
    End Function

    ''' <summary>
    ''' The control is found by name anywhere under f, so nested controls can be reached by name
    ''' alone.
    ''' </summary>
    Private Shared Sub SetValue(f As Control, name As String, value As Object)
        ControlValues.SetValue(ControlValues.FindControl(f, name), value)
    End Sub

    Private Shared Sub Press(f As Control, name As String)
        ControlValues.Press(ControlValues.FindControl(f, name))
    End Sub

    ''' <summary>Types a full path into Mono's file dialog and presses Open or Save.</summary>
    Private Shared Function AnswerFileDialog(f As Form, fileName As String) As Boolean
        ' The file name box is the combo whose type is exactly ComboBox with the DropDown style.
        ' The GetType check excludes derived combo boxes that the dialog may also hold.
        Dim nameBox = f.Controls.OfType(Of ComboBox)().FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
        ' The accept button is matched by its text, so the same helper serves both the Open and
        ' the Save dialog.
        Dim accept = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Open" OrElse b.Text = "Save")
        ' If the layout does not match, nothing is touched and False is returned, so the handler
        ' does not claim the dialog.
        If nameBox Is Nothing OrElse accept Is Nothing Then Return False
        nameBox.Text = fileName
        accept.PerformClick()
        Return True
    End Function

    ''' <summary>Answers frmMapping with the name part of an address (the postoffice's first domain is chosen).</summary>
    Private Shared Function AnswerMapping(f As Form, name As String) As Boolean
        ' Only frmMapping is answered. Any other form returns False without being changed.
        If f.GetType().Name <> "frmMapping" Then Return False
        ' Only the name part is typed. The domain is whatever the dialog offers by default.
        SetValue(f, "txtEmail", name)
        Press(f, "cmdOK")
        Return True
    End Function

    ''' <summary>Creates a group through "New Group..." with the given address names; returns the dialogs seen.</summary>
    Private Function NewGroup(name As String, ParamArray addressNames As String()) As String()
        ' "New Group..." is offered on the postoffice's Groups node, so that node is selected
        ' first.
        SelectUnder(GroupPO, GroupDomain, "Groups")
        ' Names are taken one per frmMapping dialog, in the order given.
        Dim pending As New Queue(Of String)(addressNames)
        Console.OnDialog = Function(f)
                               ' The New Group dialog's work is deferred with Later because
                               ' pressing cmdAddMapping opens frmMapping dialogs, and those must
                               ' reach this same handler to be answered.
                               If TypeOf f Is NewItem Then
                                   Return Later(f, Sub(d)
                                                       SetValue(d, "txtGroup", name)
                                                       ' There is one cmdAddMapping press per address name.
                                                       ' With NewGroup("g01team", "g01team", "g01crew"),
                                                       ' two frmMapping dialogs open and receive "g01team"
                                                       ' and then "g01crew".
                                                       For i = 1 To addressNames.Length
                                                           Press(d, "cmdAddMapping")
                                                       Next
                                                       Press(d, "OKButton")
                                                       ' If validation leaves the dialog open after OK,
                                                       ' Cancel closes it so that RunAction can return and
                                                       ' the assertions below report the failure.
                                                       If d.Visible Then Press(d, "CancelWindowButton")
                                                   End Sub)
                               End If
                               ' AndAlso stops Dequeue from running once the queue is empty.
                               ' Dequeue on an empty Queue throws InvalidOperationException.
                               Return pending.Count > 0 AndAlso AnswerMapping(f, pending.Dequeue())
                           End Function
        ' RunAction's result says whether the action was offered on the selected node.
        Dim ran = Window.RunAction("New Group...")
        ' The handler is cleared before any assertion, so a failed assertion does not leave it
        ' answering later dialogs.
        Console.OnDialog = Nothing
        Dim dialogs = Console.TakeDialogs()
        ' The failure message lists the actions that were offered and the selected node, which
        ' shows whether the wrong node was selected.
        Assert.True(ran, "New Group... not offered: " & String.Join("|", Window.GetActions()) & " on " & Window.SelectedNode.DisplayName)
        ' Success is judged by the GROUPS.TAB row, not by the tree. The recorded dialogs go into
        ' the message so that a refusal shows its text.
        Assert.True(GroupRow(name) IsNot Nothing, "No group " & name & ": " & String.Join(" || ", dialogs))
        Return dialogs
    End Function

    Private Function GroupRow(name As String) As String
        ' The row must start with the name followed by a tab, so "g06first" does not match a row
        ' for a longer name that begins the same way. Nothing is returned when there is no such
        ' row.
        Return Lines(ConfigFile("postoffices", GroupPO, "GROUPS.TAB")).FirstOrDefault(Function(l) l.StartsWith(name & vbTab))
    End Function

    ''' <summary>Imports the e-mail column of a comma-separated file with quoted fields (first line a header) through frmImportMembers.</summary>
    Private Function ImportMembers(file As String, onSelection As Boolean, column As String) As String()
        ' The handler answers two dialogs: frmImportMembers itself, and the Open file dialog that
        ' its cmdFile button shows.
        Console.OnDialog = Function(f)
                               If f.GetType().Name = "frmImportMembers" Then
                                   ' This is deferred with Later so that the Open dialog raised by
                                   ' cmdFile is seen by this handler while frmImportMembers waits.
                                   Return Later(f, Sub(d)
                                                       Try
                                                           Press(d, "cmdFile")
                                                           ' chkIgnoreFirst skips the header line of the CSV
                                                           ' file.
                                                           SetValue(d, "chkIgnoreFirst", True)
                                                           ' cboEmail items read as a one-based column number,
                                                           ' a colon and the header text as split. The first
                                                           ' column is "1: \"mail" and the third is "3:
                                                           ' mail\"".
                                                           SetValue(d, "cboEmail", column)
                                                           Press(d, "cmdImport")
                                                       Finally
                                                           ' The Finally block also runs when any press or set
                                                           ' above throws, so the import dialog never stays
                                                           ' open and blocks RunAction.
                                                           If d.Visible Then d.Close() ' a column not offered
                                                       End Try
                                                   End Sub)
                               End If
                               ' The Open dialog is recognised by its caption and filled through
                               ' AnswerFileDialog.
                               Return f.Text = "Open" AndAlso AnswerFileDialog(f, file)
                           End Function
        ' onSelection is passed through to RunAction. Callers pass True only after selecting
        ' result items, and False to act on the selected node.
        Assert.True(Window.RunAction("Import Members...", onSelection))
        Console.OnDialog = Nothing
        Return Console.TakeDialogs()
    End Function

    Private Function ExportMembers(file As String, onSelection As Boolean) As String()
        ' The old export is deleted first so that Lines reads only this export. A failed export
        ' then shows up as an empty result, because Lines returns nothing for a missing file.
        If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        ' The save dialog is matched by a caption starting with "Save".
        Console.OnDialog = Function(f) f.Text.StartsWith("Save") AndAlso AnswerFileDialog(f, file)
        Assert.True(Window.RunAction("Export Member List...", onSelection))
        Console.OnDialog = Nothing
        Return Console.TakeDialogs()
    End Function

    Private Shared Function TempFile(name As String, ParamArray content As String()) As String
        ' Files go in a per-process folder. For example, TempFile("g04.csv", ...) writes
        ' "gl-<process id>/g04.csv" under the temp path. CreateDirectory does nothing when the
        ' folder already exists.
        Dim folder = Path.Combine(Path.GetTempPath(), "gl-" & Process.GetCurrentProcess().Id)
        System.IO.Directory.CreateDirectory(folder)
        Dim file = Path.Combine(folder, name)
        ' When no content is given, only the path is returned. That is how the export targets are
        ' named.
        If content.Length > 0 Then System.IO.File.WriteAllLines(file, content)
        Return file
    End Function

    Private Function OpenSheet(onSelection As Boolean, title As String) As PropertySheetDialog
        ' onSelection picks whether the sheet opens for the selected result item (True) or for the
        ' selected node (False).
        Dim sheet = Window.OpenPropertySheet(onSelection)
        Assert.NotNull(sheet)
        For i = 0 To sheet.PageCount - 1
            ' Pages are matched by title, and the first match is selected.
            If sheet.GetPage(i).Title = title Then
                Assert.True(sheet.SelectPage(i))
                Return sheet
            End If
        Next
        ' The XunitException fails the test with the missing page title.
        Throw New Xunit.Sdk.XunitException("No page " & title)
    End Function

    Private Shared Function Items(list As Control) As String()
        ' The control must be a ListBox, or the cast throws InvalidCastException. Each item is
        ' compared by its ToString text.
        Return CType(list, ListBox).Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray()
    End Function

    ''' <summary>
    ''' No exception report and no error on the window's message loop. Mono's ApplicationContext throws when a modal
    ''' dialog is disposed after ShowDialog (its handle goes only then); that one is not the code's.
    ''' </summary>
    Private Sub AssertNoErrors(dialogs As String())
        ' Recorded dialogs are strings that begin with the dialog kind, so any exception report
        ' fails the test here.
        Assert.DoesNotContain(dialogs, Function(d) d.StartsWith("ExceptionReport"))
        Dim e = Window.LastError
        ' A window error is tolerated only when its stack passes through
        ' ApplicationContext.OnMainFormClosed. Any other error fails the test, with its text as
        ' the message.
        Assert.True(e Is Nothing OrElse e.StackTrace.Contains("ApplicationContext.OnMainFormClosed"), If(e Is Nothing, "", e.ToString()))
    End Sub

#End Region

#Region "Groups"

    <Fact>
    Public Sub G01_NewGroupIsStoredWithItsAddresses()
        ' This uses two address names, so two frmMapping dialogs are answered and two mappings are
        ' expected.
        AssertNoErrors(NewGroup("g01team", "g01team", "g01crew"))

        ' A GROUPS.TAB row holds four tab-separated fields: the name, its member file, the group's
        ' own [SF:postoffice/name] address, and the status, where "1" means enabled.
        Assert.Equal("g01team" & vbTab & "g01team.TAB" & vbTab & "[SF:" & GroupPO & "/g01team]" & vbTab & "1", GroupRow("g01team"))
        ' MappingsTo sorts its result, so g01crew comes before g01team here.
        Assert.Equal({"[SMTP:g01crew@" & GroupDomain & "]", "[SMTP:g01team@" & GroupDomain & "]"}, MappingsTo("[SF:" & GroupPO & "/g01team]"))
        Assert.True(File.Exists(ConfigFile("postoffices", GroupPO, "GROUPS", "g01team.TAB")))
        ' The current result items are read once, before the wait. The list must then become
        ' exactly those items plus g01team.
        Assert.True(WaitForItems(Window.GetResultItems().Union({"g01team"}).ToArray()))
        Assert.NotNull(Window.WaitForNode(5000, PostofficePath(GroupPO, GroupDomain).Concat({"Groups", "g01team"}).ToArray()))

        Window.SelectResultItems("g01team")
        Dim sheet = OpenSheet(True, "General")
        Assert.Equal("g01team", sheet.GetValue("txtGroup"))
        Assert.Equal(False, sheet.GetValue("chkDisabled"))
        ' The sheet lists mappings in the order they were added, unlike the sorted MappingsTo, so
        ' g01team comes first here.
        Assert.Equal({"g01team@" & GroupDomain, "g01crew@" & GroupDomain}, Items(sheet.FindControl("lstMappings")))
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub G02_GroupIsRenamedDisabledAndRemapped()
        NewGroup("g02old", "g02one", "g02two")
        ' A member is written straight through the record class, so that the rename below must
        ' carry the member file's contents across.
        Using m As New GroupMember With {.Postoffice = GroupPO, .Mailbox = "g02old", .Address = "[SMTP:kept@far.test]"}
            m.AddGroupMember()
        End Using
        SelectUnder(GroupPO, GroupDomain, "Groups", "g02old")
        Dim sheet = OpenSheet(False, "General")
        sheet.SetValue("txtGroup", "g02new")
        sheet.SetValue("chkDisabled", True)
        ' Selecting g02one's mapping and pressing cmdRemove drops it from the list before the new
        ' mapping is added.
        sheet.SetValue("lstMappings", "g02one@" & GroupDomain)
        sheet.PressButton("cmdRemove")
        ' The frmMapping dialog opened by cmdAddMapping is answered with "g02three".
        Console.OnDialog = Function(f) AnswerMapping(f, "g02three")
        ' The press is queued with BeginInvoke rather than run inside Execute, so Execute does not
        ' wait on the modal frmMapping. The wait below instead polls until the list shows g02two
        ' and g02three.
        Window.Execute(Sub() sheet.BeginInvoke(Sub() sheet.PressButton("cmdAddMapping")))
        Assert.True(Window.WaitFor(Function() Items(sheet.FindControl("lstMappings")).Length = 2, 10000))
        ' PressOK reports whether the sheet accepted its values and closed.
        Assert.True(sheet.PressOK())
        AssertNoErrors(Console.TakeDialogs())

        Assert.Null(GroupRow("g02old"))
        ' After the rename the row carries the new name, the new member file and the new SF
        ' address, and its status field is "0" because the group was disabled.
        Assert.Equal("g02new" & vbTab & "g02new.TAB" & vbTab & "[SF:" & GroupPO & "/g02new]" & vbTab & "0", GroupRow("g02new"))
        Assert.Equal({"[SMTP:g02three@" & GroupDomain & "]", "[SMTP:g02two@" & GroupDomain & "]"}, MappingsTo("[SF:" & GroupPO & "/g02new]"))
        Assert.Empty(MappingsTo("[SF:" & GroupPO & "/g02old]"))
        ' The member added before the rename is now in the renamed member file.
        Assert.Equal({"[SMTP:kept@far.test]"}, Lines(ConfigFile("postoffices", GroupPO, "GROUPS", "g02new.TAB")))

        ' The tree must show the group under its new name before the sheet is opened again from
        ' that node.
        Dim node = Window.WaitForNode(5000, PostofficePath(GroupPO, GroupDomain).Concat({"Groups", "g02new"}).ToArray())
        Assert.NotNull(node)
        Window.SelectNode(node)
        sheet = OpenSheet(False, "General")
        Assert.Equal("g02new", sheet.GetValue("txtGroup"))
        Assert.Equal(True, sheet.GetValue("chkDisabled"))
        Assert.Equal({"g02two@" & GroupDomain, "g02three@" & GroupDomain}, Items(sheet.FindControl("lstMappings")))
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub G03_MembersAreAddedByAddressAndFromMailboxes()
        NewGroup("g03group", "g03group")
        SelectUnder(GroupPO, GroupDomain, "Groups", "g03group")
        ' The first member is an external address typed into frmGroupMember. It is stored with an
        ' SMTP prefix.
        Console.OnDialog = Function(f)
                               If f.GetType().Name <> "frmGroupMember" Then Return False
                               SetValue(f, "txtAddress", "outside@far.test")
                               Press(f, "cmdOK")
                               Return True
                           End Function
        Assert.True(Window.RunAction("Create New Group Member..."))
        ' The second dialog uses the advanced mode to add two postoffice mailboxes. They are
        ' stored as SF addresses with the postoffice name.
        Console.OnDialog = Function(f)
                               If f.GetType().Name <> "frmGroupMember" Then Return False
                               Press(f, "cmdAdvanced")
                               SetValue(f, "lstMailboxes", "anna")
                               Press(f, "cmdAdd")
                               SetValue(f, "lstMailboxes", "bert")
                               Press(f, "cmdAdd")
                               Press(f, "cmdOK")
                               Return True
                           End Function
        Assert.True(Window.RunAction("Create New Group Member..."))
        AssertNoErrors(Console.TakeDialogs())

        ' Members are expected in the order they were added: the typed address first, then anna
        ' and bert.
        Dim expected = {"[SMTP:outside@far.test]", "[SF:" & GroupPO & "/anna]", "[SF:" & GroupPO & "/bert]"}
        Assert.Equal(expected, Lines(ConfigFile("postoffices", GroupPO, "GROUPS", "g03group.TAB")))
        Assert.True(Window.RunVerb(StandardVerbs.Refresh))
        Assert.True(WaitForItems(expected))

        ' A duplicate among the selected mailboxes is refused before any of them is added.
        NewGroup("g03other", "g03other")
        SelectUnder(GroupPO, GroupDomain, "Groups", "g03other")
        ' The first round adds bert alone. The second selects anna and bert together and is
        ' refused because bert is already a member.
        For Each names In {({"bert"}), ({"anna", "bert"})}
            Console.OnDialog = Function(f)
                                   If f.GetType().Name <> "frmGroupMember" Then Return False
                                   ' This is deferred with Later so the refusal message box, shown
                                   ' while frmGroupMember is open, is handled and recorded. Cancel
                                   ' then closes the dialog if OK left it open.
                                   Return Later(f, Sub(d)
                                                       Press(d, "cmdAdvanced")
                                                       For Each name In names
                                                           SetValue(d, "lstMailboxes", name)
                                                           Press(d, "cmdAdd")
                                                       Next
                                                       Press(d, "cmdOK")
                                                       If d.Visible Then Press(d, "cmdCancel")
                                                   End Sub)
                               End Function
            Assert.True(Window.RunAction("Create New Group Member..."))
        Next
        Assert.Contains(Console.TakeDialogs(), Function(d) d.Contains("Address is already in group."))
        ' Only bert is stored, which shows that anna from the refused round was not added either.
        Assert.Equal({"[SF:" & GroupPO & "/bert]"}, Lines(ConfigFile("postoffices", GroupPO, "GROUPS", "g03other.TAB")))
    End Sub

    <Fact>
    Public Sub G04_MembersAreImportedAndExported()
        NewGroup("g04group", "g04group")
        SelectUnder(GroupPO, GroupDomain, "Groups", "g04group")
        ' The first column keeps the qualifier's opening quote, the last its closing one.
        Dim source = TempFile("g04.csv", """mail"",""name"",""id""", """carl@far.test"",""Carl"",""1""", """dora@far.test"",""Dora"",""2""")
        ' Column "1: \"mail" is the e-mail column of this file. False runs the import on the
        ' selected group node.
        AssertNoErrors(ImportMembers(source, False, "1: ""mail"))

        Dim expected = {"[SMTP:carl@far.test]", "[SMTP:dora@far.test]"}
        Assert.Equal(expected, Lines(ConfigFile("postoffices", GroupPO, "GROUPS", "g04group.TAB")))
        Assert.True(WaitForItems(expected))

        ' From the Groups list, with the group selected.
        SelectUnder(GroupPO, GroupDomain, "Groups")
        ' The Groups list may still be loading, so selection is retried until exactly one item is
        ' selected.
        Assert.True(Window.WaitFor(Function() Window.SelectResultItems("g04group") = 1, 10000))
        Dim target = TempFile("g04-export.txt")
        AssertNoErrors(ExportMembers(target, True))
        ' The export writes the same SMTP addresses as the member file, one per line, in the same
        ' order.
        Assert.Equal(expected, Lines(target))
    End Sub

    <Fact>
    Public Sub G05_SelectedMembersAreRemoved()
        NewGroup("g05group", "g05group")
        For Each address In {"[SMTP:one@far.test]", "[SMTP:two@far.test]", "[SMTP:three@far.test]"}
            ' Members are added through the record class. The selection below then works on rows
            ' that the console loads from the file.
            Using m As New GroupMember With {.Postoffice = GroupPO, .Mailbox = "g05group", .Address = address}
                m.AddGroupMember()
            End Using
        Next
        SelectUnder(GroupPO, GroupDomain, "Groups", "g05group")
        Assert.True(WaitForItems("[SMTP:one@far.test]", "[SMTP:two@far.test]", "[SMTP:three@far.test]"))
        ' SelectResultItems returns how many items it selected, so 2 confirms both addresses were
        ' found in the list.
        Assert.Equal(2, Window.SelectResultItems("[SMTP:one@far.test]", "[SMTP:three@far.test]"))
        Assert.True(Window.RunVerb(StandardVerbs.Delete, True))
        Dim dialogs = Console.TakeDialogs()
        ' The confirmation message includes the selected count, which was answered without
        ' failing.
        Assert.Contains("MessageBox: Are you sure you wish to delete the 2 selected group members?", dialogs)
        AssertNoErrors(dialogs)

        ' Only the unselected middle member remains in the file.
        Assert.Equal({"[SMTP:two@far.test]"}, Lines(ConfigFile("postoffices", GroupPO, "GROUPS", "g05group.TAB")))
        Assert.True(Window.RunVerb(StandardVerbs.Refresh))
        Assert.True(WaitForItems("[SMTP:two@far.test]"))
    End Sub

    <Fact>
    Public Sub G06_GroupsAreDisabledEnabledAndDeleted()
        NewGroup("g06first", "g06first")
        NewGroup("g06second", "g06second")
        SelectUnder(GroupPO, GroupDomain, "Groups")
        ' Both groups must be listed and selected before the selection actions run.
        Assert.True(Window.WaitFor(Function() Window.SelectResultItems("g06first", "g06second") = 2, 10000))
        Assert.True(Window.RunAction("Disable", True), "Disable")
        ' If(..., "") turns a missing row into an empty string, so EndsWith does not throw while
        ' the rows are being rewritten. The last field becomes "0" when a group is disabled.
        Assert.True(Window.WaitFor(Function() If(GroupRow("g06first"), "").EndsWith(vbTab & "0") AndAlso If(GroupRow("g06second"), "").EndsWith(vbTab & "0"), 10000), "disabled " & GroupRow("g06first") & GroupRow("g06second"))
        ' Enable is waited for because it is offered only once the console sees the disabled
        ' state.
        Assert.True(Window.WaitFor(Function() Window.IsActionEnabled("Enable", True), 10000), "Enable offered")
        Assert.True(Window.RunAction("Enable", True), "Enable")
        Assert.True(Window.WaitFor(Function() If(GroupRow("g06first"), "").EndsWith(vbTab & "1") AndAlso If(GroupRow("g06second"), "").EndsWith(vbTab & "1"), 10000), "enabled " & GroupRow("g06first") & GroupRow("g06second"))
        SelectUnder(GroupPO, GroupDomain, "Groups", "g06first")
        ' Actions run on the selected node, so their file changes are checked at once without
        ' polling.
        Assert.True(Window.RunAction("Disable"), "node Disable")
        Assert.EndsWith(vbTab & "0", GroupRow("g06first"))
        Assert.True(Window.RunAction("Enable"), "node Enable")
        Assert.EndsWith(vbTab & "1", GroupRow("g06first"))

        SelectUnder(GroupPO, GroupDomain, "Groups")
        Assert.True(Window.WaitFor(Function() Window.SelectResultItems("g06first", "g06second") = 2, 10000))
        ' The Delete verb acts on both selected groups after one confirmation, whose text gives
        ' the count.
        Assert.True(Window.RunVerb(StandardVerbs.Delete, True))
        Dim dialogs = Console.TakeDialogs()
        Assert.Contains("MessageBox: Are you sure you wish to delete the 2 selected groups?", dialogs)
        AssertNoErrors(dialogs)

        Assert.Null(GroupRow("g06first"))
        Assert.Null(GroupRow("g06second"))
        Assert.Empty(MappingsTo("[SF:" & GroupPO & "/g06first]"))
        ' Deleting a group removes its row, its address mappings, its member file, its result item
        ' and its tree node.
        Assert.False(File.Exists(ConfigFile("postoffices", GroupPO, "GROUPS", "g06second.TAB")))
        Assert.DoesNotContain("g06first", Window.GetResultItems())
        Assert.Null(Window.FindNode(PostofficePath(GroupPO, GroupDomain).Concat({"Groups", "g06second"}).ToArray()))
    End Sub

    <Fact>
    Public Sub GroupWithoutNameOrAddressIsRefused()
        SelectUnder(GroupPO, GroupDomain, "Groups")
        Dim errors As New List(Of String)
        ' This handler works synchronously, without Later, because pressing OK on an empty dialog
        ' opens no other dialog.
        Console.OnDialog = Function(f)
                               If Not TypeOf f Is NewItem Then Return False
                               ' The group name box is a RestrictedInputTextBox, and its
                               ' ErrorProvider holds validation messages for both the box and the
                               ' mapping list.
                               Dim name = CType(ControlValues.FindControl(f, "txtGroup"), RestrictedInputTextBox)
                               Press(f, "OKButton")
                               errors.Add(name.ErrorProvider.GetError(name))
                               errors.Add(name.ErrorProvider.GetError(ControlValues.FindControl(f, "lstMappings")))
                               ' The dialog is still visible after the refused OK. CStr records
                               ' that as "True".
                               errors.Add(CStr(f.Visible))
                               Press(f, "CancelWindowButton")
                               Return True
                           End Function
        Assert.True(Window.RunAction("New Group..."))
        Assert.Equal({"You must enter a group name.", "You need to add at least one external address for this group.", "True"}, errors)
        ' No GROUPS.TAB row may start with a tab, which would be a group with an empty name.
        Assert.DoesNotContain(Lines(ConfigFile("postoffices", GroupPO, "GROUPS.TAB")), Function(l) l.StartsWith(vbTab))
    End Sub

    <Fact>
    Public Sub GroupMemberWithoutAddressIsRefused()
        NewGroup("g00empty", "g00empty")
        SelectUnder(GroupPO, GroupDomain, "Groups", "g00empty")
        Console.OnDialog = Function(f)
                               If f.GetType().Name <> "frmGroupMember" Then Return False
                               ' This is deferred with Later so the warning box raised by each OK
                               ' is shown and recorded while frmGroupMember stays open.
                               Return Later(f, Sub(d)
                                                   ' OK with no address, then OK with a value that is
                                                   ' not an address, gives one warning each before
                                                   ' Cancel closes the dialog.
                                                   Press(d, "cmdOK")
                                                   SetValue(d, "txtAddress", "not-an-address")
                                                   Press(d, "cmdOK")
                                                   Press(d, "cmdCancel")
                                               End Sub)
                           End Function
        Assert.True(Window.RunAction("Create New Group Member..."))
        Dim dialogs = Console.TakeDialogs()
        Assert.Equal(2, dialogs.Count(Function(d) d.StartsWith("MessageBoxForm: Warning")))
        ' Lines also returns empty if the member file was never written, so this holds either way.
        Assert.Empty(Lines(ConfigFile("postoffices", GroupPO, "GROUPS", "g00empty.TAB")))
    End Sub

#End Region

#Region "Lists"

    Private Function ListSettings(name As String) As Dictionary(Of String, String)
        ' Each .CFG line is a key, a tab and a value. A key with no tab maps to "". For example,
        ' "ListStatus", a tab and "1" gives ListStatus = "1". A repeated key makes ToDictionary
        ' throw, and a missing file gives an empty dictionary whose indexer throws
        ' KeyNotFoundException.
        Return Lines(ConfigFile("postoffices", ListPO, "LISTS", name & ".CFG")).Select(Function(l) l.Split(ControlChars.Tab)).
            ToDictionary(Function(f) f(0), Function(f) If(f.Length > 1, f(1), ""))
    End Function

    Private Function ListMembers(name As String) As String()
        ' Only the first tab field of each member line is kept, which is the member's address.
        Return Lines(ConfigFile("postoffices", ListPO, "LISTS", name & ".TAB")).Select(Function(l) l.Split(ControlChars.Tab)(0)).ToArray()
    End Function

    ''' <summary>Creates a list through "New List..." (owner boss@...); returns the dialogs seen.</summary>
    Private Function NewList(name As String, Optional moderator As String = "boss@far.test") As String()
        SelectUnder(ListPO, ListDomain, "Lists")
        ' Only the New List dialog is answered. It is deferred with Later so a refusal box raised
        ' by OK can still be seen.
        Console.OnDialog = Function(f)
                               If Not TypeOf f Is NewItem Then Return False
                               Return Later(f, Sub(d)
                                                   ' The description is derived from the name. For
                                                   ' example, "ls01news" gets "About ls01news", which
                                                   ' LS01 checks.
                                                   SetValue(d, "txtName", name)
                                                   SetValue(d, "txtModerator", moderator)
                                                   SetValue(d, "txtDescription", "About " & name)
                                                   Press(d, "OKButton")
                                                   ' If OK is refused and the dialog stays open, Cancel
                                                   ' closes it so RunAction returns.
                                                   If d.Visible Then Press(d, "CancelWindowButton")
                                               End Sub)
                           End Function
        Dim ran = Window.RunAction("New List...")
        Console.OnDialog = Nothing
        Dim dialogs = Console.TakeDialogs()
        Assert.True(ran, "New List... not offered: " & String.Join("|", Window.GetActions()))
        Return dialogs
    End Function

    Private Sub AddListMembers(ParamArray addresses As String())
        ' Each InputBox takes the next address from the queue. Dialogs of any other type return
        ' False.
        Dim pending As New Queue(Of String)(addresses)
        Console.OnDialog = Function(f)
                               If Not TypeOf f Is CylaTia.Administration.Console.InputBox Then Return False
                               SetValue(f, "InputText", pending.Dequeue())
                               Press(f, "OKButton")
                               Return True
                           End Function
        ' Each run of "Create New List Member..." opens one InputBox, so there is one run per
        ' address.
        For i = 1 To addresses.Length
            Assert.True(Window.RunAction("Create New List Member..."))
        Next
        Console.OnDialog = Nothing
    End Sub

    <Fact>
    Public Sub LS01_NewListIsStoredWithItsAddress()
        AssertNoErrors(NewList("ls01news"))

        Dim settings = ListSettings("ls01news")
        Assert.Equal("About ls01news", settings("Description"))
        ' Addresses typed without a prefix are stored with an SMTP prefix, and the list's own
        ' address is its name at the list domain.
        Assert.Equal("[SMTP:boss@far.test]", settings("ModeratorAddress"))
        Assert.Equal("[SMTP:ls01news@" & ListDomain & "]", settings("ListAddress"))
        Assert.Equal("1", settings("ListStatus"))
        ' The list's address is mapped to an LS destination made from the postoffice and the list
        ' name.
        Assert.Equal({"[SMTP:ls01news@" & ListDomain & "]"}, MappingsTo("[LS:" & ListPO & "/ls01news]"))
        Assert.True(File.Exists(ConfigFile("postoffices", ListPO, "LISTS", "ls01news.TAB")))
        Assert.NotNull(Window.WaitForNode(5000, PostofficePath(ListPO, ListDomain).Concat({"Lists", "ls01news"}).ToArray()))

        ' The Lists result view may still be loading, so selection is retried until the new list
        ' is selected.
        Assert.True(Window.WaitFor(Function() Window.SelectResultItems("ls01news") = 1, 10000))
        Dim sheet = OpenSheet(True, "General")
        Assert.Equal("ls01news", sheet.GetValue("txtName"))
        Assert.Equal("boss@far.test", sheet.GetValue("txtModerator"))
        Assert.Equal("About ls01news", sheet.GetValue("txtDescription"))
        ' The sheet shows addresses without their SMTP prefix.
        Assert.Equal("ls01news@" & ListDomain, sheet.GetValue("txtAddress"))
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub LS02_ListPagesAreStoredAndShownAgain()
        NewList("ls02list")
        System.IO.Directory.CreateDirectory(ConfigFile("postoffices", ListPO, "annotations"))
        ' The footer text is written straight into the annotations folder as "<list>-FOOTER.TXT"
        ' before the sheet opens, so the sheet must read it from there.
        File.WriteAllText(ConfigFile("postoffices", ListPO, "annotations", "ls02list-FOOTER.TXT"), "Sent by [ME_LIST]")
        SelectUnder(ListPO, ListDomain, "Lists", "ls02list")
        Dim sheet = OpenSheet(False, "General")
        sheet.SetValue("txtDescription", "Weekly notes")
        ' Choosing "Moderated" is expected to store ListType as 1.
        sheet.SetValue("cboType", "Moderated")
        sheet.SetValue("txtModerator", "chief@far.test")
        ' Options is page 1. The option names end in the value stored. For example,
        ' _optPostAccess_2 gives PostingMode=2, and _optReplyMode_1 gives ReplyToMode=1.
        Assert.True(sheet.SelectPage(1))
        sheet.SetValue("_optPostAccess_2", True)
        sheet.SetValue("txtPassword", "s3cret")
        sheet.SetValue("_optReplyMode_1", True)
        sheet.SetValue("_optSubjectPrefix_2", True)
        sheet.SetValue("txtSubjectPrefix", "[notes]")
        Assert.True(sheet.SelectPage(3))
        ' The check box on page 3 is set through ControlValues inside Window.Execute, so it runs
        ' on the window's thread. The stored settings show it as FooterAnnotationStatus=1 with
        ' HeaderAnnotationStatus=0.
        Dim footer = ControlValues.FindControl(sheet.GetPage(3).Control, "chkHeader")
        Window.Execute(Sub() ControlValues.SetValue(footer, True))
        Assert.True(sheet.PressOK())
        AssertNoErrors(Console.TakeDialogs())

        Dim settings = ListSettings("ls02list")
        ' All keys are joined into one string, so a single failure shows every stored value at
        ' once.
        Dim stored = String.Join("|", {"Description", "ListType", "ModeratorAddress", "PostingMode", "Password", "ReplyToMode", "SubjectPrefixStatus",
                                       "SubjectPrefix", "FooterAnnotationStatus", "HeaderAnnotationStatus"}.Select(Function(k) k & "=" & settings(k)))
        Assert.Equal("Description=Weekly notes|ListType=1|ModeratorAddress=[SMTP:chief@far.test]|PostingMode=2|Password=s3cret|ReplyToMode=1|" &
                     "SubjectPrefixStatus=2|SubjectPrefix=[notes]|FooterAnnotationStatus=1|HeaderAnnotationStatus=0", stored)

        SelectUnder(ListPO, ListDomain, "Lists", "ls02list")
        ' The sheet is reopened on the Options page to check that each stored value is shown
        ' again.
        sheet = OpenSheet(False, "Options")
        Assert.Equal(True, sheet.GetValue("_optPostAccess_2"))
        Assert.Equal("s3cret", sheet.GetValue("txtPassword"))
        Assert.Equal(True, sheet.GetValue("_optReplyMode_1"))
        Assert.Equal("[notes]", sheet.GetValue("txtSubjectPrefix"))
        Dim footerPage = sheet.GetPage(3).Control
        ' Window.Evaluate reads page 3's controls on the window's thread and returns their values
        ' to the test.
        Assert.Equal(True, Window.Evaluate(Function() ControlValues.GetValue(ControlValues.FindControl(footerPage, "chkHeader"))))
        Assert.Equal("Sent by [ME_LIST]", Window.Evaluate(Function() ControlValues.GetValue(ControlValues.FindControl(footerPage, "txtText"))))
        Assert.Equal("Moderated", sheet.GetValue("cboType"))
        sheet.PressCancel()

        ' A new name whose address is already used elsewhere is refused.
        AddressMap.CreateMapping("SF", "ls02taken@" & ListDomain, ListPO, "someone", "")
        SelectUnder(ListPO, ListDomain, "Lists", "ls02list")
        sheet = OpenSheet(False, "General")
        sheet.SetValue("txtName", "ls02taken")
        ' PressOK returns False because the rename is refused and the sheet stays open.
        Assert.False(sheet.PressOK())
        sheet.PressCancel()
        ' The list's settings file keeps its old name after the refused rename.
        Assert.True(File.Exists(ConfigFile("postoffices", ListPO, "LISTS", "ls02list.CFG")))
    End Sub

    <Fact>
    Public Sub LS03_MembersAreAddedOneByOne()
        NewList("ls03list")
        SelectUnder(ListPO, ListDomain, "Lists", "ls03list")
        AddListMembers("eve@far.test", "finn@far.test")
        AssertNoErrors(Console.TakeDialogs())

        ' Members are stored in the order added, each with an SMTP prefix.
        Assert.Equal({"[SMTP:eve@far.test]", "[SMTP:finn@far.test]"}, ListMembers("ls03list"))
        Assert.True(Window.RunVerb(StandardVerbs.Refresh))
        Assert.True(WaitForItems("[SMTP:eve@far.test]", "[SMTP:finn@far.test]"))
    End Sub

    <Fact>
    Public Sub LS04_MembersAreImportedAndExported()
        NewList("ls04list")
        SelectUnder(ListPO, ListDomain, "Lists", "ls04list")
        ' The e-mail column is third here. The rows hold two good addresses, the list's own
        ' address and "nobody", which is not an address.
        Dim source = TempFile("ls04.csv", """name"",""id"",""mail""", """Gus"",""1"",""gus@far.test""", """Hana"",""2"",""hana@far.test""", """Self"",""3"",""ls04list@" & ListDomain & """", """Bad"",""4"",""nobody""")
        Dim dialogs = ImportMembers(source, False, "3: mail""")
        AssertNoErrors(dialogs)
        ' At least one error box appears for the rejected rows, but none of them is an exception
        ' report.
        Assert.Contains(dialogs, Function(d) d.StartsWith("MessageBoxForm: Error"))

        ' Only the two valid outside addresses are imported. The list's own address and "nobody"
        ' are left out.
        Dim expected = {"[SMTP:gus@far.test]", "[SMTP:hana@far.test]"}
        Assert.Equal(expected, ListMembers("ls04list"))
        Assert.True(WaitForItems(expected))

        SelectUnder(ListPO, ListDomain, "Lists")
        Assert.True(Window.WaitFor(Function() Window.SelectResultItems("ls04list") = 1, 10000))
        Dim target = TempFile("ls04-export.txt")
        AssertNoErrors(ExportMembers(target, True))
        ' The export is compared with whole member-file lines, including any fields after the
        ' first. ListMembers keeps only the first field.
        Assert.Equal(Lines(ConfigFile("postoffices", ListPO, "LISTS", "ls04list.TAB")), Lines(target))
    End Sub

    <Fact>
    Public Sub LS05_SelectedMembersAreRemoved()
        NewList("ls05list")
        SelectUnder(ListPO, ListDomain, "Lists", "ls05list")
        AddListMembers("ida@far.test", "jon@far.test", "kim@far.test")
        Assert.True(WaitForItems("[SMTP:ida@far.test]", "[SMTP:jon@far.test]", "[SMTP:kim@far.test]"))
        ' SelectResultItems returns 2 only if both addresses were listed and selected.
        Assert.Equal(2, Window.SelectResultItems("[SMTP:ida@far.test]", "[SMTP:kim@far.test]"))
        Assert.True(Window.RunVerb(StandardVerbs.Delete, True))
        Dim dialogs = Console.TakeDialogs()
        ' The confirmation message gives the count of selected list members.
        Assert.Contains("MessageBox: Are you sure you wish to delete the 2 selected list members?", dialogs)
        AssertNoErrors(dialogs)

        Assert.Equal({"[SMTP:jon@far.test]"}, ListMembers("ls05list"))
        Assert.True(Window.RunVerb(StandardVerbs.Refresh))
        Assert.True(WaitForItems("[SMTP:jon@far.test]"))
    End Sub

    <Fact>
    Public Sub LS06_ListsAreDisabledEnabledAndDeleted()
        NewList("ls06first")
        NewList("ls06second")
        SelectUnder(ListPO, ListDomain, "Lists")
        Assert.True(Window.WaitFor(Function() Window.SelectResultItems("ls06first", "ls06second") = 2, 10000))
        ' The status is looked up with FirstOrDefault, so a missing key or file gives Nothing
        ' rather than throwing, as indexing would. Nothing never equals "0" or "1", so the waits
        ' keep polling.
        Dim status = Function(name As String) ListSettings(name).Where(Function(kv) kv.Key = "ListStatus").Select(Function(kv) kv.Value).FirstOrDefault()
        Assert.True(Window.RunAction("Disable", True), "Disable")
        Assert.True(Window.WaitFor(Function() status("ls06first") = "0" AndAlso status("ls06second") = "0", 10000), "disabled")
        ' Enable is offered only once the console sees both lists disabled, so it is waited for.
        Assert.True(Window.WaitFor(Function() Window.IsActionEnabled("Enable", True), 10000), "Enable offered")
        Assert.True(Window.RunAction("Enable", True), "Enable")
        Assert.True(Window.WaitFor(Function() status("ls06first") = "1" AndAlso status("ls06second") = "1", 10000), "enabled")
        SelectUnder(ListPO, ListDomain, "Lists", "ls06first")
        ' The node's own actions take effect at once, so the status is read without polling.
        Assert.True(Window.RunAction("Disable"), "node Disable")
        Assert.Equal("0", status("ls06first"))
        Assert.True(Window.RunAction("Enable"), "node Enable")
        Assert.Equal("1", status("ls06first"))

        SelectUnder(ListPO, ListDomain, "Lists")
        Assert.True(Window.WaitFor(Function() Window.SelectResultItems("ls06first", "ls06second") = 2, 10000))
        Assert.True(Window.RunVerb(StandardVerbs.Delete, True))
        AssertNoErrors(Console.TakeDialogs())

        ' Deleting a list removes its settings and member files, its address mappings, its result
        ' item and its tree node.
        Assert.False(File.Exists(ConfigFile("postoffices", ListPO, "LISTS", "ls06first.CFG")))
        Assert.False(File.Exists(ConfigFile("postoffices", ListPO, "LISTS", "ls06second.TAB")))
        Assert.Empty(MappingsTo("[LS:" & ListPO & "/ls06first]"))
        Assert.True(Window.WaitFor(Function() Not Window.GetResultItems().Intersect({"ls06first", "ls06second"}).Any(), 10000))
        Assert.Null(Window.FindNode(PostofficePath(ListPO, ListDomain).Concat({"Lists", "ls06second"}).ToArray()))
    End Sub

    <Fact>
    Public Sub ListWithoutNameOrOwnerIsRefused()
        SelectUnder(ListPO, ListDomain, "Lists")
        Dim errors As New List(Of String)
        Console.OnDialog = Function(f)
                               If Not TypeOf f Is NewItem Then Return False
                               Dim name = CType(ControlValues.FindControl(f, "txtName"), RestrictedInputTextBox)
                               Dim owner = CType(ControlValues.FindControl(f, "txtModerator"), RestrictedInputTextBox)
                               ' OK with empty fields puts one message on the name box and one on
                               ' the owner box.
                               Press(f, "OKButton")
                               errors.Add(name.ErrorProvider.GetError(name))
                               errors.Add(owner.ErrorProvider.GetError(owner))
                               SetValue(f, "txtName", "ls00list")
                               ' A postmaster address is refused as the owner, so the second OK
                               ' leaves the owner box with a new message and the dialog open.
                               SetValue(f, "txtModerator", "postmaster@far.test")
                               Press(f, "OKButton")
                               errors.Add(owner.ErrorProvider.GetError(owner))
                               errors.Add(CStr(f.Visible))
                               Press(f, "CancelWindowButton")
                               Return True
                           End Function
        Assert.True(Window.RunAction("New List..."))
        Assert.Equal({"You must enter a list name.", "You must enter a list owner.", "A postmaster address cannot be used as a moderator.", "True"}, errors)
        ' Neither refused OK wrote a settings file for the name that was typed.
        Assert.False(File.Exists(ConfigFile("postoffices", ListPO, "LISTS", "ls00list.CFG")))
    End Sub

    <Fact>
    Public Sub ListMemberMustBeAnotherValidAddress()
        NewList("ls00own")
        SelectUnder(ListPO, ListDomain, "Lists", "ls00own")
        ' The list's own address and a malformed one each give one error box, and neither is
        ' added.
        AddListMembers("ls00own@" & ListDomain, "not an address")
        Dim dialogs = Console.TakeDialogs()
        Assert.Equal(2, dialogs.Count(Function(d) d.StartsWith("MessageBoxForm: Error")))
        Assert.Empty(ListMembers("ls00own"))
    End Sub

#End Region

#Region "Directory and SMS addresses"

    ''' <summary>
    ''' DR01-DR05 (the Directory node: entries, text and vCard import, vCard export, entries for all mailboxes,
    ''' deletion) and SM01 (the SMS Addresses node) are Enterprise-only: under the Standard edition the
    ''' postoffice offers neither node, and nothing grants that edition.
    ''' </summary>
    <Fact>
    Public Sub DR01_DR05_SM01_DirectoryAndSmsNodesAreRefusedOnStandardEdition()
        ' The postoffice node is made or found through PostofficePath, then waited for.
        Dim po = Window.WaitForNode(10000, PostofficePath(GroupPO, GroupDomain))
        ' The child nodes are read on the window's thread through Window.Evaluate.
        Dim children = Window.Evaluate(Function() po.Children.Cast(Of ScopeNode)().Select(Function(c) c.DisplayName).ToArray())
        ' Exactly these four children, in this order, are expected. There are no Directory or SMS
        ' Addresses nodes.
        Assert.Equal({"Domains", "Mailboxes", "Groups", "Lists"}, children)
        ' The registry is expected to hold no product code and a Platform value of 0. This is the
        ' state in which only the four nodes above are offered.
        Assert.Equal("", RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia\Registration", "Product Code", "", ""))
        Assert.Equal(0, RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Providers", "Platform", 0, ""))

        ' The rest of the postoffice still works: its groups and lists open.
        SelectUnder(GroupPO, GroupDomain, "Groups")
        Assert.Contains("New Group...", Window.GetActions())
        SelectUnder(GroupPO, GroupDomain, "Lists")
        Assert.Contains("New List...", Window.GetActions())
    End Sub

#End Region

End Class
