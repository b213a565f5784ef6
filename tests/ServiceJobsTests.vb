' Jobs on the services, their logging, live connections, queues and log files (S01, S02, S08, S26, S35, T04, T05).
Imports System.IO
Imports CylaTia.Administration
Imports Microsoft.ManagementConsole
Imports MmcHost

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
        Assert.NotNull(Window.WaitForNode(20000, "Servers", "localhost", "Services and Connectors"))
    End Sub

    Private Shared Function Under(ParamArray names As String()) As String()
        Return Connectors.Concat(names).ToArray()
    End Function

    ''' <summary>The kept state of a service: 1 stopped, 4 running.</summary>
    Private Shared Function State(serviceName As String) As Integer
        Return RegistryAccess.GetRegistryLong(StateKey, serviceName, 1, "")
    End Function

    ''' <summary>The texts of one column of the list in the current view.</summary>
    Private Function Column(index As Integer) As String()
        Return Window.Evaluate(Function()
                                   Dim find As Func(Of Control, ListView) = Nothing
                                   find = Function(c) If(TypeOf c Is ListView, CType(c, ListView), c.Controls.Cast(Of Control).Select(Function(x) find(x)).FirstOrDefault(Function(x) x IsNot Nothing))
                                   Return find(Window.CurrentControl).Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(index).Text).ToArray()
                               End Function)
    End Function

    <Fact>
    Public Sub S01_OneServiceIsStartedAndStoppedFromItsNode()
        Window.SelectNode(Under("POP"))
        If Window.IsActionEnabled("Stop") Then Assert.True(Window.RunAction("Stop"))
        Assert.Equal(1, State("MEPOPS"))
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
        Dim names As String() = {"MELCS", "MEPOCS", "MESMTPCS", "MEIMAPS", "MEPOPS", "MEDMS"}
        Window.SelectNode("Servers", "localhost", "System", "Services Status")
        Assert.True(Window.WaitFor(Function() Window.GetResultItems().Length = 13), "step 1 " & String.Join(",", names.Select(Function(x) CStr(State(x)))) & " " & Window.GetResultItems().Length)

        Assert.True(Window.RunAction("Stop All Services..."))
        Assert.True(Window.WaitFor(Function() Column(1).All(Function(t) t = "Stopped")))
        Assert.True(Window.WaitFor(Function() names.All(Function(n) State(n) = 1)), "step 2 " & String.Join(",", names.Select(Function(x) CStr(State(x)))) & " " & Window.GetResultItems().Length)
        Assert.True(Window.RunAction("Start All Services..."))
        Assert.True(Window.WaitFor(Function() Column(1).All(Function(t) t = "Running")))
        Assert.True(Window.WaitFor(Function() names.All(Function(n) State(n) = 4)), "step 3 " & String.Join(",", names.Select(Function(x) CStr(State(x)))) & " " & Window.GetResultItems().Length)
        ' The service nodes follow: SMTP now offers Stop.
        Dim smtp As ScopeNode = Window.FindNode(Under("SMTP"))
        Assert.True(Window.WaitFor(Function() smtp.ActionsPaneItems.Cast(Of Action).First(Function(a) a.DisplayName = "Stop").Enabled), "step 4 " & String.Join(",", names.Select(Function(x) CStr(State(x)))) & " " & Window.GetResultItems().Length)

        Assert.Equal(2, Window.SelectResultItems("SMTP Connector", "IMAP Service"))
        Assert.True(Window.RunAction("Stop", True))
        Assert.True(Window.WaitFor(Function() State("MESMTPCS") = 1 AndAlso State("MEIMAPS") = 1), "step 5 " & String.Join(",", names.Select(Function(x) CStr(State(x)))) & " " & Window.GetResultItems().Length)
        Assert.Equal(4, State("MEPOPS"))

        Assert.Equal(2, Window.SelectResultItems("SMTP Connector", "List Server"))
        Assert.True(Window.RunAction("Restart", True))
        Assert.True(Window.WaitFor(Function() State("MESMTPCS") = 4), "step 6 " & String.Join(",", names.Select(Function(x) CStr(State(x)))) & " " & Window.GetResultItems().Length)
        Assert.Equal(4, State("MELCS"))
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
                               If f.Name <> "frmLogging" Then Return False
                               CType(f.Controls.Find("Daily", True)(0), RadioButton).Checked = True
                               f.Controls.Find("LogDirectory", True)(0).Text = w3c
                               Dim fields = CType(f.Controls.Find("ExtendedPropertiesList", True)(0), CheckedListBox)
                               For i = 0 To fields.Items.Count - 1
                                   fields.SetItemChecked(i, i = 2 OrElse i = 5)
                               Next
                               CType(f.Controls.Find("OKButton", True)(0), Button).PerformClick()
                               Return True
                           End Function
        Try
            sheet.PressButton("cmdLogging")
        Finally
            Console.OnDialog = Nothing
        End Try
        Assert.True(sheet.PressOK())
        Dim seen = Console.TakeDialogs()
        Assert.Equal(2, seen.Length)
        Assert.StartsWith("frmLogging: IMAP Logging", seen(0))
        Assert.Contains("require a restart of the IMAP service", seen(1))

        Assert.Equal(1, RegistryAccess.GetRegistryLong(key, "Activity Log Enabled", 0, ""))
        Assert.Equal(activity, RegistryAccess.GetRegistryString(key, "Activity Log Directory", "", ""))
        Assert.Equal(0, RegistryAccess.GetRegistryLong(key, "Debug Enabled", 1, ""))
        Assert.Equal(1, RegistryAccess.GetRegistryLong(key, "W3C Logging Enabled", 0, ""))
        Assert.Equal(w3c, RegistryAccess.GetRegistryString(key, "W3C Logging Directory", "", ""))
        Assert.Equal(1, RegistryAccess.GetRegistryLong(key, "W3C Logging Rollover Frequency", 0, ""))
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
End Class
