' Defines the Abuse Detection scope node, which shows the blocked-IP list view and offers Block
' and Remove actions. PerformAction dispatches on the action's tag. It then calls
' SaveAbuseDetectionItems and repopulates the list so the view reflects the change.
Imports Microsoft.ManagementConsole

Public Class AbuseDetectionNode
    Inherits ListViewScopeNode
   
    Public Sub New()
        MyBase.New(True)

        Try
            Me.DisplayName = "Abuse Detection"
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("Diagnose")
            Me.SelectedImageIndex = Me.ImageIndex

            Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Properties Or StandardVerbs.Refresh

            ' The last argument is the tag that PerformAction compares against, so these strings
            ' must match it exactly.
            Me.ActionsPaneItems.Add(New Action("Remove IP address...", "Remove IP address from blocklist", -1, "RemoveBlockedIP"))
            Me.ActionsPaneItems.Add(New Action("Block IP address...", "Add IP address to blocklist", -1, "BlockIP"))

            Dim viewIps As New FormViewDescription()
            viewIps.DisplayName = "Blocked IPs"
            viewIps.ViewType = GetType(AbuseDetectionListView)
            viewIps.ControlType = GetType(MmcDoubleClickListViewControl)
            Me.ViewDescriptions.Add(viewIps)

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        If action.Tag = "BlockIP" Then
            BlockIPAddress("")
        End If

        If action.Tag = "RemoveBlockedIP" Then
            UnblockIPAddress("")
        End If

        ' This runs after every action, including one whose tag matched neither branch above.
        SaveAbuseDetectionItems()

        Me.ListView.PopulateAsynchronously(status)
    End Sub
End Class
