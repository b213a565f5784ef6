' Jobs on the Messaging Manager's server-wide settings (S03-S06, P02, P16, P17).
Imports CylaTia.Administration
Imports MmcHost

''' <summary>
''' The xUnit collection attribute gives the class the shared ConsoleFixture and keeps its tests
''' from running in parallel with other tests of the "Console" collection. Those tests all drive one
''' window and one set of registry values.
''' </summary>
<Collection("Console")>
Public Class ServerSettingsTests
    Private ReadOnly Console As ConsoleFixture
    Private ReadOnly Window As ConsoleWindow

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before each one; the TakeDialogs
    ''' result is dropped so that dialogs from earlier tests stay out of this test's checks.
    ''' </summary>
    Public Sub New(fixture As ConsoleFixture)
        Console = fixture
        Window = fixture.Window
        Console.TakeDialogs()
    End Sub

    ''' <summary>
    ''' Selects the manager node, opens its property sheet, selects the first page whose title
    ''' matches exactly and returns the sheet still open; callers close it with PressOK or
    ''' PressCancel.
    ''' </summary>
    Private Function OpenManagerPage(title As String) As PropertySheetDialog
        Window.SelectNode("Messaging Manager")
        Dim sheet = Window.OpenPropertySheet()
        Assert.NotNull(sheet)
        For i = 0 To sheet.PageCount - 1
            If sheet.GetPage(i).Title = title Then
                Assert.True(sheet.SelectPage(i))
                Return sheet
            End If
        Next
        ' Reached when no page matches, including a sheet with no pages; the test fails with the
        ' missing title in the message.
        Throw New Xunit.Sdk.XunitException("No page " & title)
    End Function

    <Fact>
    Public Sub S04_AdministrationOptionsAreStoredAndShownAgain()
        Dim sheet = OpenManagerPage("Administration")
        sheet.SetValue("chkLimited", True)
        sheet.SetValue("txtDefaultQuota", "250")
        sheet.SetValue("PopulateAsynchronouslyCheckBox", True)
        Assert.True(sheet.PressOK())
        ' No dialog may appear on OK, so these values raise neither a validation message nor an
        ' error report.
        Assert.Empty(Console.TakeDialogs())
        ' The stored value is the figure typed times 1024: "250" becomes 256000. The default 0
        ' makes a missing value fail.
        Assert.Equal(250 * 1024, RegistryAccess.GetRegistryLong(Root, "Default Mailbox Quota", 0, ""))

        sheet = OpenManagerPage("Administration")
        Assert.Equal("250", sheet.GetValue("txtDefaultQuota"))
        Assert.Equal(True, sheet.GetValue("PopulateAsynchronouslyCheckBox"))

        ' No limit is stored as -1 and shown as Unlimited again.
        sheet.SetValue("chkLimited", False)
        Assert.True(sheet.PressOK())
        Assert.Equal(-1, RegistryAccess.GetRegistryLong(Root, "Default Mailbox Quota", 0, ""))
        sheet = OpenManagerPage("Administration")
        Assert.Equal("Unlimited", sheet.GetValue("txtDefaultQuota"))
        sheet.PressCancel()
    End Sub
    ''' <summary>
    ''' Registry key of the server-wide settings; the connector settings sit in its Connectors
    ''' subkey.
    ''' </summary>
    Private Const Root As String = "SOFTWARE\CylaTia\CylaTia"

    <Fact>
    Public Sub S03_DataLocationsAreStoredAndShownAgain()
        Dim server As String = Environment.GetEnvironmentVariable("CYLATIA_TEST_ROOT")
        ' The five locations are each read with an empty default and written back in the Finally
        ' block, so later tests find the folders they expect.
        Dim saved = {"Data Directory", "Configuration Directory", "Bad Mail Directory", "Quarantine Directory", "Mail Root"}.ToDictionary(Function(n) n, Function(n) RegistryAccess.GetRegistryString(Root, n, "", ""))
        ' A postoffice with no mailboxes, made so the Post Offices list can be checked for it
        ' after the mail root moves.
        MakeMailboxes("s03office")
        Try
            ' Changing only the mail root sets the folders under the data folder again: the postoffices stay.
            ' OK pressed on another page keeps a custom queue folder.
            Dim queues As String = RegistryAccess.GetRegistryString(Root & "\Connectors", "Connector Root Directory", "", "")
            ' Written before the sheet opens, so the sheet loads the custom folder and the OK has
            ' to leave it unchanged.
            RegistryAccess.SetRegistryString(Root & "\Connectors", "Connector Root Directory", server & "\s03queues")
            Dim sheet = OpenManagerPage("General")
            Assert.Equal(saved("Data Directory"), sheet.GetValue("txtDataDir"))
            sheet.SetValue("txtMailRoot", server)
            ' Index 1 is the second page by position, so OK is pressed away from the General page.
            Assert.True(sheet.SelectPage(1))
            Assert.True(sheet.PressOK())
            Assert.Equal(server, RegistryAccess.GetRegistryString(Root, "Mail Root", "", ""))
            Assert.Equal(server & "\s03queues", RegistryAccess.GetRegistryString(Root & "\Connectors", "Connector Root Directory", "", ""))
            RegistryAccess.SetRegistryString(Root & "\Connectors", "Connector Root Directory", queues)
            Window.SelectNode("Messaging Manager", "Post Offices")
            ' Refresh reads the postoffices again after the move. WaitFor's result is asserted, so
            ' a list that never shows the postoffice fails the test.
            Window.RunVerb(Microsoft.ManagementConsole.StandardVerbs.Refresh)
            Assert.True(Window.WaitFor(Function() Window.GetResultItems().Contains("s03office")))

            sheet = OpenManagerPage("General")
            sheet.SetValue("txtDataDir", server)
            Assert.True(sheet.PressOK())
            ' With the test root as R, the configuration folder becomes R\Config and the bad-mail
            ' folder R\Bad Mail.
            Assert.Equal(server & "\Config", RegistryAccess.GetRegistryString(Root, "Configuration Directory", "", ""))
            Assert.Equal(server & "\Bad Mail", RegistryAccess.GetRegistryString(Root, "Bad Mail Directory", "", ""))

            sheet = OpenManagerPage("General")
            Assert.Equal(server, sheet.GetValue("txtDataDir"))
            sheet.PressCancel()
        Finally
            For Each pair In saved
                RegistryAccess.SetRegistryString(Root, pair.Key, pair.Value)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub S03_AMissingDataDirectoryIsRefused()
        Dim sheet = OpenManagerPage("General")
        ' Appending "-missing" to the current folder names a folder that the test expects not to
        ' exist.
        Dim before As String = sheet.GetValue("txtDataDir")
        sheet.SetValue("txtDataDir", before & "-missing")
        Assert.False(sheet.PressOK())
        sheet.PressCancel()
        Assert.Equal(before, RegistryAccess.GetRegistryString(Root, "Data Directory", "", ""))
    End Sub
    ' Runs the encryption wizard as a user does: enter the key, Next, Begin, then Finish.
    Private Function RunWizard(key As String) As Func(Of Form, Boolean)
        Return Function(f)
                   If f.GetType().Name <> "frmEncryptWizard" Then Return False
                   ' With a key, a Next press follows the key entry, so the encrypt run presses
                   ' Next twice; with Nothing, as for unencrypting, Next is pressed once.
                   If key IsNot Nothing Then
                       ControlValues.SetValue(ControlValues.FindControl(f, "txtKey"), key)
                       ControlValues.Press(ControlValues.FindControl(f, "cmdNext"))
                   End If
                   ControlValues.Press(ControlValues.FindControl(f, "cmdNext"))
                   f.Close()
                   Return True
               End Function
    End Function

    <Fact>
    Public Sub S05_PasswordsAreEncryptedAndDecryptedAgain()
        ' A login with a known password is added first, so the authentication file can be searched
        ' for that password as plain text.
        Using login As New Login
            login.Host = "" : login.SetHost()
            login.UserName = "s05admin" : login.Password = "s05secret" : login.Account = "" : login.Rights = "SYSADMIN" : login.Description = "" : login.Status = 1
            Assert.Equal(1, login.AddLogin())
        End Using
        Dim auth As String = IO.Path.Combine(RegistryAccess.GetRegistryString(Root, "Configuration Directory", "", ""), "AUTH.TAB")
        Try
            ' Set before the button press, because the press opens the wizard that this handler
            ' drives.
            Console.OnDialog = RunWizard("4711")
            Dim sheet = OpenManagerPage("Security")
            sheet.PressButton("cmdEncrypt")
            ' After encrypting, the key typed into the wizard is the stored key and the password
            ' is no longer readable in the file.
            Assert.Equal("4711", Login.GetEncryptionKey(""))
            Assert.DoesNotContain("s05secret", IO.File.ReadAllText(auth))
            sheet.PressCancel()

            Console.OnDialog = RunWizard(Nothing)
            sheet = OpenManagerPage("Security")
            sheet.PressButton("cmdUnencrypt")
            sheet.PressCancel()
            ' After unencrypting, the stored key is empty and the password is readable again.
            Assert.Equal("", Login.GetEncryptionKey(""))
            Assert.Contains("s05secret", IO.File.ReadAllText(auth))
            Assert.DoesNotContain(Console.TakeDialogs(), Function(d) d.StartsWith("ExceptionReport") OrElse d.Contains("Error"))
        Finally
            ' Cleared in Finally so this handler cannot answer forms opened by later tests that
            ' share the fixture.
            Console.OnDialog = Nothing
        End Try
    End Sub
    ' A postoffice with mailboxes, made through the library as the console's create jobs do.
    Private Shared Sub MakeMailboxes(postoffice As String, ParamArray mailboxes As String())
        Using po As New Postoffice
            po.Host = "" : po.SetHost()
            po.Name = postoffice : po.Account = postoffice : po.Status = 1
            po.AddPostoffice()
        End Using
        For Each name In mailboxes
            Using mb As New CylaTia.Administration.Mailbox
                mb.Host = "" : mb.SetHost()
                ' Limit -1 is the no-limit value that S04 sees stored, so P17 can see it change to
                ' a set figure.
                mb.Postoffice = postoffice : mb.MailboxName = name : mb.Limit = -1 : mb.RedirectAddress = "" : mb.RedirectStatus = 0 : mb.Status = 1
                mb.AddMailbox()
            End Using
        Next
    End Sub

    Private Shared Function MailboxLimit(postoffice As String, name As String) As Integer
        Using mb As New CylaTia.Administration.Mailbox
            mb.Host = "" : mb.SetHost()
            mb.Postoffice = postoffice : mb.MailboxName = name
            ' GetMailbox must return 1, so a mailbox that is not found fails the test instead of
            ' yielding a Limit.
            Assert.Equal(1, mb.GetMailbox())
            Return mb.Limit
        End Using
    End Function

    <Fact>
    Public Sub S06_FootersStayBehindTheirLicence()
        Dim sheet = OpenManagerPage("Administration")
        Dim titles = Enumerable.Range(0, sheet.PageCount).Select(Function(i) sheet.GetPage(i).Title).ToList()
        sheet.PressCancel()
        Assert.DoesNotContain("Footers", titles)
        ' The General page being present shows the titles were read, so the missing Footers page
        ' is not just an empty list.
        Assert.Contains("General", titles)
    End Sub

    ' The folder of that name in any case, as the server's case-insensitive paths find it.
    Private Shared Function Folder(parent As String, name As String) As String
        ' First throws when no subfolder matches, which fails the test. Among names that differ
        ' only in case, the first in GetDirectories order wins.
        Return IO.Directory.GetDirectories(parent).First(Function(d) String.Equals(IO.Path.GetFileName(d), name, StringComparison.OrdinalIgnoreCase))
    End Function

    <Fact>
    Public Sub P16_EmailAllUsersQueuesAMessageForEachMailbox()
        MakeMailboxes("p16office", "ann", "bob")
        Dim inbound As String = Folder(Folder(RegistryAccess.GetRegistryString(Root & "\Connectors", "Connector Root Directory", "", ""), "SF"), "Inbound")
        ' Only the increase is checked, so command files left by earlier tests do not matter.
        Dim before = IO.Directory.GetFiles(inbound, "*.MAI").Length
        ' The sender is stored as it was checked (trimmed), an attachment in short base64 lines.
        Dim attachment = IO.Path.GetTempFileName()
        ' The 300 bytes cycle from 0 to 255 and then from 0 to 43. They encode to 400 base64
        ' characters, which InsertLineBreaks splits into five lines of 76 and one of 20.
        Dim bytes = Enumerable.Range(0, 300).Select(Function(i) CByte(i Mod 256)).ToArray()
        IO.File.WriteAllBytes(attachment, bytes)
        Console.OnDialog = Function(f)
                               If f.GetType().Name <> "frmEmailUsers" Then Return False
                               ControlValues.SetValue(ControlValues.FindControl(f, "txtFrom"), "admin@example.com ")
                               ControlValues.SetValue(ControlValues.FindControl(f, "txtSubject"), "Maintenance")
                               ControlValues.SetValue(ControlValues.FindControl(f, "txtMessage"), "Tonight at ten.")
                               CType(ControlValues.FindControl(f, "lstAttachments"), ListBox).Items.Add(attachment)
                               ControlValues.Press(ControlValues.FindControl(f, "cmdOK"))
                               Return True
                           End Function
        Try
            Window.SelectNode("Messaging Manager")
            Assert.True(Window.RunAction("Email All Users"))
        Finally
            Console.OnDialog = Nothing
        End Try
        Dim commands = IO.Directory.GetFiles(inbound, "*.MAI").Select(Function(f) IO.File.ReadAllText(f)).ToList()
        ' The check is at least two new files, one for each new mailbox, not exactly two, because
        ' mailboxes made by other tests may get a file too.
        Assert.True(commands.Count >= before + 2)
        Assert.Contains(commands, Function(c) c.Contains("Recipients=[SF:p16office/ann]"))
        ' The line ending right after the closing bracket proves the trailing space typed into the
        ' sender was dropped.
        Assert.Contains(commands, Function(c) c.Contains("Recipients=[SF:p16office/bob]") AndAlso c.Contains("Sender=[SMTP:admin@example.com]" & Environment.NewLine))
        Dim message = IO.Directory.GetFiles(Folder(inbound, "Messages"), "*.MAI").Select(Function(f) IO.File.ReadAllText(f)).First(Function(m) m.Contains("p16office"))
        Assert.Contains("Subject: Maintenance", message)
        Assert.Contains("Tonight at ten.", message)
        Assert.Contains(Convert.ToBase64String(bytes, Base64FormattingOptions.InsertLineBreaks), message)
    End Sub

    <Fact>
    Public Sub P16_AMessageWithoutSenderIsRefused()
        ' Stays Nothing unless the handler runs, so the check below also fails when the form never
        ' opened.
        Dim seen As String = Nothing
        Console.OnDialog = Function(f)
                               If f.GetType().Name = "frmEmailUsers" Then
                                   ControlValues.Press(ControlValues.FindControl(f, "cmdOK"))
                                   ' The form's visibility right after OK, with every field empty,
                                   ' shows whether the send was refused; it is read before the
                                   ' handler closes the form.
                                   seen = If(f.Visible, "open", "closed")
                                   f.Close()
                                   Return True
                               End If
                               Return False
                           End Function
        Try
            Window.SelectNode("Messaging Manager")
            Assert.True(Window.RunAction("Email All Users"))
        Finally
            Console.OnDialog = Nothing
        End Try
        Assert.Equal("open", seen)
        Assert.Contains(Console.TakeDialogs(), Function(d) d.Contains("'From' field"))
    End Sub

    <Fact>
    Public Sub P17_SetQuotaLimitsEveryMailbox()
        ' Both mailboxes start at Limit -1, so 5000 afterwards can only come from Set Quota.
        MakeMailboxes("p17office", "carl", "dora")
        Console.OnDialog = Function(f)
                               If f.GetType().Name <> "frmSetQuota" Then Return False
                               ControlValues.SetValue(ControlValues.FindControl(f, "optQuota"), True)
                               ControlValues.SetValue(ControlValues.FindControl(f, "txtQuota"), "5000")
                               ControlValues.Press(ControlValues.FindControl(f, "cmdSet"))
                               Return True
                           End Function
        Try
            Window.SelectNode("Messaging Manager")
            Assert.True(Window.RunAction("Set Quota"))
        Finally
            Console.OnDialog = Nothing
        End Try
        ' The limit is the figure as typed, with none of the multiplying that S04's default quota
        ' gets.
        Assert.Equal(5000, MailboxLimit("p17office", "carl"))
        Assert.Equal(5000, MailboxLimit("p17office", "dora"))
    End Sub
    ' Sets one setting in the defaults grid and presses OK, as a user edits the cell.
    Private Shared Function EditDefault(name As String, value As String, Optional seen As List(Of String) = Nothing) As Func(Of Form, Boolean)
        Return Function(f)
                   ' The form is recognised by its SettingsView grid, not by its name; any form
                   ' without that grid gets False.
                   Dim grid = TryCast(ControlValues.FindControl(f, "SettingsView"), DataGridView)
                   If grid Is Nothing Then Return False
                   ' First throws when no row's first cell equals the name, which fails the test.
                   Dim row = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = name)
                   If seen IsNot Nothing Then seen.Add(CStr(row.Cells(1).Value))
                   If value IsNot Nothing Then row.Cells(1).Value = value
                   ' The AcceptButton is clicked even when nothing changed, so the form closes as
                   ' it does on OK.
                   CType(f.AcceptButton, Button).PerformClick()
                   Return True
               End Function
    End Function

    <Fact>
    Public Sub P02_PostofficeDefaultsAreStoredAndShownAgain()
        Window.SelectNode("Messaging Manager", "Post Offices")
        Console.OnDialog = EditDefault("Geo-Login-Mode", "2")
        Try
            Assert.True(Window.RunAction("Configure Postoffice Defaults..."))
            ' The check matches one whole name=value line of the defaults file in the
            ' configuration folder.
            Dim stored = IO.File.ReadAllLines(IO.Path.Combine(RegistryAccess.GetRegistryString(Root, "Configuration Directory", "", ""), "POSTOFFICE.DEF"))
            Assert.Contains("Geo-Login-Mode=2", stored)

            Dim seen As New List(Of String)
            Console.OnDialog = EditDefault("Geo-Login-Mode", Nothing, seen)
            Assert.True(Window.RunAction("Configure Postoffice Defaults..."))
            ' Exactly one value means the handler ran once, and "2" is what the first pass stored.
            Assert.Equal({"2"}, seen)
        Finally
            Console.OnDialog = Nothing
        End Try
    End Sub
End Class
