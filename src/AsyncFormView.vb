Public Class AsyncFormView
    Inherits Microsoft.ManagementConsole.FormView
    Private _ShuttingDown As Boolean = False

    ' Any form based view that derives from this class can use PopulateAsynchronously to
    ' populate the view asynchronously
    Protected Progress As Progress = Nothing
    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)
    End Sub

    Protected Overrides Sub OnShutdown(ByVal status As Microsoft.ManagementConsole.SyncStatus)
        MyBase.OnShutdown(status)
        ' Set after the base shutdown so worker threads polling ShuttingDown can stop.
        _ShuttingDown = True
    End Sub

    Public Sub PopulateAsynchronously(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        ' The registry value defaults to True; when it is False the view is filled
        ' synchronously on the calling thread.
        If CylaTiaRegistry.GetBooleanValue("Administration", "Populate Asynchronously", True) = True Then
            Dim IsActive As Boolean = False
            If Not Progress Is Nothing Then
                IsActive = Progress.Active
            End If
            ' A request that arrives while the current Progress is active is dropped rather
            ' than queued, so only one worker runs at a time.
            If IsActive = False Then
                Progress = New Progress(status)
                Dim T As New System.Threading.Thread(AddressOf Populate)
                T.Start()
            End If
        Else
            Populate()
        End If
    End Sub
    Public Sub Populate()
        Try
            ' Dynamic nodes fill the view themselves, so Clear and PopulateImplementation are
            ' skipped for them.
            If Not DynamicChildrenScopeNode Is Nothing Then
                DynamicChildrenScopeNode.PopulateView()
            Else
                Call Clear()
                ' The synchronous path never creates a Progress, so one is made here without a
                ' status.
                If Progress Is Nothing Then
                    Progress = New Progress
                End If
                PopulateImplementation()
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
    ' Override this method to clear the view prior to repopulating it asynchronously
    Public Overridable Sub Clear()
    End Sub
    ' Override this method to provide the method of populating your view asynchonously
    Protected Overridable Sub PopulateImplementation()
    End Sub
    ' Asynchronous views associated with dynamic nodes can use this property
    ' to populate their view by utilizing the PopulateView method of the scope
    ' node
    Protected ReadOnly Property DynamicChildrenScopeNode() As AsyncDynamicChildrenNode
        Get
            ' TryCast yields Nothing when the scope node is not an AsyncDynamicChildrenNode.
            Return TryCast(ScopeNode, AsyncDynamicChildrenNode)
        End Get
    End Property
    ' The shutdown flag is used to track when the snapin is being
    ' unloaded. Background threads can check this flag and terminate
    ' their processing when it is true.
    Protected ReadOnly Property ShuttingDown() As Boolean
        Get
            Return _ShuttingDown
        End Get
    End Property
End Class
