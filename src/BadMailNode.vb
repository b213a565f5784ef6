''' <summary>
''' Scope node that lists the *.mai files from the host's bad-mail directory and requires a server
''' connection. Its inherited views are replaced with a single BadMailListView form view that shows
''' recipient and sender columns but no status column. The "Deliver All Messages..." action is
''' handled after the base PerformAction and forwarded to the attached list view, which delivers
''' every listed message. ListView is cast directly to BadMailListView, so that view must be the one
''' attached when the action runs.
''' </summary>
Public Class BadMailNode
    Inherits QueueFolderNode

    Public Sub New()
        MyBase.New("Bad Mail", GetDirectoryInfo(GetBadMailDirectory(gHost)), "*.mai", BrateTecSnapIn.GetIconIndex("BadMail"), True)
        Try
            FilesIconIndex = BrateTecSnapIn.GetIconIndex("BadMail")
            CylaTiaServerConnectionRequired = True

            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Deliver All Messages...", "Deliver all messages", -1, "DeliverAllMessages"))

            ViewDescriptions.Clear()
            Dim fvd As New Microsoft.ManagementConsole.FormViewDescription()
            fvd.DisplayName = "Bad Mail List"
            fvd.ViewType = GetType(BadMailListView)
            fvd.ControlType = GetType(MmcDoubleClickListViewControl)
            ViewDescriptions.Add(fvd)

            ShowRecipientColumn = True
            ShowSenderColumn = True
            ShowStatusColumn = False

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try
    End Sub

    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.PerformAction(action, status)

        If action.Tag = "DeliverAllMessages" Then
            BadMailList.DeliverAllMessages()
        End If
    End Sub

    Protected ReadOnly Property BadMailList() As BadMailListView
        Get
            Return DirectCast(ListView, BadMailListView)
        End Get
    End Property

End Class
