' Stand-in for the MMC 3.0 managed API (Microsoft.ManagementConsole): actions and action collections.

Namespace Microsoft.ManagementConsole

    ''' <summary>An entry of an actions list; Tag identifies it to the node or view that handles it.</summary>
    Public MustInherit Class ActionsPaneItem

        Private _Tag As Object

        Friend Sub New()
        End Sub

        Public Property Tag As Object
            Get
                Return _Tag
            End Get
            Set(value As Object)
                _Tag = value
            End Set
        End Property
    End Class

    ''' <summary>An entry with a name, a description and an enabled state. The console reads them when a menu opens.</summary>
    Public MustInherit Class ActionsPaneExtendedItem
        Inherits ActionsPaneItem

        Private _DisplayName As String
        Private _Description As String
        Private _ImageIndex As Integer = -1
        Private _Enabled As Boolean = True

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

        Public Property Description As String
            Get
                Return _Description
            End Get
            Set(value As String)
                _Description = value
            End Set
        End Property

        ''' <summary>Index into SnapIn.SmallImages; -1 for none.</summary>
        Public Property ImageIndex As Integer
            Get
                Return _ImageIndex
            End Get
            Set(value As Integer)
                _ImageIndex = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _Enabled
            End Get
            Set(value As Boolean)
                _Enabled = value
            End Set
        End Property
    End Class

    ''' <summary>An action: when chosen, the console calls OnAction / OnSelectionAction of its owner.</summary>
    Public Class Action
        Inherits ActionsPaneExtendedItem

        Public Sub New(displayName As String, description As String, imageIndex As Integer, tag As Object)
            Me.DisplayName = displayName
            Me.Description = description
            Me.ImageIndex = imageIndex
            Me.Tag = tag
        End Sub
    End Class

    ''' <summary>The actions of a node, view or selection. Safe to change from any thread.</summary>
    Public NotInheritable Class ActionsPaneItemCollection
        Implements IEnumerable

        Private ReadOnly Items As New List(Of ActionsPaneItem)

        Friend Sub New()
        End Sub

        Public Sub Add(item As ActionsPaneItem)
            SyncLock Items
                Items.Add(item)
            End SyncLock
        End Sub

        Public Sub Remove(item As ActionsPaneItem)
            SyncLock Items
                Items.Remove(item)
            End SyncLock
        End Sub

        Public Sub Clear()
            SyncLock Items
                Items.Clear()
            End SyncLock
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                SyncLock Items
                    Return Items.Count
                End SyncLock
            End Get
        End Property

        Friend Function ToArray() As ActionsPaneItem()
            SyncLock Items
                Return Items.ToArray()
            End SyncLock
        End Function

        ''' <summary>Enumerates a copy, so the collection may change meanwhile.</summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return ToArray().GetEnumerator()
        End Function
    End Class

End Namespace
