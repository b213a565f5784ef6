''' <summary>
''' Console HTML view that registers itself on its WebPageNode and copies the node's sURL when
''' initialized; initialize and refresh both populate asynchronously, showing a loading message and
''' then navigating Url to that address.
''' </summary>
Public Class WebPageView
    Inherits RefreshableHtmlView

    Private _URL As String

    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)

        Dim node As WebPageNode = ScopeNode
        node.WebPage = Me

        _URL = node.sURL

        PopulateAsynchronously(status)
    End Sub

    Protected Overrides Sub OnRefresh(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnRefresh(status)
        PopulateAsynchronously(status)
    End Sub

    Protected Overrides Sub PopulateImplementation()
        ShowMessage("Loading Content", "Please wait ...")

        Url = New Uri(_URL)
    End Sub

End Class
