' Stand-in for the MMC 3.0 managed API (Microsoft.ManagementConsole): scope nodes and their child collection.

Namespace Microsoft.ManagementConsole

    ''' <summary>
    ''' A node of the scope tree. Changes to its name, icons and children are shown by the console
    ''' window, from whatever thread they are made.
    ''' </summary>
    Public Class ScopeNode

        Private _DisplayName As String
        Private _ImageIndex As Integer
        Private _SelectedImageIndex As Integer
        Private _EnabledStandardVerbs As StandardVerbs = StandardVerbs.None
        Private ReadOnly _ActionsPaneItems As New ActionsPaneItemCollection
        Private ReadOnly _Children As ScopeNodeCollection
        Private ReadOnly _ViewDescriptions As ViewDescriptionCollection
        Private _Parent As ScopeNode
        Private ReadOnly _HideExpandIcon As Boolean

        ''' <summary>Set on the root node only: the snap-in whose RootNode it is.</summary>
        Friend OwnerSnapIn As SnapIn
        ''' <summary>True once OnExpand has been called.</summary>
        Friend ExpandCalled As Boolean

        Public Sub New(hideExpandIcon As Boolean)
            _HideExpandIcon = hideExpandIcon
            _Children = New ScopeNodeCollection(Me)
            _ViewDescriptions = New ViewDescriptionCollection(Me)
        End Sub

        Friend ReadOnly Property HideExpandIcon As Boolean
            Get
                Return _HideExpandIcon
            End Get
        End Property

        Public Property DisplayName As String
            Get
                Return _DisplayName
            End Get
            Set(value As String)
                _DisplayName = value
                NotifyChanged()
            End Set
        End Property

        ''' <summary>Index into SnapIn.SmallImages.</summary>
        Public Property ImageIndex As Integer
            Get
                Return _ImageIndex
            End Get
            Set(value As Integer)
                _ImageIndex = value
                NotifyChanged()
            End Set
        End Property

        Public Property SelectedImageIndex As Integer
            Get
                Return _SelectedImageIndex
            End Get
            Set(value As Integer)
                _SelectedImageIndex = value
                NotifyChanged()
            End Set
        End Property

        ''' <summary>Verbs offered for the node itself; read by the host when a menu opens.</summary>
        Public Property EnabledStandardVerbs As StandardVerbs
            Get
                Return _EnabledStandardVerbs
            End Get
            Set(value As StandardVerbs)
                _EnabledStandardVerbs = value
            End Set
        End Property

        Public ReadOnly Property ActionsPaneItems As ActionsPaneItemCollection
            Get
                Return _ActionsPaneItems
            End Get
        End Property

        Public Property HelpTopic As String

        Public ReadOnly Property Children As ScopeNodeCollection
            Get
                Return _Children
            End Get
        End Property

        Public ReadOnly Property Parent As ScopeNode
            Get
                Return _Parent
            End Get
        End Property

        Friend Sub SetParent(parent As ScopeNode)
            _Parent = parent
        End Sub

        ''' <summary>The snap-in of the tree this node is in (node, parents, root); Nothing while detached.</summary>
        Public ReadOnly Property SnapIn As SnapIn
            Get
                Dim n As ScopeNode = Me
                While n._Parent IsNot Nothing
                    n = n._Parent
                End While
                Return n.OwnerSnapIn
            End Get
        End Property

        Public ReadOnly Property ViewDescriptions As ViewDescriptionCollection
            Get
                Return _ViewDescriptions
            End Get
        End Property

        ''' <summary>Called the first time the node is expanded or selected.</summary>
        Protected Friend Overridable Sub OnExpand(status As AsyncStatus)
        End Sub

        ''' <summary>Called for an action of the node's ActionsPaneItems.</summary>
        Protected Friend Overridable Sub OnAction(action As Action, status As AsyncStatus)
        End Sub

        ''' <summary>Called for the Refresh verb of the node.</summary>
        Protected Friend Overridable Sub OnRefresh(status As AsyncStatus)
        End Sub

        ''' <summary>Called for the Properties verb of the node: add the sheet's pages.</summary>
        Protected Friend Overridable Sub OnAddPropertyPages(propertyPageCollection As PropertyPageCollection)
        End Sub

        ''' <summary>Tells the console window (if any) to show this node's current state.</summary>
        Friend Sub NotifyChanged()
            Dim s As SnapIn = Me.SnapIn
            If s Is Nothing Then Return
            Dim w As MmcHost.ConsoleWindow = s.Window
            If w IsNot Nothing Then w.QueueNodeChanged(Me)
        End Sub

        Friend Sub NotifyViewsChanged()
            Dim s As SnapIn = Me.SnapIn
            If s Is Nothing Then Return
            Dim w As MmcHost.ConsoleWindow = s.Window
            If w IsNot Nothing Then w.QueueViewsChanged(Me)
        End Sub
    End Class

    ''' <summary>
    ''' The children of a scope node. Safe to change from any thread; adding a node sets its Parent,
    ''' removing it clears it.
    ''' </summary>
    Public NotInheritable Class ScopeNodeCollection
        Implements IEnumerable

        Private ReadOnly Owner As ScopeNode
        Private ReadOnly Items As New List(Of ScopeNode)

        Friend Sub New(owner As ScopeNode)
            Me.Owner = owner
        End Sub

        Public Sub Add(node As ScopeNode)
            SyncLock Items
                Items.Add(node)
                node.SetParent(Owner)
            End SyncLock
            Owner.NotifyChanged()
        End Sub

        Public Sub AddRange(nodes As ScopeNode())
            SyncLock Items
                For Each node As ScopeNode In nodes
                    Items.Add(node)
                    node.SetParent(Owner)
                Next
            End SyncLock
            Owner.NotifyChanged()
        End Sub

        Public Sub Insert(index As Integer, node As ScopeNode)
            SyncLock Items
                Items.Insert(index, node)
                node.SetParent(Owner)
            End SyncLock
            Owner.NotifyChanged()
        End Sub

        Public Sub Remove(node As ScopeNode)
            SyncLock Items
                If Items.Remove(node) Then node.SetParent(Nothing)
            End SyncLock
            Owner.NotifyChanged()
        End Sub

        Public Sub Clear()
            SyncLock Items
                For Each node As ScopeNode In Items
                    node.SetParent(Nothing)
                Next
                Items.Clear()
            End SyncLock
            Owner.NotifyChanged()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                SyncLock Items
                    Return Items.Count
                End SyncLock
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As ScopeNode
            Get
                SyncLock Items
                    Return Items(index)
                End SyncLock
            End Get
        End Property

        Public Function ToArray() As ScopeNode()
            SyncLock Items
                Return Items.ToArray()
            End SyncLock
        End Function

        ''' <summary>Enumerates a copy, so other threads may change the collection meanwhile.</summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return ToArray().GetEnumerator()
        End Function
    End Class

End Namespace
