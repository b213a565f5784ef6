' Scope node that shows one form view of type WebPageView in RefreshableHtmlViewControl and keeps
' the page address in the public sURL field. Refreshing runs the base handler and then repopulates
' the view held in WebPage.
Imports System.Security.Permissions
Imports Microsoft.ManagementConsole

Public Class WebPageNode
    Inherits ScopeNodeBase
    Public sURL As String
    Private _WebPage As WebPageView = Nothing

    Public Sub New(ByVal NodeDisplayName As String, ByVal PageURL As String, ByVal IconName As String, ByVal ViewDisplayName As String)
        MyBase.New(True)

        DisplayName = NodeDisplayName
        sURL = PageURL
        ' A failure while loading the icon or building the view is reported and swallowed, after
        ' DisplayName and sURL are already set.
        Try
            ImageIndex = BrateTecSnapIn.GetIconIndex(IconName)
            SelectedImageIndex = ImageIndex

            ' Plain assignment rather than OR replaces whatever verbs the base constructor
            ' enabled, leaving only Print.
            EnabledStandardVerbs = Microsoft.ManagementConsole.StandardVerbs.Print

            ' Clearing first makes this page view the node's only view.
            ViewDescriptions.Clear()
            ' View Description
            ' Create Views
            Dim PageFormView = New Microsoft.ManagementConsole.FormViewDescription()
            PageFormView.DisplayName = ViewDisplayName
            PageFormView.ViewType = GetType(WebPageView)
            PageFormView.ControlType = GetType(RefreshableHtmlViewControl)
            ViewDescriptions.Add(PageFormView)
            ' End of Create Views
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Protected Overrides Sub OnAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        Dim pr As Progress = New Progress(status)
    End Sub
    Protected Overrides Sub OnRefresh(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnRefresh(status)
        ' WebPage starts as Nothing, so until it is assigned a refresh does only the base work.
        If WebPage IsNot Nothing Then
            WebPage.PopulateAsynchronously(status)
        End If
    End Sub
    Public Property WebPage() As WebPageView
        Get
            Return _WebPage
        End Get
        Set(ByVal value As WebPageView)
            _WebPage = value
        End Set
    End Property
End Class
