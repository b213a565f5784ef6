' Rebuilds this list-view node's children whenever it is refreshed or expanded, on a background
' thread or inline depending on a registry setting, and leaves the actual filling to an
' overridable PopulateImplementation. Subclasses add children with AddStatusNode (one at a time)
' or PopulateStatusNodes (a batch). Both register each node under its display name in
' ChildStatusNodes, keep Children in the same name order, and push the matching item into the
' attached list view. ChildrenMutex guards Children, ChildStatusNodes and the list view calls. The
' display name is the key that the update, remove and status methods use to find a node again.
Imports CylaTia.MEAdmin.ApplicationSettings
Imports CylaTia.Administration
Imports Microsoft.ManagementConsole

Public Class AsyncDynamicChildrenNode
    Inherits ListViewScopeNode
    ''' <summary>
    ''' Set from the MMC status by PopulateAsynchronously, or created without a status by Populate
    ''' when still Nothing; PopulateView and subclasses report through it.
    ''' </summary>
    Protected Progress As Progress = Nothing
    ''' <summary>
    ''' Keyed and sorted by DisplayName; the add methods skip a name that is already present, and
    ''' Children follows this key order.
    ''' </summary>
    Protected ChildStatusNodes As New SortedList(Of String, DynamicStatusNode)
    Private ChildrenMutex As New Object

    ''' <summary>
    ''' Refresh and expand both do a full clear-and-rebuild through the same path.
    ''' </summary>
    Protected Overrides Sub OnRefresh(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        Try
            PopulateAsynchronously(status)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try
    End Sub

    Protected Overrides Sub OnExpand(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        Try
            PopulateAsynchronously(status)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try
    End Sub

    Public Sub PopulateAsynchronously(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        ' When the registry value is absent the default is True, so populating runs on its own
        ' thread and this call returns before the children exist.
        If CylaTiaRegistry.GetBooleanValue("Administration", "Populate Asynchronously", True) Then
            Try
                ' A new Progress wraps this call's status, so the background thread reports
                ' against the current refresh or expand.
                Progress = New Progress(status)
                Dim PopulateThread As New System.Threading.Thread(AddressOf Populate)
                PopulateThread.Start()
            Catch ex As Exception
                BrateTecSnapIn.ReportSnapInException(ex)
            End Try
        Else
            ' The inline path reuses any Progress left from an earlier run, and Populate creates
            ' one only if none exists yet.
            Populate()
        End If
    End Sub

    Public Sub Populate()
        Try
            SyncLock ChildrenMutex
                ' Both collections are emptied together; otherwise names from the previous run
                ' would still count as duplicates and their nodes would be skipped.
                Children.Clear()
                ChildStatusNodes.Clear()
            End SyncLock
            ' Clearing the list waits for the snap-in's thread, which takes the lock in
            ' AddStatusNode, so it runs outside the lock.
            If ListView IsNot Nothing Then
                ListView.Clear()
            End If

            If Progress Is Nothing Then
                Progress = New Progress
            End If
            ' The base version does nothing, so a node without an override is left with no
            ' children.
            PopulateImplementation()
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shows every current child in the list view that is not there yet. It works on a snapshot of
    ''' Children and expects each child to be a DynamicStatusNode.
    ''' </summary>
    Public Sub PopulateView()
        Try
            Dim lstAsync As List(Of ScopeNode) = Nothing
            SyncLock ChildrenMutex
                ' Copying under the lock lets the loop run without holding it while other threads
                ' change Children.
                lstAsync = New List(Of ScopeNode)(Children.ToArray)
            End SyncLock

            If lstAsync.Count > 0 Then
                Progress.Initialise("Loading...", -1, "")
                Dim lstItems As New List(Of Object)

                For Each scopenode As DynamicStatusNode In lstAsync
                    ' Items already in the view are skipped, so repeated calls add only the new
                    ' ones.
                    If ListView.ItemExists(scopenode.Item) = False Then
                        lstItems.Add(scopenode.Item)
                        Progress.Increment(scopenode.Item.ToString)
                    End If
                Next

                ' The batch is added on the snap-in's thread through SnapIn.Invoke, and
                ' AddItemsToList takes the lock there.
                SnapIn.Invoke(New Action(Of List(Of Object))(AddressOf AddItemsToList), lstItems)
                Progress.Complete("")
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try
    End Sub

    Protected Overridable Sub PopulateImplementation()
    End Sub

    ''' <summary>
    ''' Adds one child in name order. Example: with "Alpha" and "Gamma" registered, adding "Beta"
    ''' gives IndexOfKey 1, so Children becomes Alpha, Beta, Gamma. A duplicate name adds neither
    ''' the node nor its item.
    ''' </summary>
    Protected Sub AddStatusNode(ByVal Node As DynamicStatusNode, ByVal Item As Object)
        Try


            SyncLock ChildrenMutex
                If ChildStatusNodes.ContainsKey(Node.DisplayName) = False Then
                    ChildStatusNodes.Add(Node.DisplayName, Node)
                    Children.Insert(ChildStatusNodes.IndexOfKey(Node.DisplayName), Node)
                    AddItemToList(Item)
                End If
            End SyncLock
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each pair holds a node and the list-view item to show for it.
    ''' </summary>
    Protected Sub PopulateStatusNodes(ByVal Items As List(Of KeyValuePair(Of DynamicStatusNode, Object)))
        Try
            SyncLock ChildrenMutex

                ' Children is cleared but ChildStatusNodes is not, so only names not already
                ' registered are added below. Children is then rebuilt from ChildStatusNodes.
                Children.Clear()

                Dim Instances As New List(Of Object)
                Dim StatusNodes As New List(Of DynamicStatusNode)
                For Each pair As KeyValuePair(Of DynamicStatusNode, Object) In Items
                    Dim Node As DynamicStatusNode = pair.Key
                    Dim i As Object = pair.Value
                    If ChildStatusNodes.ContainsKey(Node.DisplayName) = False Then
                        ChildStatusNodes.Add(Node.DisplayName, Node)
                        ' StatusNodes and Instances stay in input order. Children takes its
                        ' name order from the full sorted list below.
                        StatusNodes.Add(Node)
                        Instances.Add(i)
                    End If
                Next

                ' Values come out in key order, so Children ends up holding both the old and the
                ' new nodes sorted by name.
                Dim lstNodes As DynamicStatusNode() = New List(Of DynamicStatusNode)(ChildStatusNodes.Values).ToArray
                Children.AddRange(lstNodes)
                ' Only items for newly registered names reach the view, all in one AddItems call
                ' and in input order.
                Me.AddItemsToList(Instances)
            End SyncLock
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when no list view is attached. Callers that already hold ChildrenMutex can
    ''' enter again because SyncLock is re-entrant on the same thread.
    ''' </summary>
    Private Sub AddItemToList(ByVal Item As Object)
        Try
            SyncLock ChildrenMutex
                If ListView IsNot Nothing Then
                    ListView.AddItem(Item)
                End If
            End SyncLock
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try

    End Sub

    Private Sub AddItemsToList(ByVal Items As List(Of Object))
        Try
            SyncLock ChildrenMutex
                If ListView IsNot Nothing Then
                    ListView.AddItems(Items)
                End If
            End SyncLock
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The node's display name is used as the list item key.
    ''' </summary>
    Private Sub RemoveItemFromList(ByVal ItemKey As String)
        SyncLock ChildrenMutex
            If ListView IsNot Nothing Then
                ListView.RemoveItem(ItemKey)
            End If
        End SyncLock
    End Sub


    ''' <summary>
    ''' Changes only the node's Enabled flag, not the list item; SetListViewItemStatus does that.
    ''' NotApplicable counts as enabled, and unknown names are ignored.
    ''' </summary>
    Public Sub UpdateStatusChildNode(ByVal NodeName As String, ByVal Status As ItemStatus)
        Try


            SyncLock ChildrenMutex
                If ChildStatusNodes.ContainsKey(NodeName) Then
                    Dim Node As DynamicStatusNode = ChildStatusNodes(NodeName)
                    Select Case Status
                        Case ItemStatus.Enabled
                            Node.Enabled = True

                        Case ItemStatus.Disabled
                            Node.Enabled = False

                        Case ItemStatus.NotApplicable
                            Node.Enabled = True

                    End Select
                End If
            End SyncLock
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the node from Children, the name map and the list view together, and ignores an
    ''' unknown name.
    ''' </summary>
    Public Sub RemoveStatusChildNode(ByVal NodeName As String)
        Try


            SyncLock ChildrenMutex
                If ChildStatusNodes.ContainsKey(NodeName) Then
                    Dim Node As DynamicStatusNode = ChildStatusNodes(NodeName)
                    Children.Remove(Node)
                    ChildStatusNodes.Remove(NodeName)
                    RemoveItemFromList(NodeName)
                End If
            End SyncLock
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try
    End Sub

    Public Sub SetListViewItemStatus(ByVal NodeName As String, ByVal Enabled As Boolean)
        Try


            SyncLock ChildrenMutex
                If ListView IsNot Nothing And ChildStatusNodes.ContainsKey(NodeName) Then
                    ' IIf maps True to Enabled and False to Disabled. The item is updated only for
                    ' a name that is registered.
                    ListView.UpdateItemStatus(NodeName, IIf(Enabled, ItemStatus.Enabled, ItemStatus.Disabled), False)
                End If
            End SyncLock
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex)
        End Try
    End Sub

End Class
