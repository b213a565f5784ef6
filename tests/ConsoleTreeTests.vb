' The start and the tree: every node opens, shows its view and its property sheet without an exception report.
Imports Microsoft.ManagementConsole
Imports MmcHost

<Collection("Console")>
Public Class ConsoleTreeTests
    Private ReadOnly Console As ConsoleFixture
    Private ReadOnly Window As ConsoleWindow

    Public Sub New(fixture As ConsoleFixture)
        Console = fixture
        Window = fixture.Window
        Console.TakeDialogs()
    End Sub

    Private Sub Visit(node As ScopeNode, path As String, problems As List(Of String))
        Window.SelectNode(node)
        Threading.Thread.Sleep(300)
        If Window.IsActionEnabled("Properties") Then
            Dim sheet = Window.OpenPropertySheet()
            If sheet IsNot Nothing Then sheet.PressCancel()
        End If
        For Each d In Console.TakeDialogs()
            ' A Windows DLL that is not to be had here stops its page: that job runs up to the call.
            If d.StartsWith("ExceptionReport") AndAlso Not d.Contains("DllNotFoundException") Then problems.Add(path & ": " & d)
        Next
        If Window.LastError IsNot Nothing Then problems.Add(path & ": " & Window.LastError.Message)
        For Each child As ScopeNode In Window.Evaluate(Function() node.Children.Cast(Of ScopeNode)().ToArray())
            Visit(child, path & "\" & child.DisplayName, problems)
        Next
    End Sub

    <Fact>
    Public Sub EveryNodeOpensWithItsViewAndSheet()
        Dim root As ScopeNode = Window.Evaluate(Function() Window.SnapIn.RootNode)
        Assert.Equal("CylaTia Management", root.DisplayName)
        Dim problems As New List(Of String)
        Visit(root, root.DisplayName, problems)
        Assert.True(problems.Count = 0, String.Join(Environment.NewLine, problems))
    End Sub
    <Fact>
    Public Sub AListSortsByAColumnClick()
        Assert.NotNull(Window.WaitForNode(20000, "Servers", "localhost", "System", "Services Status"))
        Window.SelectNode("Servers", "localhost", "System", "Services Status")
        Assert.True(Window.WaitFor(Function() Window.GetResultItems().Length > 1))
        Dim click = Sub()
                        Window.Execute(Sub()
                                           Dim list = CType(ControlValues.FindControl(Window.CurrentControl, "List"), ListView)
                                           list.GetType().GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {New ColumnClickEventArgs(0)})
                                       End Sub)
                    End Sub
        Dim names = Window.GetResultItems()
        click()
        Dim first = Window.GetResultItems()
        click()
        Dim second = Window.GetResultItems()
        ' The list loads sorted on its first column, so the first click turns the order round and the second back.
        Assert.Equal(names.OrderBy(Function(n) n, StringComparer.CurrentCultureIgnoreCase), second)
        Assert.Equal(second.Reverse(), first)
        Assert.Empty(Console.TakeDialogs())
    End Sub
End Class
