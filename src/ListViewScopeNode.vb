' Base node for scope nodes that show an MmcDoubleClickListView. Assigning ListView switches the
' Refresh verb on or off. A refresh repopulates that view asynchronously. Actions reach the
' overridable PerformAction inside a try/catch that reports failures. Subclasses handle actions in
' PerformAction, because OnAction is sealed here.
Imports Microsoft.ManagementConsole

Public Class ListViewScopeNode
    Inherits ScopeNodeBase
    Private _ListView As MmcDoubleClickListView = Nothing

    Sub New(ByVal hideExpandIcon As Boolean)
        MyBase.New(hideExpandIcon)
    End Sub

    Sub New()
        MyBase.New()
    End Sub

    Protected NotOverridable Overrides Sub OnAction(action As Microsoft.ManagementConsole.Action, status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnAction(action, status)
        Try
            ' An exception from a subclass's PerformAction is reported here instead of reaching
            ' the console, so action handlers need no try/catch of their own.
            Me.PerformAction(action, status)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
    Overridable Sub PerformAction(action As Microsoft.ManagementConsole.Action, status As Microsoft.ManagementConsole.AsyncStatus)
    End Sub

    Protected Overrides Sub OnRefresh(status As Microsoft.ManagementConsole.AsyncStatus)
        Try
            MyBase.OnRefresh(status)
            If Not Me.ListView Is Nothing Then
                ' With no list view assigned, a refresh runs only the base behaviour.
                Me.ListView.PopulateAsynchronously(status)
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Public Property ListView() As MmcDoubleClickListView
        Get
            Return Me._ListView
        End Get
        Set(value As MmcDoubleClickListView)
            Me._ListView = value
            If Not Me._ListView Is Nothing Then
                Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Refresh
            Else
                ' The Or then Xor clears the Refresh bit whatever its prior state; for example,
                ' Refresh plus Properties becomes Properties alone, and Properties alone stays
                ' Properties.
                Me.EnabledStandardVerbs = (Me.EnabledStandardVerbs Or StandardVerbs.Refresh) Xor StandardVerbs.Refresh
            End If
        End Set
    End Property
End Class
