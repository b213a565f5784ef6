' Jobs on licensing, the cluster and its servers, the dashboard, system messages, news and provisioning
' (L01-L05, C01-C14, H01-H04). The edition is Standard and no licence is granted: licence and edition
' gated pages and nodes must stay away while the rest of their node works.
Imports System.IO
Imports System.Net
Imports System.Threading
Imports CylaTia.Administration
Imports Microsoft.Win32
Imports MmcHost

<Collection("Console")>
Public Class ClusterLicenceTests
    ''' <summary>
    ''' Registry path under HKLM that holds the server's settings; the registration, provider, SNI
    ''' and Bad Mail Directory checks below all read or write beneath it.
    ''' </summary>
    Private Const ServerKey As String = "SOFTWARE\CylaTia\CylaTia"
    ''' <summary>
    ''' The collection fixture that xUnit shares across all tests of the "Console" collection, so
    ''' state left by one test (servers, logins, registry values) is seen by the next.
    ''' </summary>
    Private ReadOnly Console As ConsoleFixture
    Private ReadOnly Window As ConsoleWindow

    ''' <summary>
    ''' xUnit builds a new instance for each test. Taking the dialogs here and dropping them means a
    ''' later TakeDialogs in the test sees only what this test opened. Clearing OnDialog removes any
    ''' handler an earlier test left set.
    ''' </summary>
    Public Sub New(fixture As ConsoleFixture)
        Console = fixture
        Window = fixture.Window
        Console.TakeDialogs()
        Console.OnDialog = Nothing
    End Sub

#Region "Helpers"

    ''' <summary>
    ''' Waits up to 20 s for the node path, selects it and opens its property sheet. The assertion
    ''' fails the test for a node that has no sheet; H04 calls Window.OpenPropertySheet directly to
    ''' check that case.
    ''' </summary>
    Private Function OpenSheet(ParamArray path As String()) As PropertySheetDialog
        Window.SelectNode(Window.WaitForNode(20000, path))
        Dim sheet = Window.OpenPropertySheet()
        Assert.NotNull(sheet)
        Return sheet
    End Function

    ''' <summary>
    ''' Titles in page order, so the index of a title here is the index SelectPage expects.
    ''' </summary>
    Private Shared Function PageTitles(sheet As PropertySheetDialog) As String()
        Return Enumerable.Range(0, sheet.PageCount).Select(Function(i) sheet.GetPage(i).Title).ToArray()
    End Function

    Private Shared Sub SelectPage(sheet As PropertySheetDialog, title As String)
        ' A missing title gives index -1, which is passed on as is. If SelectPage then returns
        ' False, the assertion message names the title.
        Assert.True(sheet.SelectPage(Array.IndexOf(PageTitles(sheet), title)), "No page " & title)
    End Sub

    ''' <summary>The open form of the given class (and caption), as a user sees it appear.</summary>
    Private Function WaitForForm(typeName As String, Optional caption As String = Nothing, Optional timeout As Integer = 30000) As Form
        ' Set inside the polling lambda so that the form found on the last successful poll is
        ' returned.
        Dim found As Form = Nothing
        Window.WaitFor(Function()
                           ' Of the visible, undisposed open forms of that class (and caption,
                           ' when one is given), the last in Application.OpenForms is taken. A
                           ' form that was closed but is still listed is skipped.
                           found = Application.OpenForms.Cast(Of Form)().LastOrDefault(
                               Function(f) f.GetType().Name = typeName AndAlso f.Visible AndAlso Not f.IsDisposed AndAlso
                                           (caption Is Nothing OrElse f.Text = caption))
                           Return found IsNot Nothing
                       End Function, timeout)
        ' Only a wait of 30 s or more asserts. With a shorter timeout, such as the 3 s in C03's
        ' loop, the function returns Nothing, and callers use that to mean no further form came.
        If timeout >= 30000 Then Assert.True(found IsNot Nothing, "No " & typeName & " " & caption)
        Return found
    End Function

    Private Shared Sub Fill(form As Form, name As String, value As Object)
        ' Runs on the form's own thread through Invoke and returns once the value is set.
        form.Invoke(Sub() ControlValues.SetValue(ControlValues.FindControl(form, name), value))
    End Sub

    Private Shared Function Read(form As Form, name As String) As Object
        ' Invoke returns the lambda's value as Object; callers compare it or convert it with CStr.
        Return form.Invoke(Function() ControlValues.GetValue(ControlValues.FindControl(form, name)))
    End Function

    ''' <summary>Clicks a button of a modal form without waiting, since the click may open further dialogs.</summary>
    Private Shared Sub Click(form As Form, name As String)
        ' BeginInvoke returns at once. Invoke would block the test until the click handler
        ' finished, and that handler may be waiting on a modal dialog the test still has to
        ' answer.
        form.BeginInvoke(Sub() ControlValues.Press(ControlValues.FindControl(form, name)))
    End Sub

    ''' <summary>Answers the message box in front with the button given and returns its caption and text.</summary>
    Private Function Answer(result As DialogResult) As String
        ' Uses the default 30 s wait, so a message box that never appears fails the test here.
        Dim box As Form = WaitForForm("MessageBoxForm")
        ' The message text is held in a non-public field of the box, read by reflection. If that
        ' field is not there, the returned string ends in ": " with no text.
        Dim textField = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        ' Returned as "caption: text", for example "Error: Remote Host does not appear…", which is
        ' the form the assertions compare against.
        Dim shown As String = box.Text & ": " & If(textField IsNot Nothing, CStr(textField.GetValue(box)), "")
        ' DialogResult is set before Close on the box's thread, so the code that showed the box
        ' receives the chosen button.
        box.Invoke(Sub()
                       box.DialogResult = result
                       box.Close()
                   End Sub)
        ' Waits until the box is hidden or disposed, so the next WaitForForm("MessageBoxForm")
        ' cannot find this same box again.
        Window.WaitFor(Function() Not box.Visible OrElse box.IsDisposed)
        Return shown
    End Function

    Private Shared Function ServerRows() As String()
        ' The server list file in the configuration directory. Rows are tab-separated; C04 expects
        ' host, display name, port and status, e.g. host, host, 8083, 1.
        Dim file As String = Path.Combine(CylaTia.CylaTiaConfiguration.ConfigurationDirectory.FullName, "SERVERS.TAB")
        ' With no file there are no servers, so an empty array is returned rather than an
        ' exception.
        If Not IO.File.Exists(file) Then Return New String() {}
        Return IO.File.ReadAllLines(file).Where(Function(l) l.Trim() <> "").ToArray()
    End Function

    Private Shared Sub EnsureSysAdminLogin(user As String, password As String)
        ' SYSADMIN rights are what the Add Cluster Node login needs, as the error text checked in
        ' C04 says.
        Dim login As New Login With {.UserName = user, .Password = password, .Account = "", .Description = "cluster administrator", .Rights = "SYSADMIN", .Status = 1}
        ' Host is cleared before SetHost, the same order used for the Server objects in C03.
        login.Host = ""
        login.SetHost()
        login.AddLogin()
    End Sub

    ''' <summary>The console's host as a fresh console has it (a login to another server changes it).</summary>
    Private Shared Sub RestoreSessionHost()
        ' The console assembly has its own modRemoteAdmin. It is reached by name through
        ' reflection, and its gHost is reset alongside the administration library's gHost on the
        ' next line.
        GetType(Global.CylaTia.Administration.Console.BrateTecSnapIn).Assembly.GetType("CylaTia.Administration.Console.modRemoteAdmin").GetField("gHost").SetValue(Nothing, "")
        Global.CylaTia.Administration.modRemoteAdmin.gHost = ""
    End Sub

    ''' <summary>
    ''' Opens another console window on the console's thread, as a second start of the program does;
    ''' every dialog it opens is left to the test.
    ''' </summary>
    Private Function OpenSecondConsole() As ConsoleWindow
        ' Every form is claimed by the handler, so each dialog the second console opens waits for
        ' the test to answer it. Callers set OnDialog back to Nothing when they finish.
        Console.OnDialog = Function(f) True
        Dim second As ConsoleWindow = Nothing
        ' The new window and snap-in are created on the console's UI thread, where WinForms
        ' controls must be created. The test thread only waits for the variable to be set.
        Window.BeginInvoke(New Action(Sub()
                                          second = New ConsoleWindow(New Global.CylaTia.Administration.Console.BrateTecSnapIn())
                                          second.Show()
                                      End Sub))
        ' Up to 60 s, since starting a console builds the snap-in and its tree.
        Assert.True(Window.WaitFor(Function() second IsNot Nothing, 60000))
        Return second
    End Function

    Private Shared Function Children(node As Microsoft.ManagementConsole.ScopeNode) As String()
        ' Display names of the node's direct children only, in the order the tree holds them.
        Return node.Children.ToArray().Select(Function(c) c.DisplayName).ToArray()
    End Function

#End Region

#Region "Licensing"

    <Fact>
    Public Sub L01_StartUpRegistrationCheckRefusesQuietlyAndTheTreeIsBuilt()
        Dim second = OpenSecondConsole()
        Try
            ' The second console's root must reach exactly two children before its names are
            ' compared.
            Assert.True(second.WaitFor(Function() second.SnapIn.RootNode.Children.Count = 2))
            Assert.Equal({"Messaging Manager", "Servers"}, second.Evaluate(Function() Children(second.SnapIn.RootNode)))
            ' Gives a registration, error or login dialog that opens late time to appear before
            ' the dialogs are taken and checked.
            Thread.Sleep(1000)
            Dim seen = Console.TakeDialogs()
            Assert.DoesNotContain(seen, Function(d) d.StartsWith("frmRegistration") OrElse d.StartsWith("ExceptionReport") OrElse d.StartsWith("frmLogin"))
            Using key = Registry.LocalMachine.OpenSubKey(ServerKey & "\Registration")
                ' The start-up check writes no product code or licence key under Registration.
                Assert.Null(key.GetValue("Product Code"))
                Assert.Null(key.GetValue("License Key"))
            End Using
            ' Nothing is passed as the default, so a Platform value that is absent returns
            ' Nothing.
            Assert.Null(RegistryAccess.GetRegistryString(ServerKey & "\Providers", "Platform", Nothing, ""))
        Finally
            ' Closing the second console and clearing OnDialog undoes what OpenSecondConsole set
            ' up, even when an assertion failed.
            If second IsNot Nothing Then second.CloseConsole()
            Console.OnDialog = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Hosts the licence page in a form that is never shown and initializes it with host "" on the
    ''' UI thread, as a property sheet for the local server would.
    ''' </summary>
    Private Sub AssertLicencePageRefuses(page As Global.CylaTia.Administration.Console.GenericPropertyPageControl, product As String)
        Window.Execute(Sub()
                           Dim host As New Form With {.ShowInTaskbar = False}
                           host.Controls.Add(page)
                           page.OnInitialize(New Dictionary(Of String, Object) From {{"host", ""}})
                       End Sub)
        ' Without a licence, the status names the product and the Update button stays hidden.
        Assert.Equal("No " & product & " license is activated on this server.", Window.Evaluate(Function() ControlValues.FindControl(page, "StatusDisplay").Text))
        Assert.False(Window.Evaluate(Function() ControlValues.FindControl(page, "UpdateButton").Visible))
        ' Activating asks for the key; the wizard refuses an empty key and, cancelled, activates nothing.
        Console.OnDialog = Function(f)
                               ' Forms other than the wizard are not claimed by this handler.
                               If f.GetType().Name <> "ActivateLicenseWizard" Then Return False
                               f.BeginInvoke(Sub()
                                                 ' Accepting with the key field empty produces the
                                                 ' "Activate License" message box checked below. The
                                                 ' nested BeginInvoke queues Cancel to run after the
                                                 ' accept click has been handled.
                                                 f.AcceptButton.PerformClick()
                                                 f.BeginInvoke(Sub() f.CancelButton.PerformClick())
                                             End Sub)
                               Return True
                           End Function
        ' Execute runs the click on the UI thread and returns once its handler has finished.
        Window.Execute(Sub() ControlValues.Press(ControlValues.FindControl(page, "ActivateButton")))
        Dim seen = Console.TakeDialogs()
        Assert.Contains(seen, Function(d) d.StartsWith("ActivateLicenseWizard: Activate License"))
        Assert.Contains(seen, Function(d) d.StartsWith("MessageBoxForm: Activate License"))
        Assert.Equal("No " & product & " license is activated on this server.", Window.Evaluate(Function() ControlValues.FindControl(page, "StatusDisplay").Text))
        ' A refused activation must not create the Licensing directory in the configuration
        ' directory.
        Assert.False(IO.Directory.Exists(Path.Combine(CylaTia.CylaTiaConfiguration.ConfigurationDirectory.FullName, "Licensing")))
    End Sub

    <Fact>
    Public Sub L02_ActiveSyncLicenceIsRefused()
        ' The licensed service is missing from the tree, but its licence page can still be built
        ' and checked on its own.
        Assert.DoesNotContain("ActiveSync", Children(Window.WaitForNode(20000, "Servers", "localhost", "Services and Connectors")))
        ' The page is a control, so Evaluate creates it on the UI thread.
        AssertLicencePageRefuses(Window.Evaluate(Function() New Global.CylaTia.Administration.Console.ActiveSyncLicense()), "CylaTia ActiveSync")
    End Sub

    <Fact>
    Public Sub L03_EwsLicenceIsRefused()
        Assert.DoesNotContain("Exchange Web Services", Children(Window.WaitForNode(20000, "Servers", "localhost", "Services and Connectors")))
        AssertLicencePageRefuses(Window.Evaluate(Function() New Global.CylaTia.Administration.Console.EWSLicense()), "CylaTia EWS")
    End Sub

    <Fact>
    Public Sub L04_ServerLicencePageIsLeftOutAndTheManagerSheetWorks()
        Dim sheet = OpenSheet("Messaging Manager")
        ' Exactly these three pages, in this order, so no licence page is on the manager sheet.
        Assert.Equal({"General", "Administration", "Security"}, PageTitles(sheet))
        SelectPage(sheet, "Administration")
        ' OK on the Administration page must save without raising any dialog.
        Assert.True(sheet.PressOK())
        Assert.Empty(Console.TakeDialogs())
    End Sub

    <Fact>
    Public Sub L05_UpgradePagesOnlyShowTheVendorAddress()
        ' The root has no Upgrade node, yet the nodes below still show the upgrade page in their
        ' HTML view.
        Assert.DoesNotContain("Upgrade", Children(Window.SnapIn.RootNode))
        ' Two different nodes map to the same spamprotection page.
        Dim pages As New Dictionary(Of String(), String) From {
            {{"Servers", "localhost", "Provision"}, "page=provision"},
            {{"Messaging Manager", "Filters"}, "page=spamprotection"},
            {{"Messaging Manager", "Spam Protection"}, "page=spamprotection"},
            {{"Servers", "localhost", "Extensions", "Message Filter"}, "page=messagefilter"}}
        For Each page In pages
            Window.SelectNode(Window.WaitForNode(20000, page.Key))
            Dim address As String = CStr(Window.GetViewValue("HtmlViewAddress"))
            ' The address carries the node's page value and the Standard edition.
            Assert.Contains("upgrade_standard.asp?" & page.Value & "&v=11&e=Standard", address)
        Next
        Assert.Empty(Console.TakeDialogs())
    End Sub

#End Region

#Region "Cluster and servers"

    <Fact>
    Public Sub C01_RemoteLoginWithoutAnInstalledServer()
        ' Saved first so the value can be put back both in the normal path and in Finally.
        Dim badMail As String = RegistryAccess.GetRegistryString(ServerKey, "Bad Mail Directory", "", "")
        Dim second As ConsoleWindow = Nothing
        Try
            ' An empty Bad Mail Directory makes the second console start as one without an
            ' installed server would, which brings up the login dialog first.
            Registry.LocalMachine.OpenSubKey(ServerKey, True).SetValue("Bad Mail Directory", "")
            second = OpenSecondConsole()
            ' The login dialog comes first; the remote host cannot be reached and the dialog stays open.
            Dim login = WaitForForm("frmLogin")
            ' Restored as soon as the login dialog is up, so the rest of this test and the later
            ' tests see the original value.
            Registry.LocalMachine.OpenSubKey(ServerKey, True).SetValue("Bad Mail Directory", badMail)
            ' The host cannot be reached, so OK yields the "not running" error instead of a
            ' connection.
            Fill(login, "lstIPAddress", "mail1.cluster.invalid")
            Fill(login, "txtUsername", "clusteradmin")
            Fill(login, "txtPassword", "Secret-1")
            Fill(login, "txtPort", "8082")
            Click(login, "cmdOK")
            Assert.Equal("Error: Remote Host does not appear to be running CylaTia Remote Administration Service", Answer(DialogResult.OK))
            ' After the error, the same login dialog stays open for another try.
            Assert.True(login.Visible)
            Click(login, "cmdClose")
            ' Then the connection prompt: it lists the host saved by the first attempt with its details.
            Dim again = WaitForForm("frmLogin")
            ' Closing the first dialog leads to a new login form, filled from the host entry the
            ' failed attempt saved.
            Assert.NotSame(login, again)
            Assert.Equal("mail1.cluster.invalid", Read(again, "lstIPAddress"))
            Assert.Equal("clusteradmin", Read(again, "txtUsername"))
            Assert.Equal("8082", Read(again, "txtPort"))
            Click(again, "cmdClose")
            Assert.EndsWith(": Unable to connect to CylaTia server", Answer(DialogResult.OK))
            ' Cancelling the connection prompt leaves the second console with an empty tree.
            Assert.Empty(second.Evaluate(Function() Children(second.SnapIn.RootNode)))
            Using key = Registry.LocalMachine.OpenSubKey(ServerKey & "\Remote Administration\Hosts\mail1.cluster.invalid")
                Assert.Equal("clusteradmin", key.GetValue("User Name"))
                ' The port is compared as an Integer, so it must be stored as a number, not as
                ' text.
                Assert.Equal(8082, key.GetValue("Port"))
            End Using
            Assert.DoesNotContain(Console.TakeDialogs(), Function(d) d.StartsWith("ExceptionReport"))
        Finally
            ' Restores the value again in case a failure came before the earlier restore.
            Registry.LocalMachine.OpenSubKey(ServerKey, True).SetValue("Bad Mail Directory", badMail)
            If second IsNot Nothing Then second.CloseConsole()
            Console.OnDialog = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub C02_ClusterConnectionIsNotOfferedInTheStandardEdition()
        Window.SelectNode(Window.SnapIn.RootNode)
        Assert.DoesNotContain("Connect to CylaTia Cluster...", Window.GetActions())
        Assert.Equal("DashboardViewControl", Window.CurrentControl.GetType().Name)
    End Sub

    <Fact>
    Public Sub C03_ListedServersAreOfferedForLoginOrRemoval()
        ' Both servers are added before the second console starts, so its Servers node lists them.
        ' Neither host can be reached.
        For Each host In {"mx1.cluster.invalid", "mx2.cluster.invalid"}
            Dim server As New Server With {.Address = host, .DisplayName = host, .Port = 8081, .Status = 1}
            server.Host = ""
            server.SetHost()
            server.AddServer()
        Next
        Dim second = OpenSecondConsole()
        Try
            ' Expanding blocks on the login dialogs, which the loop below answers. It therefore
            ' runs on a pool thread with a 30 s limit.
            Dim expanding = Tasks.Task.Run(Function() second.WaitForNode(30000, "Servers", "localhost"))
            ' Neither server's identity can be read, so each asks for a login; cancelled, it may be removed.
            Dim asked As New List(Of String)
            Do
                ' The 3 s wait returns Nothing once no further login appears, and that ends the
                ' loop.
                Dim login = WaitForForm("frmLogin", Nothing, 3000)
                If login Is Nothing Then Exit Do
                Dim host As String = CStr(Read(login, "lstIPAddress"))
                Assert.Equal("Connect to " & host, login.Text)
                asked.Add(host)
                Click(login, "cmdClose")
                ' Yes for the first host removes its node. No for the second keeps it.
                Assert.Equal("Warning: Do you wish to remove this management node: " & host & "?",
                             Answer(If(host = "mx1.cluster.invalid", DialogResult.Yes, DialogResult.No)))
            Loop
            Assert.Contains("mx1.cluster.invalid", asked)
            Assert.Contains("mx2.cluster.invalid", asked)
            ' Result waits for the expansion to finish and checks that localhost was found.
            Assert.NotNull(expanding.Result)
            ' Only localhost is shown, even though the kept server is still a row in the file.
            Assert.Equal({"localhost"}, second.Evaluate(Function() Children(second.FindNode("Servers"))))
            Dim rows = ServerRows()
            Assert.DoesNotContain(rows, Function(r) r.Contains("mx1.cluster.invalid"))
            Assert.Contains(rows, Function(r) r.Contains("mx2.cluster.invalid"))
        Finally
            If second IsNot Nothing Then second.CloseConsole()
            Console.OnDialog = Nothing
            ' Removes the kept server from the list, so later tests don't find it. The other one
            ' was removed by answering Yes.
            Dim server As New Server With {.Address = "mx2.cluster.invalid"}
            server.Host = ""
            server.SetHost()
            server.RemoveServer()
        End Try
    End Sub

    ''' <summary>Add Cluster Node for this machine by its name: a wrong password first, then the right one.</summary>
    Private Function AddClusterNode(host As String) As String()
        EnsureSysAdminLogin("clusteradmin", "Secret-1")
        ' Waiting for localhost makes sure the Servers node is built before it is selected.
        Window.WaitForNode(30000, "Servers", "localhost")
        Window.SelectNode("Servers")
        ' Only login forms and message boxes are claimed, and both are answered below.
        Console.OnDialog = Function(f) f.GetType().Name = "frmLogin" OrElse f.GetType().Name = "MessageBoxForm"
        ' RunAction blocks until its dialogs close, so it runs on a pool thread while this thread
        ' fills and answers them.
        Dim adding = Tasks.Task.Run(Function() Window.RunAction("Add Cluster Node"))
        Dim answers As New List(Of String)
        Try
            Dim login = WaitForForm("frmLogin", "Add Cluster Node")
            Fill(login, "lstIPAddress", host)
            Fill(login, "txtUsername", "clusteradmin")
            ' A wrong password first gives the SYSADMIN error. The same login form stays open and
            ' is reused with the right password.
            Fill(login, "txtPassword", "wrong")
            ' Port 8083 is the value C04 then expects in the server row.
            Fill(login, "txtPort", "8083")
            Click(login, "cmdOK")
            answers.Add(Answer(DialogResult.OK))
            Fill(login, "txtPassword", "Secret-1")
            Click(login, "cmdOK")
            Assert.True(adding.Wait(30000))
            Assert.True(adding.Result)
        Finally
            ' Logging in to another server changes the session host, so it is put back even if the
            ' add failed.
            RestoreSessionHost()
            Console.OnDialog = Nothing
        End Try
        Return answers.ToArray()
    End Function

    <Fact>
    Public Sub C04_AddClusterNode()
        Dim host As String = Environment.MachineName
        ' Only added when no earlier test has already added it, since the order of the tests is
        ' not fixed.
        If Window.FindNode("Servers", host) Is Nothing Then
            ' The only message expected is the wrong-password error that AddClusterNode provokes.
            Assert.Equal({"Error: Remote Administration Service was contacted but account used was invalid. Check the password for the account and ensure that the user has SYSADMIN rights."}, AddClusterNode(host))
        End If
        Assert.NotNull(Window.WaitForNode(10000, "Servers", host))
        Assert.Contains(host & vbTab & host & vbTab & "8083" & vbTab & "1", ServerRows())
        ' The same host a second time is refused.
        Console.OnDialog = Function(f) f.GetType().Name = "frmLogin" OrElse f.GetType().Name = "MessageBoxForm"
        Window.SelectNode("Servers")
        ' Adding the same host a second time is refused with an error.
        Dim adding = Tasks.Task.Run(Function() Window.RunAction("Add Cluster Node"))
        Try
            Dim login = WaitForForm("frmLogin", "Add Cluster Node")
            Fill(login, "lstIPAddress", host)
            Fill(login, "txtPassword", "Secret-1")
            Click(login, "cmdOK")
            Assert.EndsWith(": Unable to add host:" & host & ". It already exists", Answer(DialogResult.OK))
            Assert.True(adding.Wait(30000))
        Finally
            RestoreSessionHost()
            Console.OnDialog = Nothing
        End Try
        ' The refused add leaves exactly one row for the host.
        Assert.Equal(1, ServerRows().Count(Function(r) r.StartsWith(host & vbTab)))
    End Sub

    <Fact>
    Public Sub C05_RemoveClusterNode()
        Dim host As String = Environment.MachineName
        If Window.FindNode("Servers", host) Is Nothing Then AddClusterNode(host)
        Window.SelectNode("Servers", "localhost")
        ' Remove Cluster Node is offered for an added node but not for localhost.
        Assert.DoesNotContain("Remove Cluster Node", Window.GetActions())
        Window.SelectNode(Window.WaitForNode(10000, "Servers", host))
        Assert.True(Window.RunAction("Remove Cluster Node"))
        Assert.Null(Window.FindNode("Servers", host))
        ' Removing the node also drops its row from the server list file.
        Assert.DoesNotContain(ServerRows(), Function(r) r.StartsWith(host & vbTab))
        Assert.Empty(Console.TakeDialogs())
        ' Added back in the same session, it is shown again.
        AddClusterNode(host)
        Assert.NotNull(Window.WaitForNode(10000, "Servers", host))
    End Sub

    <Fact>
    Public Sub C06_ClusterPageIsLeftOutInTheStandardEdition()
        Dim sheet = OpenSheet("Messaging Manager")
        Assert.DoesNotContain("Cluster", PageTitles(sheet))
        SelectPage(sheet, "General")
        Assert.True(sheet.PressCancel())
    End Sub

    <Fact>
    Public Sub C07_ServerGeneralSettingsAreStoredAndShownAgain()
        ' Two postoffices give the account combo entries to choose from; both are removed in
        ' Finally.
        Dim postoffices = {"clu-po1", "clu-po2"}.Select(Function(name) New Postoffice With {.Name = name, .Account = name, .Status = 1}).ToArray()
        For Each po In postoffices
            po.SetHost()
            po.AddPostoffice()
        Next
        Try
            ChangeServerGeneralSettings()
        Finally
            For Each po In postoffices
                po.RemovePostoffice()
            Next
        End Try
    End Sub

    Private Sub ChangeServerGeneralSettings()
        Dim sheet = OpenSheet("Servers", "localhost")
        SelectPage(sheet, "General")
        ' The provisioning and bindings frames are hidden in the Standard edition.
        Assert.False(sheet.FindControl("ProvisioningContainer").Visible)
        Assert.False(sheet.FindControl("frBindings").Visible)
        sheet.SetValue("chkEnable", True)
        sheet.SetValue("cboAccount", "clu-po2")
        Assert.True(sheet.PressOK())
        Assert.Empty(Console.TakeDialogs())
        ' Registry key names are case-insensitive, so this lowercase path lies in the same tree as
        ' ServerKey.
        Const AuthKey As String = "SOFTWARE\cylatia\cylatia\providers\authentication"
        Assert.Equal("clu-po2", RegistryAccess.GetRegistryString(AuthKey, "Default Account", "", ""))
        Assert.Equal(1, RegistryAccess.GetRegistryLong(AuthKey, "Default Account Enabled", 0, ""))
        ' Saving the General page writes provisioning as disabled.
        Assert.Equal(0, Registry.LocalMachine.OpenSubKey(ServerKey & "\Provision").GetValue("Enabled"))

        ' Reopening the sheet shows what was stored, not what is left over in the controls.
        sheet = OpenSheet("Servers", "localhost")
        Dim accounts = CType(sheet.FindControl("cboAccount"), ComboBox)
        Assert.Contains("clu-po1", Window.Evaluate(Function() accounts.Items.Cast(Of Object)().Select(Function(i) CStr(i)).ToArray()))
        Assert.Equal("clu-po2", sheet.GetValue("cboAccount"))
        Assert.Equal(True, sheet.GetValue("chkEnable"))
        sheet.SetValue("chkEnable", False)
        ' A change on a reopened sheet turns Apply on.
        Assert.True(sheet.ApplyEnabled)
        Assert.True(sheet.PressOK())
        ' The default passed is 1, so an absent value would fail the check rather than pass it.
        Assert.Equal(0, RegistryAccess.GetRegistryLong(AuthKey, "Default Account Enabled", 1, ""))
    End Sub

    <Theory>
    <InlineData("C08", "Policies")>
    <InlineData("C09", "Auth Policies")>
    <InlineData("C10", "Facebook")>
    <InlineData("C12", "Auditing")>
    <InlineData("C13", "Web Services")>
    <InlineData("C14", "Autodiscovery")>
    Public Sub C08_C14_LicensedServerPagesAreLeftOut(job As String, title As String)
        Dim sheet = OpenSheet("Servers", "localhost")
        ' Exactly General and SSL. The check for the row's title then names the left-out page, and
        ' job labels the failing row.
        Assert.Equal({"General", "SSL"}, PageTitles(sheet))
        Assert.DoesNotContain(title, PageTitles(sheet))
        Assert.True(sheet.PressCancel(), job)
    End Sub

    <Fact>
    Public Sub C11_DefaultCertificateAndSniAreStored()
        Dim sheet = OpenSheet("Servers", "localhost")
        SelectPage(sheet, "SSL")
        ' The certificate store is listed by a Windows DLL; here the list says why it has none.
        Dim certificates = CType(sheet.FindControl("lstCertificates"), ComboBox)
        Dim items = Window.Evaluate(Function() certificates.Items.Cast(Of Object)().Select(Function(i) CStr(i)).ToArray())
        ' "(None)" comes first; the second item starts with "Problem: " and gives the reason no
        ' certificates are listed.
        Assert.Equal("(None)", items(0))
        Assert.StartsWith("Problem: ", items(1))
        sheet.SetValue("lstCertificates", "(None)")
        sheet.SetValue("chkSNI", True)
        Assert.True(sheet.PressOK())
        ' Changing SSL settings brings up a notice that all services need a restart.
        Assert.Contains(Console.TakeDialogs(), Function(d) d.Contains("require a restart of all the CylaTia services"))
        ' The certificate is stored under the Security subkey, while SNI is stored directly under
        ' ServerKey.
        Assert.Equal("(None)", RegistryAccess.GetRegistryString(ServerKey & "\Security", "Default SSL Certificate", "", ""))
        Assert.Equal(1, RegistryAccess.GetRegistryLong(ServerKey, "Use SNI", 0, ""))

        sheet = OpenSheet("Servers", "localhost")
        SelectPage(sheet, "SSL")
        Assert.Equal(True, sheet.GetValue("chkSNI"))
        Assert.Equal("(None)", sheet.GetValue("lstCertificates"))
        sheet.SetValue("chkSNI", False)
        Assert.True(sheet.PressOK())
        ' Default 1, so only a stored 0 passes.
        Assert.Equal(0, RegistryAccess.GetRegistryLong(ServerKey, "Use SNI", 1, ""))
    End Sub

#End Region

#Region "Dashboard, system messages, news, provisioning"

    Private Function ShowDashboard() As Control
        ' The root's views are closed while another node is selected, so selecting the root again
        ' builds a new dashboard. H02 relies on that view reading the messages file written just
        ' before.
        Window.SelectNode("Messaging Manager")
        Window.CloseViews(Window.SnapIn.RootNode)
        Window.SelectNode(Window.SnapIn.RootNode)
        Dim dashboard = Window.CurrentControl
        Assert.Equal("DashboardViewControl", dashboard.GetType().Name)
        Return dashboard
    End Function

    <Fact>
    Public Sub H01_DashboardShowsProcessorAndMemoryGraphs()
        Dim dashboard = ShowDashboard()
        Assert.True(Window.Evaluate(Function() ControlValues.FindControl(dashboard, "CPUGraph").Visible))
        Assert.True(Window.Evaluate(Function() ControlValues.FindControl(dashboard, "MemoryUsageGraph").Visible))
        ' Connection graphs are for the editions above Standard.
        For Each graph In {"IMAPConnectionsGraph", "POPConnectionsGraph", "SMTPInboundConnectionsGraph", "SMTPOutboundConnectionsGraph"}
            ' The graph name is passed as the assertion message, so a failure shows which graph
            ' was visible.
            Assert.False(Window.Evaluate(Function() ControlValues.FindControl(dashboard, graph).Visible), graph)
        Next
        Assert.DoesNotContain(Console.TakeDialogs(), Function(d) d.StartsWith("ExceptionReport"))
    End Sub

    <Fact>
    Public Sub H02_SystemMessagesAreDismissedClearedAndRemoved()
        Dim store As String = Path.Combine(CylaTia.CylaTiaConfiguration.ConfigurationDirectory.FullName, "SystemMessages.xml")
        ' Three messages, one per severity. The first has two lines of text, and only its first
        ' line is listed.
        Dim messages = <SystemMessages>
                           <Message Id="clu-m1" Time="2026-01-02T03:04:05" Severity="Warning" PostOffice="clu-po1" Mailbox="">Queue is growing
Details follow</Message>
                           <Message Id="clu-m2" Time="2026-01-02T04:04:05" Severity="Error" PostOffice="" Mailbox="">Disk is nearly full</Message>
                           <Message Id="clu-m3" Time="2026-01-02T05:04:05" Severity="Information" PostOffice="" Mailbox="">Licence check ran</Message>
                       </SystemMessages>
        messages.Save(store)
        ShowDashboard()
        Assert.Equal({"Queue is growing", "Disk is nearly full", "Licence check ran"}, Window.GetResultItems())
        ' Dismiss stays disabled until a message is selected.
        Assert.False(Window.Evaluate(Function() ControlValues.FindControl(Window.CurrentControl, "DismissMessageButton").Enabled))

        ' Returns how many items were selected; 2 means both titles matched.
        Assert.Equal(2, Window.SelectResultItems("Queue is growing", "Disk is nearly full"))
        Window.PressViewButton("DismissMessageButton")
        Assert.Equal({"Licence check ran"}, Window.GetResultItems())
        Dim saved = XDocument.Load(store)
        ' Dismissing adds one Dismissed element per message Id and keeps all three Message
        ' elements.
        Assert.Equal({"clu-m1", "clu-m2"}, saved.Root.Elements("Dismissed").Select(Function(e) e.@Id).ToArray())
        Assert.Equal(3, saved.Root.Elements("Message").Count())

        Window.PressViewButton("ClearDismissedMessagesButton")
        ' Clearing the dismissed list removes every Dismissed element from the file.
        Assert.Empty(XDocument.Load(store).Root.Elements("Dismissed"))
        ' The restored messages are listed again at once, without a refresh.
        Assert.Equal(3, Window.GetResultItems().Length)
        Window.PressViewButton("RefreshButton")
        Assert.Equal(3, Window.GetResultItems().Length)

        Window.SelectResultItems("Disk is nearly full")
        Window.PressViewButton("RemoveSelectedMessagesButton")
        Assert.Equal({"Queue is growing", "Licence check ran"}, Window.GetResultItems())
        ' Removing deletes the Message element from the file, unlike dismissing.
        Assert.Equal({"clu-m1", "clu-m3"}, XDocument.Load(store).Root.Elements("Message").Select(Function(e) e.@Id).ToArray())
        Assert.DoesNotContain(Console.TakeDialogs(), Function(d) d.StartsWith("ExceptionReport"))
        ' Deleted so later dashboards start without these messages. This only runs when every
        ' assertion above passed.
        File.Delete(store)
    End Sub

    ''' <summary>
    ''' The feed's address is mapped (through .NET's request-module setting) to a feed served on this
    ''' machine, so the news panel reads it from here and no outside host is called.
    ''' </summary>
    Private Class LocalNewsFeed
        Implements IWebRequestCreate
        ''' <summary>
        ''' Loopback port the listener serves on; Create maps feed addresses to it.
        ''' </summary>
        Public Shared Port As Integer
        ''' <summary>
        ''' Feed text served on each request. Nothing makes the listener answer 404.
        ''' </summary>
        Public Shared Body As String
        ''' <summary>
        ''' Incremented once per request, so H03 can check that one dashboard fetches the feed once.
        ''' </summary>
        Public Shared Requests As Integer
        Private Shared Listener As HttpListener

        Public Shared Sub Serve(feed As String)
            Body = feed
            ' The listener, the prefix registration and the serving thread are set up only once
            ' per process. Later calls just replace Body.
            If Listener IsNot Nothing Then Return
            ' Binding to port 0 lets the system choose a free port, which is read back and
            ' released for HttpListener to use.
            Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            Port = CType(probe.LocalEndpoint, IPEndPoint).Port
            probe.Stop()
            Listener = New HttpListener()
            Listener.Prefixes.Add("http://localhost:" & Port & "/")
            Listener.Start()
            ' From here on, WebRequest.Create for an address under the feed's prefix calls Create
            ' in this class.
            WebRequest.RegisterPrefix("https://www.vendor-news.example/", New LocalNewsFeed())
            ' A background thread, so the process can end while GetContext is still waiting.
            Dim serving As New Thread(Sub()
                                          Do
                                              Dim context = Listener.GetContext()
                                              Interlocked.Increment(Requests)
                                              ' Body is read on each request, so a later Serve
                                              ' call changes what the next fetch gets.
                                              Dim bytes As Byte() = If(Body Is Nothing, New Byte() {}, Text.Encoding.UTF8.GetBytes(Body))
                                              context.Response.StatusCode = If(Body Is Nothing, 404, 200)
                                              context.Response.ContentType = "application/rss+xml"
                                              context.Response.OutputStream.Write(bytes, 0, bytes.Length)
                                              context.Response.Close()
                                          Loop
                                      End Sub) With {.IsBackground = True}
            serving.Start()
        End Sub

        Public Function Create(uri As Uri) As WebRequest Implements IWebRequestCreate.Create
            ' Keeps the path and query but targets the local listener. This http localhost address
            ' does not match the registered prefix, so the call does not come back here.
            Dim local = WebRequest.Create("http://localhost:" & Port & uri.PathAndQuery)
            ' With no proxy, the request goes straight to the local listener.
            local.Proxy = Nothing
            Return local
        End Function
    End Class

    Private Function NewsTitles() As String()
        Dim dashboard = ShowDashboard()
        Dim grid = CType(ControlValues.FindControl(dashboard, "NewsView"), DataGridView)
        Dim titles As String() = Nothing
        ' The grid is filled only once its DataSource is set, so the titles are read after that,
        ' with up to 30 s to wait.
        Assert.True(Window.WaitFor(Function()
                                       If grid.DataSource Is Nothing Then Return False
                                       titles = grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("SubjectColumn").Value)).ToArray()
                                       Return True
                                   End Function, 30000))
        Return titles
    End Function

    <Fact>
    Public Sub H03_NewsFeedIsListed()
        ' Ten items with numbered titles. The day digit comes from i Mod 10, so the tenth item
        ' gets 0.
        Dim items = Enumerable.Range(1, 10).Select(Function(i) <item><title>Cluster news <%= i %></title><link>http://localhost/news/<%= i %></link><pubDate>Mon, 0<%= i Mod 10 %> Jun 2026 10:00:00 GMT</pubDate></item>)
        LocalNewsFeed.Serve(<rss version="2.0"><channel><title>News</title><%= items %></channel></rss>.ToString())
        Dim before As Integer = LocalNewsFeed.Requests
        ' At most eight items are listed, in the feed's order.
        Assert.Equal(Enumerable.Range(1, 8).Select(Function(i) "Cluster news " & i).ToArray(), NewsTitles())
        ' Exactly one fetch happens for the one dashboard shown.
        Assert.Equal(before + 1, LocalNewsFeed.Requests)
    End Sub

    <Fact>
    Public Sub H03_NewsThatCannotBeFetchedShowsOneErrorRow()
        ' With no body, the listener answers 404, and the panel shows one error row that carries
        ' the status.
        LocalNewsFeed.Serve(Nothing)
        Dim titles = NewsTitles()
        Assert.Single(titles)
        Assert.StartsWith("Error: ", titles(0))
        Assert.Contains("404", titles(0))
    End Sub

    <Fact>
    Public Sub H04_ProvisioningShowsOnlyTheUpgradePageInTheStandardEdition()
        Window.SelectNode(Window.WaitForNode(20000, "Servers", "localhost", "Provision"))
        ' Provision has no Properties action, so no property sheet opens for it.
        Assert.DoesNotContain("Properties", Window.GetActions())
        Assert.Null(Window.OpenPropertySheet())
        Assert.Null(Window.CurrentView)
        ' The Standard edition shows only the provisioning upgrade page in the HTML view.
        Assert.Contains("page=provision", CStr(Window.GetViewValue("HtmlViewAddress")))
        ' The server's General page leaves the provisioning switch out.
        Dim sheet = OpenSheet("Servers", "localhost")
        Assert.False(Window.Evaluate(Function() sheet.FindControl("ProvisioningContainer").Visible))
        Assert.True(sheet.PressCancel())
    End Sub

#End Region

End Class
