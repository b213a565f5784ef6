' Jobs on the Messaging Manager's server-wide settings (S03-S06, P02, P16, P17).
Imports CylaTia.Administration
Imports MmcHost

<Collection("Console")>
Public Class ServerSettingsTests
    Private ReadOnly Console As ConsoleFixture
    Private ReadOnly Window As ConsoleWindow

    Public Sub New(fixture As ConsoleFixture)
        Console = fixture
        Window = fixture.Window
        Console.TakeDialogs()
    End Sub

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
        Throw New Xunit.Sdk.XunitException("No page " & title)
    End Function

    <Fact>
    Public Sub S04_AdministrationOptionsAreStoredAndShownAgain()
        Dim sheet = OpenManagerPage("Administration")
        sheet.SetValue("chkLimited", True)
        sheet.SetValue("txtDefaultQuota", "250")
        sheet.SetValue("PopulateAsynchronouslyCheckBox", True)
        Assert.True(sheet.PressOK())
        Assert.Empty(Console.TakeDialogs())
        Assert.Equal(250 * 1024, RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia", "Default Mailbox Quota", 0, ""))

        sheet = OpenManagerPage("Administration")
        Assert.Equal("250", sheet.GetValue("txtDefaultQuota"))
        Assert.Equal(True, sheet.GetValue("PopulateAsynchronouslyCheckBox"))
        sheet.PressCancel()
    End Sub
End Class
