' Jobs on WebAdmin, WebMail and their web sites (W01-W09): host headers and site bindings, the sites WebAdmin and
' WebMail are installed on, their properties, the skin catalogue and the personalisation watermarks.
Imports System.IO
Imports System.Net
Imports System.Threading
Imports CylaTia.Administration
Imports MmcHost

''' <summary>
''' xUnit runs tests that share a collection one after another and gives them one shared
''' ConsoleFixture. It builds a new WebTests for each test, so the constructor below runs before
''' every test.
''' </summary>
<Collection("Console")>
Public Class WebTests
    ''' <summary>
    ''' This field hides System.Console inside the class. Every use of Console here means the shared
    ''' fixture, which records dialogs and answers them.
    ''' </summary>
    Private ReadOnly Console As ConsoleFixture
    Private ReadOnly Window As ConsoleWindow
    ''' <summary>
    ''' Registry key that RegistryAccess reads from and writes to. The WebAdmin, WebMail and
    ''' Administration subkeys used below are built by appending to it.
    ''' </summary>
    Private Const Root As String = "SOFTWARE\CylaTia\CylaTia"
    Private Const WebMailOptions As String = Root & "\Services\WebMail\Options"
    ''' <summary>
    ''' Shared ReadOnly values are read once, when the class is first used, so every test sees the
    ''' same application and configuration directories.
    ''' </summary>
    Private Shared ReadOnly AppDir As String = RegistryAccess.GetRegistryString(Root, "Application Directory", "", "")
    Private Shared ReadOnly ConfigDir As String = RegistryAccess.GetRegistryString(Root, "Configuration Directory", "", "")
    ''' <summary>
    ''' Scope-node path down to the services container. SelectService and WaitForNode append a
    ''' service name, such as WebMail, to a copy of it.
    ''' </summary>
    Private Shared ReadOnly Services As String() = {"Servers", "localhost", "Services and Connectors"}

    ''' <summary>
    ''' Runs before each test. TakeDialogs drains whatever dialogs earlier tests left recorded, so a
    ''' test's own TakeDialogs or Run sees only its dialogs. MakeBases is written to be repeated:
    ''' CreateDirectory does nothing for folders that exist, and the language row is added only
    ''' once.
    ''' </summary>
    Public Sub New(fixture As ConsoleFixture)
        Console = fixture
        Window = fixture.Window
        Console.TakeDialogs()
        MakeBases()
    End Sub

#Region "Helpers"
    ' Beside the installed bases (WebClassic with skin Blue for both applications, English): a second skin, a
    ' second WebMail base with two skins, a second WebAdmin base and a second language.
    Private Shared Sub MakeBases()
        ' WebModern gets two skins, Dark and Light. AddHostHeader picks Light for any base that is
        ' not WebClassic, and W02 and W04 expect Dark and Light to be there.
        For Each skin In {"WebClassic\skins\Green", "WebModern\skins\Dark", "WebModern\skins\Light"}
            ' The paths are written with backslashes and converted to the platform separator
            ' before being combined under the NETWebMail folder.
            IO.Directory.CreateDirectory(Path.Combine(AppDir, "NETWebMail", skin.Replace("\"c, Path.DirectorySeparatorChar)))
        Next
        ' WebModern gets an empty default.aspx beside its skins folder. Each run overwrites it
        ' with empty text.
        File.WriteAllText(Path.Combine(AppDir, "NETWebMail", "WebModern", "default.aspx"), "")
        ' Second WebAdmin base. W05 selects W05Grey and expects it to be stored as DefaultBase.
        IO.Directory.CreateDirectory(Path.Combine(AppDir, "NETWebAdmin", "W05Grey", "skins"))
        ' The Contains check keeps the repeated constructor from appending duplicate rows. The row
        ' is a tab-separated code and name, and the name Deutsch is what AddHostHeader and W01
        ' select and expect.
        If Not File.ReadAllText(Path.Combine(AppDir, "LANGUAGES.TAB")).Contains("Deutsch") Then File.AppendAllText(Path.Combine(AppDir, "LANGUAGES.TAB"), "de" & vbTab & "Deutsch" & vbCrLf)
    End Sub

    ''' <summary>
    ''' Creates an active postoffice through the administration API. The Host is set empty and
    ''' applied with SetHost before the name and account are filled in and AddPostoffice is called.
    ''' The tests pass names of their own, such as w01office.
    ''' </summary>
    Private Shared Sub MakePostoffice(name As String)
        Using po As New Postoffice
            po.Host = "" : po.SetHost()
            po.Name = name : po.Account = name : po.Status = 1
            po.AddPostoffice()
        End Using
    End Sub

    ' The rows of a store file of the configuration directory (tab-separated).
    Private Shared Function Rows(name As String) As List(Of String())
        ' Matches the file name ignoring case. A missing file gives an empty list, so SiteId,
        ' Binding, App and HostSettings return nothing rather than throwing.
        Dim file = IO.Directory.GetFiles(ConfigDir).FirstOrDefault(Function(f) String.Equals(Path.GetFileName(f), name, StringComparison.OrdinalIgnoreCase))
        If file Is Nothing Then Return New List(Of String())
        ' Blank lines are dropped and each row is split on tabs. Column indexes below count from
        ' zero, so a SITE row of WEBSERVER.TAB has its id in column 1 and its name in column 2.
        Return IO.File.ReadAllLines(file).Where(Function(l) l.Length > 0).Select(Function(l) l.Split(ControlChars.Tab)).ToList()
    End Function

    ' The id of the web server's site called name ("" when there is none).
    Private Shared Function SiteId(name As String) As String
        ' The first SITE row with that name wins. The kind and name comparisons are exact, with
        ' case significant.
        Dim row = Rows("WEBSERVER.TAB").FirstOrDefault(Function(r) r(0) = "SITE" AndAlso r(2) = name)
        Return If(row Is Nothing, "", row(1))
    End Function

    ' The BINDING row of site for a host header (Nothing when there is none).
    Private Shared Function Binding(site As String, host As String) As String()
        ' An unknown site gives id "". The lookup below then matches only BINDING rows whose site
        ' column is empty.
        Dim id = SiteId(site)
        ' Columns as W01 asserts them: 0 kind, 1 site id, 2 protocol, 3 IP ("" for All
        ' Unassigned), 4 port, 5 host header. The host header must match exactly.
        Return Rows("WEBSERVER.TAB").FirstOrDefault(Function(r) r(0) = "BINDING" AndAlso r(1) = id AndAlso r(5) = host)
    End Function

    ''' <summary>
    ''' Finds the APP row for a virtual path of a site, or Nothing. Only the path is compared
    ''' ignoring case, so "/MEWebMail" and "/meadmin" match however the store cases them. W03 and
    ''' W04 read column 3 as the physical path and columns 4, 6 and 7 from it.
    ''' </summary>
    Private Shared Function App(site As String, virtualPath As String) As String()
        Dim id = SiteId(site)
        Return Rows("WEBSERVER.TAB").FirstOrDefault(Function(r) r(0) = "APP" AndAlso r(1) = id AndAlso String.Equals(r(2), virtualPath, StringComparison.OrdinalIgnoreCase))
    End Function

    ' The settings of a host header: host, base, skin, postoffice, language.
    Private Shared Function HostSettings(host As String) As String()
        ' Matches the host exactly on column 0. The callers read columns 1 to 4 as base, skin,
        ' postoffice and language.
        Return Rows("WEBSITES.TAB").FirstOrDefault(Function(r) r(0) = host)
    End Function

    ' The Base column of the list row whose first column is host.
    Private Function ShownBase(host As String) As String
        ' Reads the result list through Window.Evaluate, as the other control reads in this class
        ' do, and returns the row's text.
        Return Window.Evaluate(Function()
                                   Dim lv = CType(ControlValues.FindControl(Window.CurrentControl, "List"), ListView)
                                   ' The upper bound comes from VirtualListSize when the list is
                                   ' virtual and from Items.Count otherwise. With three rows, i
                                   ' runs from 0 to 2.
                                   For i = 0 To If(lv.VirtualMode, lv.VirtualListSize, lv.Items.Count) - 1
                                       ' SubItems(3) is the fourth column, the Base column that
                                       ' W02 waits on after Select Base.
                                       If lv.Items(i).Text = host Then Return lv.Items(i).SubItems(3).Text
                                   Next
                                   ' Nothing when no row has that host. The WaitFor in W02 then
                                   ' keeps polling until the row shows up.
                                   Return Nothing
                               End Function)
    End Function

    Private Function SelectService(name As String) As Microsoft.ManagementConsole.FormView
        ' Waits up to 20 s for Servers > localhost > Services and Connectors > name. Concat builds
        ' a new array, so the shared Services array is left as it is.
        Dim node = Window.WaitForNode(20000, Services.Concat({name}).ToArray())
        Assert.NotNull(node)
        Return Window.SelectNode(node)
    End Function

    Private Sub WaitForItems(ParamArray items As String())
        ' Polls for up to 20 s until every given name is among the result items. On a timeout the
        ' message lists all the names that were wanted, joined with commas.
        Assert.True(Window.WaitFor(Function() items.All(Function(i) Window.GetResultItems().Contains(i)), 20000), String.Join(",", items))
    End Sub

    ''' <summary>
    ''' Asserts that the control exists before setting it, so a missing control fails with its name
    ''' instead of a null error inside SetValue.
    ''' </summary>
    Private Shared Sub SetIn(root As Control, name As String, value As Object)
        Dim c = ControlValues.FindControl(root, name)
        Assert.True(c IsNot Nothing, "No control " & name)
        ControlValues.SetValue(c, value)
    End Sub

    Private Shared Sub Click(root As Control, name As String)
        ' Does not check for a missing control. Callers only press buttons that the handled form
        ' is expected to have.
        ControlValues.Press(ControlValues.FindControl(root, name))
    End Sub

    ' Closes a dialog its handler left open (its input refused).
    Private Shared Sub CloseIfOpen(f As Form)
        ' An OK that accepts the input closes the form. A form that refused its input stays
        ' visible and is cancelled here, so the console action can finish and Run can return.
        If f.Visible Then f.DialogResult = DialogResult.Cancel : f.Close()
    End Sub

    ' Runs an action (of the node or of the list's selection) with handler answering the dialogs it opens
    ' (by form type name); returns every dialog seen, handled or not.
    Private Function Run(action As String, handlers As Dictionary(Of String, Action(Of Form)), Optional onSelection As Boolean = False,
                         Optional target As ConsoleWindow = Nothing) As String()
        ' Each dialog the console opens is passed here and is looked up by form type name, such as
        ' NewItem, frmSelectBase or InputBox. Returning False leaves the dialog unanswered by this
        ' test; it is still recorded for TakeDialogs.
        Console.OnDialog = Function(f)
                               GC.SuppressFinalize(f)
                               Dim handler As Action(Of Form) = Nothing
                               ' An unlisted form type is left to the fixture. W08 and W09 pass an
                               ' empty dictionary because only message boxes appear there.
                               If Not handlers.TryGetValue(f.GetType().Name, handler) Then Return False
                               handler(f)
                               CloseIfOpen(f)
                               Return True
                           End Function
        ' The Finally clears OnDialog even when RunAction fails or an assertion in a handler
        ' throws. Without it, a later test's dialogs would be answered by this test's handlers.
        Try
            ' target falls back to the main Window. W08 and W09 pass the second console that
            ' WithCatalogue opens. onSelection runs the action on the selected result items
            ' instead of the node.
            Assert.True(If(target, Window).RunAction(action, onSelection), action)
        Finally
            Console.OnDialog = Nothing
        End Try
        ' The dialog descriptions, including message boxes, are what NoErrors and the Contains
        ' checks inspect.
        Return Console.TakeDialogs()
    End Function

    ''' <summary>
    ''' Arguments alternate between a form type name and its handler, for example
    ''' Handlers("NewItem", a, "InputBox", b). A name given twice makes Add throw. Calling it with
    ''' no arguments gives an empty dictionary.
    ''' </summary>
    Private Shared Function Handlers(ParamArray pairs As Object()) As Dictionary(Of String, Action(Of Form))
        Dim result As New Dictionary(Of String, Action(Of Form))
        For i = 0 To pairs.Length - 1 Step 2
            result.Add(CStr(pairs(i)), CType(pairs(i + 1), Action(Of Form)))
        Next
        Return result
    End Function

    ' Answers the prompt for the web applications' proxy account password, where it is asked for.
    Private Shared Sub EnterPassword(f As Form)
        ' The answer contains no space; W03_AProxyPasswordWithASpaceIsRefused shows that one with
        ' a space is turned down.
        SetIn(f, "InputText", "Web-Proxy-7")
        Click(f, "OKButton")
    End Sub

    Private Shared Function NoErrors(dialogs As String()) As Boolean
        ' A dialog counts as an error when its description starts with ExceptionReport or contains
        ' "Error" anywhere. Success messages therefore pass.
        Return Not dialogs.Any(Function(d) d.StartsWith("ExceptionReport") OrElse d.Contains("Error"))
    End Function

    ' New Host Header... on a service node: host name, IP, port, the base listed at baseIndex with its second
    ' skin, a language and (WebMail) a postoffice. Returns the base chosen.
    Private Function AddHostHeader(service As String, host As String, ip As String, port As String, Optional postoffice As String = Nothing, Optional baseIndex As Integer = 1) As String
        ' The node must be selected first, because RunAction below runs against the current node.
        SelectService(service)
        Dim chosen As String = ""
        Dim dialogs = Run("New Host Header...", Handlers("NewItem", New Action(Of Form)(
            Sub(f)
                SetIn(f, "txtHostName", host)
                SetIn(f, "cboIPAddress", ip)
                SetIn(f, "txtPort", port)
                ' The base is chosen by position, not by name, so the combo is read directly. Its
                ' item text is kept in chosen and returned, and callers build their expected
                ' settings from it.
                Dim bases = CType(ControlValues.FindControl(f, "cboBase"), ComboBox)
                chosen = CStr(bases.Items(baseIndex))
                bases.SelectedIndex = baseIndex
                ' The skin follows the chosen base: Green when the base is WebClassic and Light
                ' otherwise. MakeBases creates both, Green under WebClassic and Light under
                ' WebModern.
                SetIn(f, "cboSkin", If(chosen = "WebClassic", "Green", "Light"))
                ' Deutsch is offered because MakeBases appended it to LANGUAGES.TAB.
                SetIn(f, "cboLanguage", "Deutsch")
                ' Only WebMail callers pass a postoffice. WebAdmin's form is never asked for
                ' cboPostoffice.
                If postoffice IsNot Nothing Then SetIn(f, "cboPostoffice", postoffice)
                Click(f, "OKButton")
            End Sub)))
        ' The dialog list is joined into the failure message, so an error dialog's text appears in
        ' the test output.
        Assert.True(NoErrors(dialogs), String.Join(" | ", dialogs))
        Return chosen
    End Function
#End Region

#Region "Host headers and site bindings"
    <Fact>
    Public Sub W01_NewHostHeadersAreBoundAndListed()
        MakePostoffice("w01office")
        ' baseIndex 0 picks the first listed base. Base holds its name, so the expectations below
        ' hold whichever base comes first.
        Dim base = AddHostHeader("WebMail", "w01mail.example.com", "127.0.0.1", "8081", "w01office", 0)
        ' Take(6) compares only the first six columns, so any further columns in the BINDING row
        ' do not affect the result.
        Assert.Equal({"BINDING", SiteId("CylaTia WebMail"), "http", "127.0.0.1", "8081", "w01mail.example.com"}, Binding("CylaTia WebMail", "w01mail.example.com").Take(6).ToArray())
        Assert.Equal({"w01mail.example.com", base, If(base = "WebClassic", "Green", "Light"), "w01office", "Deutsch"}, HostSettings("w01mail.example.com").Take(5).ToArray())
        WaitForItems("w01mail.example.com")

        AddHostHeader("WebAdmin", "w01admin.example.com", "All Unassigned", "8090")
        ' The address chosen as All Unassigned is stored as an empty IP. Skip(3).Take(2) compares
        ' columns 3 and 4, giving "" and "8090".
        Assert.Equal({"", "8090"}, Binding("CylaTia WebAdmin", "w01admin.example.com").Skip(3).Take(2).ToArray())
        WaitForItems("w01admin.example.com")

        ' Reopened from the WebMail list, the binding shows what was stored.
        SelectService("WebMail")
        WaitForItems("w01mail.example.com")
        ' SelectResultItems returns how many rows it selected. Exactly one must match the host.
        Assert.Equal(1, Window.SelectResultItems("w01mail.example.com"))
        Dim sheet = Window.OpenPropertySheet(True)
        Assert.Equal("8081", sheet.GetValue("txtPort"))
        Assert.Equal("127.0.0.1", sheet.GetValue("cboIPAddress"))
        Assert.Equal("w01office", sheet.GetValue("cboPostoffice"))
        Assert.Equal("Deutsch", sheet.GetValue("cboLanguage"))
        ' The property sheet shows the stored base, the same one AddHostHeader returned when the
        ' binding was made.
        Assert.Equal(base, sheet.GetValue("cboBase"))

        ' Renamed, the binding keeps its settings under the new name.
        sheet.SetValue("txtHostName", "w01renamed.example.com")
        Assert.True(sheet.PressOK())
        ' The ?. turns a missing row into Nothing, so Assert.Equal reports a mismatch instead of
        ' throwing NullReferenceException.
        Assert.Equal({"w01renamed.example.com", base, If(base = "WebClassic", "Green", "Light"), "w01office", "Deutsch"}, HostSettings("w01renamed.example.com")?.Take(5).ToArray())
    End Sub

    <Fact>
    Public Sub W01_AHostHeaderWithoutNameIsRefused()
        SelectService("WebMail")
        ' stayed and offered are filled inside the handler while NewItem is open and are checked
        ' after Run returns.
        Dim stayed As Boolean = False
        Dim offered As String() = {}
        Dim dialogs = Run("New Host Header...", Handlers("NewItem", New Action(Of Form)(
            Sub(f)
                SetIn(f, "cboBase", "WebClassic")
                ' Gathers the items of both the base and the skin combos after WebClassic is
                ' chosen. The skin list therefore reflects WebClassic, which must offer its
                ' installed skin Blue.
                offered = {"cboBase", "cboSkin"}.SelectMany(Function(c) CType(ControlValues.FindControl(f, c), ComboBox).Items.Cast(Of Object)().Select(Function(i) CStr(i))).ToArray()
                SetIn(f, "txtPort", "8089")
                ' OK is pressed with the host name still empty. stayed is read right after, before
                ' CloseIfOpen cancels the form.
                Click(f, "OKButton")
                stayed = f.Visible
            End Sub)))
        Assert.True(stayed)
        Assert.True(NoErrors(dialogs), String.Join(" | ", dialogs))
        Assert.Contains("WebClassic", offered)
        Assert.Contains("Blue", offered)
        ' Port 8089 was used only in this dialog. No BINDING row with it in column 4 proves
        ' nothing was stored.
        Assert.DoesNotContain(Rows("WEBSERVER.TAB"), Function(r) r(0) = "BINDING" AndAlso r(4) = "8089")
    End Sub

    <Fact>
    Public Sub W02_BindingsAreEditedGivenBaseAndSkinAndDeleted()
        ' Both headers share All Unassigned and port 80; they differ only in the host name.
        AddHostHeader("WebMail", "w02a.example.com", "All Unassigned", "80")
        AddHostHeader("WebMail", "w02b.example.com", "All Unassigned", "80")
        SelectService("WebMail")
        WaitForItems("w02a.example.com", "w02b.example.com")

        ' Properties: another port.
        Window.SelectResultItems("w02a.example.com")
        Dim sheet = Window.OpenPropertySheet(True)
        sheet.SetValue("txtPort", "8082")
        Assert.True(sheet.PressOK())
        ' Column 4 of the BINDING row is the port, changed from 80 to 8082.
        Assert.Equal("8082", Binding("CylaTia WebMail", "w02a.example.com")(4))

        ' Select Base... and Select Skins... for both bindings.
        WaitForItems("w02a.example.com", "w02b.example.com")
        ' Both rows are selected, so Run is called with onSelection True and frmSelectBase applies
        ' to both host headers.
        Assert.Equal(2, Window.SelectResultItems("w02a.example.com", "w02b.example.com"))
        Dim dialogs = Run("Select Base...", Handlers("frmSelectBase", New Action(Of Form)(
            Sub(f)
                SetIn(f, "cboBase", "WebModern")
                Click(f, "cmdOK")
            End Sub)), True)
        Assert.True(NoErrors(dialogs), String.Join(" | ", dialogs))
        Assert.Equal("WebModern", HostSettings("w02a.example.com")(1))
        Assert.Equal("WebModern", HostSettings("w02b.example.com")(1))

        ' The skins apply by the base each row shows, so the list must show the new base first.
        Assert.True(Window.WaitFor(Function() ShownBase("w02a.example.com") = "WebModern" AndAlso ShownBase("w02b.example.com") = "WebModern", 10000))
        ' Selects both rows again, polling for up to 10 s until the count is 2, because the
        ' refreshed list must be selectable before Select Skins runs on it.
        Assert.True(Window.WaitFor(Function() Window.SelectResultItems("w02a.example.com", "w02b.example.com") = 2, 10000))
        dialogs = Run("Select Skins...", Handlers(
            "frmConfigureSiteSkins", New Action(Of Form)(
                Sub(f)
                    ' Double-click the WebModern row and pick its skin, then OK.
                    Dim list = CType(ControlValues.FindControl(f, "lvwSkinSelect"), ListView)
                    Dim row = list.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "WebModern")
                    row.Selected = True
                    ' Invokes the protected ListView.OnItemActivate by reflection, which raises
                    ' ItemActivate as a double-click would. The frmSelectSkin handler answers the
                    ' dialog this opens before the next line runs.
                    GetType(ListView).GetMethod("OnItemActivate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(list, {EventArgs.Empty})
                    ' After frmSelectSkin chose Dark, the WebModern row's second column shows the
                    ' skin that OK will store.
                    Assert.Equal("Dark", row.SubItems(1).Text)
                    Click(f, "CmdOK")
                End Sub),
            "frmSelectSkin", New Action(Of Form)(
                Sub(f)
                    SetIn(f, "cboSkin", "Dark")
                    Click(f, "CmdOK")
                End Sub)), True)
        Assert.True(NoErrors(dialogs), String.Join(" | ", dialogs))
        Assert.Equal("Dark", HostSettings("w02a.example.com")(2))
        Assert.Equal("Dark", HostSettings("w02b.example.com")(2))
        ' The console window must be enabled again once the nested modal dialogs have closed.
        Assert.True(Window.Evaluate(Function() Window.Enabled), "console enabled")

        ' Delete one binding (the confirmation answered Yes).
        Assert.True(Window.WaitFor(Function() Window.SelectResultItems("w02b.example.com") = 1, 10000))
        ' Delete raises a confirmation. The fixture answers it with its MessageBoxAnswer, Yes
        ' unless a test changes it.
        Assert.True(Window.RunVerb(Microsoft.ManagementConsole.StandardVerbs.Delete, True))
        ' The confirmation names the host being deleted. Only w02b is removed; w02a must stay.
        Assert.Contains(Console.TakeDialogs(), Function(d) d.StartsWith("MessageBox: Are you sure you wish to delete the 'w02b.example.com"))
        Assert.Null(Binding("CylaTia WebMail", "w02b.example.com"))
        Assert.NotNull(Binding("CylaTia WebMail", "w02a.example.com"))
        Assert.DoesNotContain("w02b.example.com", Window.GetResultItems())
    End Sub

    <Fact>
    Public Sub W02_ABindingStaysWhenTheDeletionIsNotConfirmed()
        AddHostHeader("WebAdmin", "w02keep.example.com", "All Unassigned", "80")
        SelectService("WebAdmin")
        WaitForItems("w02keep.example.com")
        Window.SelectResultItems("w02keep.example.com")
        ' The confirmation is answered No. The Finally restores Yes even if RunVerb fails, so
        ' later tests still confirm their deletions.
        Console.MessageBoxAnswer = DialogResult.No
        Try
            Assert.True(Window.RunVerb(Microsoft.ManagementConsole.StandardVerbs.Delete, True))
        Finally
            Console.MessageBoxAnswer = DialogResult.Yes
        End Try
        ' With No, both the stored binding and the list row remain.
        Assert.NotNull(Binding("CylaTia WebAdmin", "w02keep.example.com"))
        Assert.Contains("w02keep.example.com", Window.GetResultItems())
    End Sub
#End Region

#Region "Existing web sites"
    <Fact>
    Public Sub W03_WebAdminIsInstalledOnAndRemovedFromASite()
        SelectService("WebAdmin")
        Dim states As New List(Of String)
        Dim dialogs = Run("Configure Sites...", Handlers(
            "frmSiteSelection", New Action(Of Form)(
                Sub(f)
                    Dim sites = CType(ControlValues.FindControl(f, "lvwSites"), ListView)
                    ' Re-reads the fourth column of the Default Web Site row on each call, so it
                    ' shows the state after each button press.
                    Dim state = Function() sites.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Default Web Site").SubItems(3).Text
                    ' The offered sites must not include any whose name starts with the
                    ' application's own prefix.
                    Assert.DoesNotContain(sites.Items.Cast(Of ListViewItem)(), Function(i) i.Text.StartsWith("CylaTia"))
                    sites.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Default Web Site").Selected = True
                    Click(f, "cmdInstall")
                    states.Add(state())
                    ' The APP row is captured while the dialog is open, because Remove deletes it
                    ' right after. It is joined with commas here and split again after Run.
                    states.Add(String.Join(",", App("Default Web Site", "/meadmin")))
                    sites.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Default Web Site").Selected = True
                    Click(f, "cmdRemove")
                    states.Add(state())
                    Click(f, "cmdClose")
                End Sub),
            "InputBox", New Action(Of Form)(AddressOf EnterPassword)))
        Assert.Equal("Installed", states(0))
        Dim webApp = states(1).Split(","c)
        ' Column 3 is the physical path. Both sides are converted to backslashes so the separator
        ' style does not matter.
        Assert.Equal(Path.Combine(AppDir, "NetWebAdmin").Replace("/"c, "\"c), webApp(3).Replace("/"c, "\"c))
        ' Columns 4, 6 and 7 of the APP row. Column 5 is skipped here; W06 reads it as the request
        ' size limit.
        Assert.Equal({"CylaTiaAppPool", "DEFAULT.ASPX", "IME_USER"}, {webApp(4), webApp(6), webApp(7)})
        ' After Remove, the site's state column shows "-".
        Assert.Equal("-", states(2))
        Assert.Null(App("Default Web Site", "/meadmin"))
        Assert.Contains(Rows("WEBACCESS.TAB"), Function(r) r(1) = "IME_ADMIN")
        Assert.Contains(dialogs, Function(d) d.Contains("WebAdmin was successfully installed"))
        Assert.Contains(dialogs, Function(d) d.Contains("WebAdmin was successfully removed"))
        ' The password entered during the install stays stored under the WebMail key even after
        ' WebAdmin is removed.
        Assert.NotEqual("", RegistryAccess.GetRegistryString(Root & "\Services\WebMail", "Proxy Password", "", ""))
    End Sub

    <Fact>
    Public Sub W03_AProxyPasswordWithASpaceIsRefused()
        ' Clears the stored password so that Install has to ask for one.
        RegistryAccess.SetRegistryString(Root & "\Services\WebMail", "Proxy Password", "")
        SelectService("WebAdmin")
        Dim dialogs = Run("Configure Sites...", Handlers(
            "frmSiteSelection", New Action(Of Form)(
                Sub(f)
                    Dim sites = CType(ControlValues.FindControl(f, "lvwSites"), ListView)
                    sites.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Default Web Site").Selected = True
                    Click(f, "cmdInstall")
                    Click(f, "cmdClose")
                End Sub),
            "InputBox", New Action(Of Form)(
                Sub(f)
                    ' A password with a space. The asserts below expect it to be refused and
                    ' nothing stored or installed.
                    SetIn(f, "InputText", "two words")
                    Click(f, "OKButton")
                End Sub)))
        Assert.Contains(dialogs, Function(d) d.Contains("Not a valid password."))
        Assert.Equal("", RegistryAccess.GetRegistryString(Root & "\Services\WebMail", "Proxy Password", "", ""))
        Assert.DoesNotContain(dialogs, Function(d) d.Contains("successfully installed"))
    End Sub

    <Fact>
    Public Sub W04_WebMailIsInstalledOnASiteAndItsHostHeadersConfigured()
        ' The site's host headers, as IIS has them.
        Using manager = Web.Servers.Site.GetWebServerManagerFactory().InstantiateManager()
            Dim site = manager.GetArbitrarySiteByName("Default Web Site")
            For Each host In {"w04a.example.com", "w04b.example.com"}
                If site.GetHttpBinding("http", 80, "", host) Is Nothing Then site.AddBinding("http", 80, "", host)
            Next
            manager.CommitChanges()
        End Using
        MakePostoffice("w04office")
        SelectService("WebMail")
        Dim seen As New List(Of String)
        Dim dialogs = Run("Configure Sites...", Handlers(
            "frmAdvSiteConfig", New Action(Of Form)(
                Sub(f)
                    Dim sites = CType(ControlValues.FindControl(f, "lvwSites"), ListView)
                    Dim site = Function() sites.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Default Web Site")
                    ' Install and Choose Base act on checked rows. W04_SitesMustBeCheckedFirst
                    ' shows that pressing them with nothing checked only gives a message.
                    site().Checked = True
                    Click(f, "cmdInstall")
                    ' Columns 3 to 7 of the site row are state, base, skin, postoffice and
                    ' language. Each is read right after the step that sets it.
                    seen.Add(site().SubItems(3).Text)
                    site().Checked = True
                    Click(f, "cmdChooseBase")
                    seen.Add(site().SubItems(4).Text)
                    site().Selected = True
                    ' Properties acts on the selected row, not the checked one, and opens
                    ' frmSiteConfig.
                    Click(f, "cmdProperties")
                    seen.Add(site().SubItems(5).Text & "/" & site().SubItems(6).Text & "/" & site().SubItems(7).Text)
                    Click(f, "cmdClose")
                End Sub),
            "InputBox", New Action(Of Form)(AddressOf EnterPassword),
            "frmSelectBase", New Action(Of Form)(
                Sub(f)
                    SetIn(f, "cboBase", "WebClassic")
                    Click(f, "cmdOK")
                End Sub),
            "frmSiteConfig", New Action(Of Form)(
                Sub(f)
                    ' frmSiteConfig must show the base just set through frmSelectBase.
                    Assert.Equal("WebClassic", ControlValues.GetValue(ControlValues.FindControl(f, "cboBase")))
                    SetIn(f, "cboSkin", "Green")
                    SetIn(f, "cboPostoffice", "w04office")
                    SetIn(f, "cboLanguage", "English")
                    Click(f, "cmdOK")
                End Sub)))
        Assert.True(NoErrors(dialogs), String.Join(" | ", dialogs))
        Assert.Equal({"Installed", "WebClassic", "Green/w04office/English"}, seen.ToArray())
        Dim webApp = App("Default Web Site", "/MEWebMail")
        Assert.Equal({"CylaTiaAppPool", "DEFAULT.ASPX", "IME_USER"}, {webApp(4), webApp(6), webApp(7)})
        ' Column 5 of the Default Web Site SITE row is expected to read "0" after the install.
        Assert.Equal("0", Rows("WEBSERVER.TAB").First(Function(r) r(0) = "SITE" AndAlso r(2) = "Default Web Site")(5))
        ' Every host header that IIS has on the site gets its own settings row, with the same
        ' base, skin, postoffice and language.
        For Each host In {"w04a.example.com", "w04b.example.com"}
            Assert.Equal({host, "WebClassic", "Green", "w04office", "English"}, HostSettings(host).Take(5).ToArray())
        Next
    End Sub

    <Fact>
    Public Sub W04_SitesMustBeCheckedFirst()
        SelectService("WebMail")
        Dim dialogs = Run("Configure Sites...", Handlers(
            "frmAdvSiteConfig", New Action(Of Form)(
                Sub(f)
                    Click(f, "cmdInstall")
                    Click(f, "cmdChooseBase")
                    Click(f, "cmdClose")
                End Sub)))
        ' Install and Choose Base each report the missing selection once. Close reports nothing,
        ' hence a count of 2.
        Assert.Equal(2, dialogs.Count(Function(d) d.Contains("Please select one or more sites")))
    End Sub

    <Fact>
    Public Sub W04_SkinAvailabilityIsWrittenPerBase()
        SelectService("WebMail")
        Run("Configure Sites...", Handlers(
            "frmAdvSiteConfig", New Action(Of Form)(Sub(f) Click(f, "cmdSkinAvail")),
            "frmAvailableSkins", New Action(Of Form)(
                Sub(f)
                    ' Choosing WebModern loads that base's skins, Dark and Light from MakeBases,
                    ' into lvwSkins.
                    SetIn(f, "cboBase", "WebModern")
                    Dim skins = CType(ControlValues.FindControl(f, "lvwSkins"), ListView)
                    Dim light = skins.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Light")
                    Assert.Equal("Public", light.SubItems(1).Text)
                    ' A double-click on Light makes it private.
                    Dim centre = New Drawing.Point(light.Bounds.Left + 5, light.Bounds.Top + light.Bounds.Height \ 2)
                    ' Invokes the protected Control.OnMouseDoubleClick with a left-button,
                    ' two-click event at that point, as a real double-click would arrive.
                    GetType(Control).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(skins, {New MouseEventArgs(MouseButtons.Left, 2, centre.X, centre.Y, 0)})
                    Assert.Equal("Private", light.SubItems(1).Text)
                    Click(f, "CmdOK")
                End Sub)))
        Dim tab = Path.Combine(AppDir, "NETWebMail", "WebModern", "skins", "SKINS.TAB")
        ' After OK the file holds one line, Dark. Light, made private, is left out.
        Assert.Equal({"Dark"}, File.ReadAllLines(tab))
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Selects the page whose title matches. If there is none, the sheet is cancelled before
    ''' throwing so it does not stay open for the next test.
    ''' </summary>
    Private Function OpenPage(service As String, title As String) As PropertySheetDialog
        SelectService(service)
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

    Private Shared Function Titles(sheet As PropertySheetDialog) As String()
        ' Page titles in sheet order. W06 finds a page's index in this array with Array.IndexOf.
        Return Enumerable.Range(0, sheet.PageCount).Select(Function(i) sheet.GetPage(i).Title).ToArray()
    End Function

    <Fact>
    Public Sub W05_WebAdminDefaultBaseIsStoredAndShownAgain()
        Dim sheet = OpenPage("WebAdmin", "General")
        sheet.SetValue("cboBase", "W05Grey")
        Assert.True(sheet.PressOK())
        ' The WebAdmin default base is stored as DefaultBase under the WebAdmin Options key.
        Assert.Equal("W05Grey", RegistryAccess.GetRegistryString(Root & "\Services\WebAdmin\Options", "DefaultBase", "", ""))
        sheet = OpenPage("WebAdmin", "General")
        Assert.Equal("W05Grey", sheet.GetValue("cboBase"))
        ' Sets it back to WebClassic so later tests start from the installed default.
        sheet.SetValue("cboBase", "WebClassic")
        Assert.True(sheet.PressOK())
        Assert.Equal("WebClassic", RegistryAccess.GetRegistryString(Root & "\Services\WebAdmin\Options", "DefaultBase", "", ""))
    End Sub

    <Fact>
    Public Sub W05_WebAdminFeaturesStayBehindTheEdition()
        Dim sheet = OpenPage("WebAdmin", "General")
        Dim pages = Titles(sheet)
        sheet.PressCancel()
        ' Only the General page is shown, with no further WebAdmin pages.
        Assert.Equal({"General"}, pages)
    End Sub

    ''' <summary>
    ''' Finds the item by its text and checks or unchecks it through Window.Execute. An unknown item
    ''' gives IndexOf -1, which SetItemChecked rejects.
    ''' </summary>
    Private Sub SetOption(sheet As PropertySheetDialog, item As String, value As Boolean)
        Window.Execute(Sub()
                           Dim list = CType(sheet.FindControl("lstOptions"), CheckedListBox)
                           list.SetItemChecked(list.Items.IndexOf(item), value)
                       End Sub)
    End Sub

    Private Function IsOptionChecked(sheet As PropertySheetDialog, item As String) As Boolean
        Return Window.Evaluate(Function()
                                   Dim list = CType(sheet.FindControl("lstOptions"), CheckedListBox)
                                   Return list.GetItemChecked(list.Items.IndexOf(item))
                               End Function)
    End Function

    <Fact>
    Public Sub W06_WebMailOptionsLoggingAndUploadLimitAreStoredAndShownAgain()
        Dim sheet = OpenPage("WebMail", "General")
        SetOption(sheet, "Users can set their display name", True)
        SetOption(sheet, "Users can change passwords", False)
        SetOption(sheet, "Create URL and email hyperlinks for plain text messages", True)
        sheet.SetValue("cboCharacterset", "UTF-8")
        ' Pages are chosen by title through Titles, so the test does not depend on page order.
        Assert.True(sheet.SelectPage(Array.IndexOf(Titles(sheet), "Logging")))
        sheet.SetValue("cboLoggingStatus", "Log to Activity Log file")
        sheet.SetValue("chkLogItem1", True)
        sheet.SetValue("chkLogItem4", True)
        Assert.True(sheet.SelectPage(Array.IndexOf(Titles(sheet), "Advanced")))
        sheet.SetValue("RequestContentLengthLimitInput", 50)
        sheet.SetValue("cboServiceScreen", "Disabled")
        sheet.SetValue("chkwebmailSignUp", True)
        ' Returns to the first page before OK is pressed.
        Assert.True(sheet.SelectPage(0))
        Assert.True(sheet.PressOK())
        Dim dialogs = Console.TakeDialogs()
        Assert.True(NoErrors(dialogs), String.Join(" | ", dialogs))

        ' GetRegistryLong's default of -1 makes a missing value fail the test instead of matching
        ' 0.
        Assert.Equal(1, RegistryAccess.GetRegistryLong(WebMailOptions, "CanEditDisplayName", -1, ""))
        ' Unchecking "Users can change passwords" is stored as 0 under Login Details.
        Assert.Equal(0, RegistryAccess.GetRegistryLong(WebMailOptions, "Login Details", -1, ""))
        Assert.Equal(1, RegistryAccess.GetRegistryLong(WebMailOptions, "Hyperlinks", -1, ""))
        Assert.Equal("UTF-8", RegistryAccess.GetRegistryString(WebMailOptions, "Default Characterset", "", ""))
        Assert.Equal(1, RegistryAccess.GetRegistryLong(WebMailOptions, "Logging Status", -1, ""))
        ' The checked logging items 1 and 4 are stored as the text "1,4".
        Assert.Equal("1,4", RegistryAccess.GetRegistryString(WebMailOptions, "Log Events", "", ""))
        ' Choosing Disabled for the service screen is stored as 0 under Services.
        Assert.Equal(0, RegistryAccess.GetRegistryLong(WebMailOptions, "Services", -1, ""))
        Assert.Equal(1, RegistryAccess.GetRegistryLong(WebMailOptions, "SignUp Status", -1, ""))
        ' The 50 entered on Advanced is stored in column 5 of the WebMail site's "/" APP row as 50
        ' × 1024 × 1024 = 52428800.
        Assert.Equal(CStr(50 * 1024 * 1024), App("CylaTia WebMail", "/")(5))

        sheet = OpenPage("WebMail", "General")
        Assert.True(IsOptionChecked(sheet, "Users can set their display name"))
        Assert.False(IsOptionChecked(sheet, "Users can change passwords"))
        Assert.Equal("UTF-8", sheet.GetValue("cboCharacterset"))
        Assert.Equal(True, sheet.GetValue("chkLogItem4"))
        Assert.Equal(False, sheet.GetValue("chkLogItem2"))
        Assert.Equal("Log to Activity Log file", sheet.GetValue("cboLoggingStatus"))
        ' The limit comes back as a Decimal, so it is compared with 50D.
        Assert.Equal(50D, sheet.GetValue("RequestContentLengthLimitInput"))
        Assert.Equal("Disabled", sheet.GetValue("cboServiceScreen"))
        sheet.PressCancel()
    End Sub

    <Fact>
    Public Sub W06_LicensedWebMailOptionsAndSpamPageStayOut()
        Dim sheet = OpenPage("WebMail", "General")
        Dim pages = Titles(sheet)
        ' The option texts are read before Cancel closes the sheet.
        Dim items = Window.Evaluate(Function() CType(sheet.FindControl("lstOptions"), CheckedListBox).Items.Cast(Of String)().ToArray())
        sheet.PressCancel()
        Assert.Equal({"General", "Logging", "Advanced"}, pages)
        Assert.DoesNotContain("Users can configure POP Retrieval items", items)
        Assert.DoesNotContain("Users can add a redirection", items)
        Assert.Contains("Users can set their display name", items)
    End Sub

    <Fact>
    Public Sub W07_MobileWebMailStaysBehindTheEnterpriseEdition()
        Assert.NotNull(Window.WaitForNode(20000, Services.Concat({"WebMail"}).ToArray()))
        ' Lists the display names of the services node's direct children. WebAdmin must be there
        ' and Mobile WebMail must not.
        Dim names = Window.Evaluate(Function() Window.FindNode(Services).Children.Cast(Of Microsoft.ManagementConsole.ScopeNode)().Select(Function(n) n.DisplayName).ToArray())
        Assert.Contains("WebAdmin", names)
        Assert.DoesNotContain("Mobile WebMail", names)
    End Sub
#End Region

#Region "Skin catalogue and watermarks"
    ''' <summary>
    ''' The skin catalogue's and the vendor's hosts, served from this machine: their addresses are sent to a
    ''' local listener (path /host/path), which answers from Files (404 for anything else).
    ''' </summary>
    Private Class LocalSkinHost
        Implements IWebRequestCreate

        ''' <summary>
        ''' Response bodies keyed by request path, "/" followed by the original host and path, with
        ''' case ignored. Files is also the lock object shared by Serve and the serving thread.
        ''' </summary>
        Public Shared ReadOnly Files As New Dictionary(Of String, Byte())(StringComparer.OrdinalIgnoreCase)
        Private Shared Port As Integer
        Private Shared Listener As HttpListener

        Public Shared Sub Start()
            ' Runs only once per process. Later calls return at once, so each test can call Start.
            If Listener IsNot Nothing Then Return
            ' Binding a TcpListener to port 0 lets the system pick a free loopback port. It is
            ' stopped so that HttpListener can take that port.
            Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            Port = CType(probe.LocalEndpoint, IPEndPoint).Port
            probe.Stop()
            Listener = New HttpListener()
            Listener.Prefixes.Add("http://localhost:" & Port & "/")
            Listener.Start()
            ' After RegisterPrefix, WebRequest.Create for any URL beginning with these prefixes
            ' goes to this class's Create instead of the network.
            WebRequest.RegisterPrefix("https://www.webmailskins.example/", New LocalSkinHost())
            WebRequest.RegisterPrefix("https://www.vendor.example/", New LocalSkinHost())
            Dim serving As New Thread(Sub()
                                          Do
                                              ' GetContext blocks until a request arrives. The
                                              ' thread is a background thread, so it does not keep
                                              ' the process alive when the tests end.
                                              Dim context = Listener.GetContext()
                                              Dim body As Byte() = Nothing
                                              SyncLock Files
                                                  Files.TryGetValue(context.Request.Url.AbsolutePath, body)
                                              End SyncLock
                                              ' Paths with no body get 404, which is how W08 makes
                                              ' the catalogue go missing.
                                              context.Response.StatusCode = If(body Is Nothing, 404, 200)
                                              If body IsNot Nothing Then context.Response.OutputStream.Write(body, 0, body.Length)
                                              context.Response.Close()
                                          Loop
                                      End Sub) With {.IsBackground = True}
            serving.Start()
        End Sub

        Public Shared Sub Serve(path As String, body As Byte())
            SyncLock Files
                ' Passing Nothing removes the path, so it answers 404 from then on.
                If body Is Nothing Then Files.Remove(path) Else Files(path) = body
            End SyncLock
        End Sub

        Public Function Create(uri As Uri) As WebRequest Implements IWebRequestCreate.Create
            Dim local = WebRequest.Create("http://localhost:" & Port & "/" & uri.Host & uri.PathAndQuery)
            ' No proxy, so the request goes straight to the loopback listener.
            local.Proxy = Nothing
            Return local
        End Function
    End Class

    Private Shared Function Zip(ParamArray entries As String()) As Byte()
        Using archive As New Ionic.Zip.ZipFile()
            For Each entry In entries
                ' Each entry's text is "content of " plus its own name. W09 reads this text back
                ' to check that nested entries were extracted.
                archive.AddEntry(entry, "content of " & entry)
            Next
            Using stream As New MemoryStream()
                archive.Save(stream)
                Return stream.ToArray()
            End Using
        End Using
    End Function

    Private Shared Function Png() As Byte()
        ' A blank 8 × 6 bitmap saved as PNG, served as thumbnails and previews.
        Using image As New Drawing.Bitmap(8, 6), stream As New MemoryStream()
            image.Save(stream, Drawing.Imaging.ImageFormat.Png)
            Return stream.ToArray()
        End Using
    End Function

    ' Runs test in a second console opened with the skin catalogue enabled (on the console's thread).
    Private Sub WithCatalogue(test As Action(Of ConsoleWindow))
        LocalSkinHost.Start()
        ' The flag is set before the second console is built, so that console shows the Skin
        ' Catalogue node. The Finally clears it again.
        RegistryAccess.SetRegistryLong(Root & "\Administration", "Skin Catalogue Enabled", 1)
        Dim second As ConsoleWindow = Nothing
        Try
            ' The second console is built and shown on the main Window's thread through
            ' BeginInvoke. This thread polls until second is assigned.
            Window.BeginInvoke(New Action(Sub()
                                              second = New ConsoleWindow(New Global.CylaTia.Administration.Console.BrateTecSnapIn())
                                              second.Show()
                                          End Sub))
            Assert.True(Window.WaitFor(Function() second IsNot Nothing, 60000))
            ' Waits up to 20 s for the Skin Catalogue node under WebMail in the second console,
            ' then selects it.
            Dim node = second.WaitForNode(20000, Services.Concat({"WebMail", "Skin Catalogue"}).ToArray())
            Assert.NotNull(node)
            second.SelectNode(node)
            test(second)
        Finally
            RegistryAccess.SetRegistryLong(Root & "\Administration", "Skin Catalogue Enabled", 0)
            ' The second console is closed even when test fails. TakeDialogs then drops its
            ' leftover dialogs so the next test starts clean.
            If second IsNot Nothing Then second.CloseConsole()
            Console.TakeDialogs()
        End Try
    End Sub

    Private Shared Function SkinFolder(base As String, id As String) As String
        ' For example, SkinFolder("W08Base", "W08Aurora") gives NetWebMail\W08Base\Skins\W08Aurora
        ' under the application directory.
        Return Path.Combine(CylaTia.CylaTiaConfiguration.ApplicationDirectory.FullName, "NetWebMail", base, "Skins", id)
    End Function

    Private Shared Function Catalogue() As Byte()
        ' Builds one Skin element with an XML literal. Restricted is written as lower-case "true"
        ' or "false", every file name is derived from the id, and every skin names the base
        ' W08Base.
        Dim skin = Function(id As String, name As String, restricted As Boolean) _
            <Skin Id=<%= id %> Restricted=<%= restricted.ToString().ToLower() %>>
                <DisplayName><%= name %></DisplayName>
                <Description>The <%= name %> look</Description>
                <Thumbnail><%= id %>.png</Thumbnail>
                <Preview><%= id %>-large.png</Preview>
                <Package><%= id %>.zip</Package>
                <Base>W08Base</Base>
                <RestrictionReason>Needs a newer WebMail</RestrictionReason>
            </Skin>
        ' Three skins, and only W08Locked is restricted. Its RestrictionReason text is what W08
        ' expects to see reported.
        Return Text.Encoding.UTF8.GetBytes(<Catalogue><Skins><%= skin("W08Aurora", "W08 Aurora", False) %><%= skin("W08Boreal", "W08 Boreal", False) %><%= skin("W08Locked", "W08 Locked", True) %></Skins></Catalogue>.ToString())
    End Function

    <Fact>
    Public Sub W08_SkinsAreListedInstalledViewedAndUninstalled()
        LocalSkinHost.Start()
        ' The catalogue and thumbnails are served from the catalogue host and the large previews
        ' from the vendor host. Each package zips its files under a folder named after the id.
        LocalSkinHost.Serve("/www.webmailskins.example/skins/catalogue.xml", Catalogue())
        For Each id In {"W08Aurora", "W08Boreal", "W08Locked"}
            LocalSkinHost.Serve("/www.webmailskins.example/skins/" & id & ".png", Png())
            LocalSkinHost.Serve("/www.vendor.example/skins/" & id & "-large.png", Png())
            LocalSkinHost.Serve("/www.webmailskins.example/skins/" & id & ".zip", Zip(id & "/skin.css", id & "/images/logo.png"))
        Next
        WithCatalogue(
            Sub(second)
                Assert.True(second.WaitFor(Function() second.GetResultItems().Length >= 3, 30000))
                ' Sorted before comparing, so the list's own order does not matter.
                Assert.Equal({"W08 Aurora", "W08 Boreal", "W08 Locked"}, second.GetResultItems().OrderBy(Function(s) s).ToArray())

                Assert.Equal(2, second.SelectResultItems("W08 Aurora", "W08 Boreal"))
                ' No handlers: the install's dialogs are only recorded, and their texts are
                ' checked below.
                Dim dialogs = Run("Install", Handlers(), True, second)
                Assert.Contains(dialogs, Function(d) d.Contains("2 skins successfully installed"))
                ' The archive kept files under an id folder, yet they are expected directly in the
                ' skin's folder, with no id folder inside it.
                Assert.True(File.Exists(Path.Combine(SkinFolder("W08Base", "W08Aurora"), "skin.css")))
                Assert.True(File.Exists(Path.Combine(SkinFolder("W08Base", "W08Boreal"), "images", "logo.png")))

                second.SelectResultItems("W08 Boreal")
                dialogs = Run("Uninstall", Handlers(), True, second)
                Assert.Contains(dialogs, Function(d) d.Contains("W08 Boreal skin successfully uninstalled."))
                Assert.False(IO.Directory.Exists(SkinFolder("W08Base", "W08Boreal")))

                ' View... shows the skin with an Install button, which installs it again.
                second.SelectResultItems("W08 Boreal")
                Dim shown As String = Nothing
                dialogs = Run("View...", Handlers("UserControlHostForm", New Action(Of Form)(
                    Sub(f)
                        shown = ControlValues.FindControl(f, "DisplayName").Text
                        ' Clicks the Install button in the view form's first FlowLayoutPanel, as
                        ' the user would.
                        f.Controls.OfType(Of FlowLayoutPanel)().First().Controls.OfType(Of Button)().First(Function(b) b.Text = "Install").PerformClick()
                    End Sub)), True, second)
                Assert.Equal("W08 Boreal", shown)
                Assert.Contains(dialogs, Function(d) d.Contains("W08 Boreal skin installed successfully."))
                Assert.True(IO.Directory.Exists(SkinFolder("W08Base", "W08Boreal")))
            End Sub)
    End Sub

    <Fact>
    Public Sub W08_ARestrictedSkinIsNotInstalledAndAMissingCatalogueIsReported()
        LocalSkinHost.Start()
        LocalSkinHost.Serve("/www.webmailskins.example/skins/catalogue.xml", Catalogue())
        ' Only W08Locked's package is served, so the install below can only fail through the
        ' restriction.
        LocalSkinHost.Serve("/www.webmailskins.example/skins/W08Locked.zip", Zip("W08Locked/skin.css"))
        WithCatalogue(
            Sub(second)
                Assert.True(second.WaitFor(Function() second.GetResultItems().Contains("W08 Locked"), 30000))
                second.SelectResultItems("W08 Locked")
                Dim dialogs = Run("Install", Handlers(), True, second)
                Assert.Contains(dialogs, Function(d) d.Contains("Needs a newer WebMail"))
                Assert.Contains(dialogs, Function(d) d.Contains("W08 Locked skin installation failed."))
                Assert.False(IO.Directory.Exists(SkinFolder("W08Base", "W08Locked")))
            End Sub)
        ' Removing the catalogue makes the next console's download get 404, which must show as a
        ' loading message.
        LocalSkinHost.Serve("/www.webmailskins.example/skins/catalogue.xml", Nothing)
        WithCatalogue(
            Sub(second)
                ' Polls the LoadingLabel of the selected node's control for up to 30 s until it
                ' reports that the download failed.
                Assert.True(second.WaitFor(Function() ControlValues.FindControl(second.CurrentControl, "LoadingLabel").Text.StartsWith("Unable to download skin catalogue"), 30000))
            End Sub)
    End Sub

    <Fact>
    Public Sub W09_WatermarksAreExtractedIntoEverySkin()
        ' Two skins under the Mondo base. The watermarks must go into each of them.
        Dim skins = Path.Combine(CylaTia.CylaTiaConfiguration.ApplicationDirectory.FullName, "NetWebMail", "Mondo", "Skins")
        For Each skin In {"W09Blue", "W09Green"}
            IO.Directory.CreateDirectory(Path.Combine(skins, skin))
        Next
        LocalSkinHost.Start()
        ' One entry at the archive's top level and one in a subfolder.
        LocalSkinHost.Serve("/www.vendor.example/skins/Watermarks.zip", Zip("corner.png", "stripes/stripe.png"))
        WithCatalogue(
            Sub(second)
                Dim dialogs = Run("Download Personalisation Watermarks", Handlers(), False, second)
                Assert.Contains(dialogs, Function(d) d.Contains("Successfully downloaded and installed all available personalisation watermarks"))
            End Sub)
        For Each skin In {"W09Blue", "W09Green"}
            Assert.True(File.Exists(Path.Combine(skins, skin, "Watermarks", "corner.png")))
            ' The subfolder is kept under Watermarks, and the text matches the entry written by
            ' Zip.
            Assert.Equal("content of stripes/stripe.png", File.ReadAllText(Path.Combine(skins, skin, "Watermarks", "stripes", "stripe.png")))
        Next
    End Sub

    <Fact>
    Public Sub W09_AnArchiveReachingOutsideTheSkinIsRefused()
        Dim skins = Path.Combine(CylaTia.CylaTiaConfiguration.ApplicationDirectory.FullName, "NetWebMail", "Mondo", "Skins")
        IO.Directory.CreateDirectory(Path.Combine(skins, "W09Blue"))
        LocalSkinHost.Start()
        ' The single entry climbs one level above the folder it is extracted into.
        LocalSkinHost.Serve("/www.vendor.example/skins/Watermarks.zip", Zip("../w09-outside.png"))
        WithCatalogue(
            Sub(second)
                Dim dialogs = Run("Download Personalisation Watermarks", Handlers(), False, second)
                Assert.Contains(dialogs, Function(d) d.Contains("Watermarks are not currently available"))
            End Sub)
        ' Relative to the skin's Watermarks folder, ../w09-outside.png would resolve to the skin
        ' folder itself, so that is the path that must not exist.
        Assert.False(File.Exists(Path.Combine(skins, "W09Blue", "w09-outside.png")))
    End Sub
#End Region
End Class
