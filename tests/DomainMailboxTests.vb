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
    Private Shared Prepared As Boolean
    ' The answers to the dialogs still to come, in the order they open: the form's type name and what to do.
    Private ReadOnly Steps As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    Private ReadOnly StepErrors As New List(Of String)

    Public Sub New(fixture As ConsoleFixture)
        Console = fixture
        Window = fixture.Window
        Console.OnDialog = AddressOf NextStep
        Prepare()
        Console.TakeDialogs()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Console.OnDialog = Nothing
    End Sub

    Private Sub Answer(typeName As String, work As Action(Of Form))
        SyncLock Steps
            Steps.Enqueue(New KeyValuePair(Of String, Action(Of Form))(typeName, work))
        End SyncLock
    End Sub

    ' A dialog of the expected type gets its answer once the fixture's check has returned.
    Private Function NextStep(f As Form) As Boolean
        Dim work As Action(Of Form)
        SyncLock Steps
            If Steps.Count = 0 OrElse Steps.Peek().Key <> f.GetType().Name Then Return False
            work = Steps.Dequeue().Value
        End SyncLock
        Later(f, Sub() work(f))
        Return True
    End Function

    Private Sub Later(f As Form, work As System.Action)
        f.BeginInvoke(New System.Action(Sub()
                                            Try
                                                work()
                                            Catch ex As Exception
                                                StepErrors.Add(ex.ToString())
                                                If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                            End Try
                                        End Sub))
    End Sub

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
        Dim c = ControlValues.FindControl(f, name)
        If c.Enabled OrElse tries = 0 Then
            ControlValues.Press(c)
        Else
            Dim wait As New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler wait.Tick, Sub()
                                      wait.Dispose()
                                      Later(f, Sub() PressWhenEnabled(f, name, tries - 1))
                                  End Sub
            wait.Start()
        End If
    End Sub

    Private Shared Sub Reply(f As Form, result As DialogResult)
        f.DialogResult = result
    End Sub

    ' What the dialogs showed since the last call, after checking every answer was given without error.
    Private Function Seen() As String
        Assert.Empty(StepErrors)
        SyncLock Steps
            Assert.Equal(0, Steps.Count)
        End SyncLock
        Return String.Join(" | ", Console.TakeDialogs())
    End Function

    Private Function Node(name As String) As ScopeNode
        Return Window.WaitForNode(20000, "Messaging Manager", "Post Offices", PO, name)
    End Function

    ' Selects Domains or Mailboxes and waits for the rows named.
    Private Sub ShowList(name As String, ParamArray rows As String())
        Window.SelectNode(Node(name))
        Assert.True(Window.WaitFor(Function() rows.All(Function(r) Window.GetResultItems().Contains(r)), 20000), String.Join(",", Window.GetResultItems()))
    End Sub

    ' The texts of the list row whose first column is text.
    Private Function Row(text As String) As String()
        Return Window.Evaluate(Function()
                                   Dim lv = FindList(Window.CurrentControl)
                                   For Each item As ListViewItem In lv.Items
                                       If item.Text = text Then Return item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()
                                   Next
                                   Return Nothing
                               End Function)
    End Function

    Private Shared Function FindList(c As Control) As ListView
        If TypeOf c Is ListView Then Return CType(c, ListView)
        For Each child As Control In c.Controls
            Dim found = FindList(child)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ' The property sheet of one row, with the page titled title in front.
    Private Function OpenSheet(item As String, title As String) As PropertySheetDialog
        Assert.Equal(1, Window.SelectResultItems(item))
        Dim sheet = Window.OpenPropertySheet(True)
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

    Private Shared Function MailRoot() As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia", "Mail Root", "", "")
    End Function

    ' Creates a mailbox as "New Mailbox..." does (the path M01 tests).
    Private Sub NewMailbox(name As String, Optional password As String = "Secret-12")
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
        Using p As New Postoffice With {.Name = PO, .Account = "", .Status = 1}
            p.AddPostoffice()
        End Using
        For Each d In {"dm-one.test", "dm-two.test"}
            Using dom As New Domain With {.DomainName = d, .AccountName = PO, .Status = 1}
                dom.AddDomain()
            End Using
        Next
        Window.SelectNode(Window.WaitForNode(20000, "Messaging Manager", "Post Offices"))
        Window.RunVerb(StandardVerbs.Refresh)
        Assert.NotNull(Node("Mailboxes"))
        NewMailbox("dmann")
        NewMailbox("dmben")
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
        Answer("MessageBoxForm", Sub(f) Reply(f, DialogResult.Yes))
        Answer("PropertySheetDialog", Sub(f)
                                          Dim sheet = CType(f, PropertySheetDialog)
                                          sheet.SetValue("cboPostmaster", "dmann")
                                          Assert.True(sheet.PressOK())
                                      End Sub)
        Assert.True(Window.RunAction("New Domain..."))
        ' The same name again is refused.
        Answer("InputBox", Sub(f)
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
        Dim po2 As String = "", dest As String = ""
        Assert.True(AddressMap.SMTPMappingExists("dmben@dm-three.test", po2, dest, ""))
        Assert.Equal("[SF:" & PO & "/dmben]", dest)
        Using map As New AddressMap With {.Account = PO, .SourceAddress = "[SMTP:postmaster@dm-three.test]", .DestinationAddress = "", .Scope = "", .Status = -1}
            Assert.Equal(1, map.GetAddressMap())
            Assert.Equal("[SF:" & PO & "/dmann]", map.DestinationAddress)
        End Using
        ShowList("Domains", "dm-three.test")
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
                                     Later(dialog, Sub()
                                                       Fill(dialog, "MailboxNameInput", "dmcarl")
                                                       PressWhenEnabled(dialog, "OKButton")
                                                   End Sub)
                                 End Sub)
        Window.SelectNode(Node("Mailboxes"))
        Assert.True(Window.RunAction("New Mailbox..."))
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
            Assert.True(IO.Directory.Exists(Path.Combine(MailRoot(), PO, "mailroot", m)) OrElse IO.Directory.Exists(Path.Combine(MailRoot(), PO, "MAILROOT", m)))
        Next
        ShowList("Mailboxes", "dmann", "dmben", "dmcarl", "dmdora")
        Assert.Equal("Enabled", Row("dmcarl")(3))
    End Sub
End Class
