' Stand-in for the MMC 3.0 managed API (Microsoft.ManagementConsole): view descriptions, form views and the result-pane selection.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.ManagementConsole

    ''' <summary>What the host shows on the right when a scope node is selected (its first description).</summary>
    Public MustInherit Class ViewDescription

        Private _DisplayName As String
        Private _ViewType As Type

        Friend Sub New()
        End Sub

        Public Property DisplayName As String
            Get
                Return _DisplayName
            End Get
            Set(value As String)
                _DisplayName = value
            End Set
        End Property

        ''' <summary>A FormView subclass, GetType(HtmlView) or GetType(MessageView).</summary>
        Public Property ViewType As Type
            Get
                Return _ViewType
            End Get
            Set(value As Type)
                _ViewType = value
            End Set
        End Property
    End Class

    Public NotInheritable Class ViewDescriptionCollection
        Implements IEnumerable

        Private ReadOnly Owner As ScopeNode
        Private ReadOnly Items As New List(Of ViewDescription)

        Friend Sub New(owner As ScopeNode)
            Me.Owner = owner
        End Sub

        Public Sub Add(description As ViewDescription)
            SyncLock Items
                Items.Add(description)
            End SyncLock
            Owner.NotifyViewsChanged()
        End Sub

        Public Sub Clear()
            SyncLock Items
                Items.Clear()
            End SyncLock
            Owner.NotifyViewsChanged()
        End Sub

        ''' <summary>The description the host shows: the first, or Nothing when there is none.</summary>
        Friend Function First() As ViewDescription
            SyncLock Items
                If Items.Count = 0 Then Return Nothing
                Return Items(0)
            End SyncLock
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            SyncLock Items
                Return Items.ToArray().GetEnumerator()
            End SyncLock
        End Function
    End Class

    ''' <summary>A FormView subclass hosting a Windows Forms control.</summary>
    Public NotInheritable Class FormViewDescription
        Inherits ViewDescription

        Private _ControlType As Type

        Public Sub New()
        End Sub

        ''' <summary>The control the view hosts; created by the host with its parameterless constructor.</summary>
        Public Property ControlType As Type
            Get
                Return _ControlType
            End Get
            Set(value As Type)
                _ControlType = value
            End Set
        End Property
    End Class

    ''' <summary>A web page; this host shows its address.</summary>
    Public NotInheritable Class HtmlViewDescription
        Inherits ViewDescription

        Private ReadOnly _Url As Uri

        Public Sub New(url As Uri)
            _Url = url
        End Sub

        Public ReadOnly Property Url As Uri
            Get
                Return _Url
            End Get
        End Property
    End Class

    ''' <summary>A message with a title, a body and an icon.</summary>
    Public NotInheritable Class MessageViewDescription
        Inherits ViewDescription

        Private ReadOnly _Title As String
        Private ReadOnly _BodyText As String
        Private ReadOnly _IconId As MessageViewIcon

        Public Sub New(title As String, bodyText As String, iconId As MessageViewIcon)
            _Title = title
            _BodyText = bodyText
            _IconId = iconId
        End Sub

        Public ReadOnly Property Title As String
            Get
                Return _Title
            End Get
        End Property

        Public ReadOnly Property BodyText As String
            Get
                Return _BodyText
            End Get
        End Property

        Public ReadOnly Property IconId As MessageViewIcon
            Get
                Return _IconId
            End Get
        End Property
    End Class

    Public Enum MessageViewIcon
        Information = 4
    End Enum

    ''' <summary>Standard verbs a node or selection offers (bit flags).</summary>
    <Flags>
    Public Enum StandardVerbs
        None = 0
        Delete = 8
        Properties = 16
        Rename = 32
        Refresh = 64
        Print = 128
    End Enum

    ''' <summary>Marker type of HtmlViewDescription.ViewType; the host draws the page itself.</summary>
    Public NotInheritable Class HtmlView
        Private Sub New()
        End Sub
    End Class

    ''' <summary>Marker type of MessageViewDescription.ViewType; the host draws the message itself.</summary>
    Public NotInheritable Class MessageView
        Private Sub New()
        End Sub
    End Class

    ''' <summary>Implemented by a FormView's control: the host hands it its view before OnInitialize.</summary>
    Public Interface IFormViewControl
        Sub Initialize(view As FormView)
    End Interface

    ''' <summary>
    ''' A result-pane view hosting a Windows Forms control. The host creates it when its scope node is
    ''' selected and shuts it down when another node is selected or the console closes.
    ''' </summary>
    Public Class FormView

        Private _Control As Control
        Private _ScopeNode As ScopeNode
        Private _SnapIn As SnapIn
        Private ReadOnly _SelectionData As SelectionData
        Private ReadOnly _ActionsPaneItems As New ActionsPaneItemCollection
        Friend Window As MmcHost.ConsoleWindow

        Public Sub New()
            _SelectionData = New SelectionData(Me)
        End Sub

        ''' <summary>Attaches the view to its node, snap-in, window and control (host side).</summary>
        Friend Sub Attach(node As ScopeNode, snapIn As SnapIn, window As MmcHost.ConsoleWindow, control As Control)
            _ScopeNode = node
            _SnapIn = snapIn
            Me.Window = window
            _Control = control
        End Sub

        Public ReadOnly Property Control As Control
            Get
                Return _Control
            End Get
        End Property

        Public ReadOnly Property ScopeNode As ScopeNode
            Get
                Return _ScopeNode
            End Get
        End Property

        Public ReadOnly Property SnapIn As SnapIn
            Get
                Return _SnapIn
            End Get
        End Property

        Public ReadOnly Property SelectionData As SelectionData
            Get
                Return _SelectionData
            End Get
        End Property

        ''' <summary>Actions of the view, offered with the scope node's.</summary>
        Public ReadOnly Property ActionsPaneItems As ActionsPaneItemCollection
            Get
                Return _ActionsPaneItems
            End Get
        End Property

        ''' <summary>
        ''' Pops up the console's context menu at a screen point: the selection's actions and verbs when
        ''' onResultItem, else the view's and the scope node's.
        ''' </summary>
        Public Sub ShowContextMenu(point As Point, onResultItem As Boolean)
            Dim w As MmcHost.ConsoleWindow = Window
            If w IsNot Nothing Then w.ShowContextMenu(point, onResultItem)
        End Sub

        Protected Friend Overridable Sub OnInitialize(status As AsyncStatus)
        End Sub

        Protected Friend Overridable Sub OnShutdown(status As SyncStatus)
        End Sub

        ''' <summary>Called for an action of the view's ActionsPaneItems.</summary>
        Protected Friend Overridable Sub OnAction(action As Action, status As AsyncStatus)
        End Sub

        ''' <summary>Called for an action of SelectionData.ActionsPaneItems.</summary>
        Protected Friend Overridable Sub OnSelectionAction(action As Action, status As AsyncStatus)
        End Sub

        ''' <summary>Called for the Refresh verb of the result pane.</summary>
        Protected Friend Overridable Sub OnRefresh(status As AsyncStatus)
        End Sub

        ''' <summary>Called for the Delete verb of the selection.</summary>
        Protected Friend Overridable Sub OnDelete(status As SyncStatus)
        End Sub

        ''' <summary>Called for the Properties verb of the selection: add the sheet's pages.</summary>
        Protected Friend Overridable Sub OnAddPropertyPages(propertyPageCollection As PropertyPageCollection)
        End Sub
    End Class

    ''' <summary>
    ''' The selection inside a view. While a selection exists (after Update, before Clear) its actions
    ''' and verbs are offered by the console.
    ''' </summary>
    Public NotInheritable Class SelectionData

        Private ReadOnly View As FormView
        Private _DisplayName As String
        Private _EnabledStandardVerbs As StandardVerbs = StandardVerbs.None
        Private ReadOnly _ActionsPaneItems As New ActionsPaneItemCollection
        Private _SelectionObject As Object
        Private _MultiSelection As Boolean
        Private _HasSelection As Boolean

        Friend Sub New(view As FormView)
            Me.View = view
        End Sub

        ''' <summary>Records the selection (the selected items and whether there are several).</summary>
        Public Sub Update(selectionValue As Object, multiSelection As Boolean, uniqueNodeTypes As Guid(), sharedData As Object)
            _SelectionObject = selectionValue
            _MultiSelection = multiSelection
            _HasSelection = True
        End Sub

        ''' <summary>Nothing is selected any more.</summary>
        Public Sub Clear()
            _SelectionObject = Nothing
            _MultiSelection = False
            _HasSelection = False
        End Sub

        ''' <summary>The value last given to Update (Nothing after Clear).</summary>
        Public ReadOnly Property SelectionObject As Object
            Get
                Return _SelectionObject
            End Get
        End Property

        Friend ReadOnly Property HasSelection As Boolean
            Get
                Return _HasSelection
            End Get
        End Property

        Public Property DisplayName As String
            Get
                Return _DisplayName
            End Get
            Set(value As String)
                _DisplayName = value
            End Set
        End Property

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

        ''' <summary>Opens the property sheet of the selection (View.OnAddPropertyPages) under the given title.</summary>
        Public Sub ShowPropertySheet(title As String)
            Dim w As MmcHost.ConsoleWindow = View.Window
            If w IsNot Nothing Then w.ShowPropertySheet(View, title)
        End Sub
    End Class

End Namespace
