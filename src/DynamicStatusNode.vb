' Provides a list-view scope node that can be switched between enabled and disabled through two
' actions-pane entries. The enabled state is not stored separately. It is read from and written to
' the node's image index, so a subclass must set the icon indices before it assigns Enabled.
' Either action updates the parent AsyncDynamicChildrenNode's list entry by display name and then
' calls the overridable SetItemStatus hook, where subclasses persist the change.
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration.Console.BrateTecSnapIn

Public Class DynamicStatusNode
    Inherits ListViewScopeNode
    Private _Item As Object = Nothing
    ''' <summary>
    ''' Both icon indices start at -1, so until a subclass sets them, enabling or disabling leaves
    ''' the image index at -1.
    ''' </summary>
    Private _EnabledIconIndex As Integer = -1
    Private _DisabledIconIndex As Integer = -1
    Private DisableSelectionAction As Action = Nothing
    Private EnableSelectionAction As Action = Nothing

    Public Sub New(ByVal Item As Object, ByVal hideExpandIcon As Boolean)
        MyBase.New(hideExpandIcon)

        Me.Item = Item

        ' The -1 image index gives these actions no icon; their tag strings are what PerformAction
        ' matches on.
        DisableSelectionAction = New Action("Disable", _
                                            "Disable the selected item", _
                                            -1, _
                                            "DisableSelection")
        EnableSelectionAction = New Action("Enable", _
                                           "Enable the selected item", _
                                           -1, _
                                           "EnableSelection")
        ActionsPaneItems.Add(DisableSelectionAction)
        ActionsPaneItems.Add(EnableSelectionAction)
    End Sub

    Public Sub New(ByVal Item As Object)
        Me.New(Item, False)
    End Sub

    Public Property Item() As Object
        Get
            Return _Item
        End Get

        Set(ByVal Value As Object)
            _Item = Value
        End Set
    End Property

    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        ' Any other tag is ignored here. Enabled is set first, so the icon and action states
        ' change before the parent list and the subclass hook are told.
        If action.Tag = "DisableSelection" Or action.Tag = "EnableSelection" Then
            Enabled = CBool(IIf(action.Tag = "EnableSelection", True, False))
            DynamicParentNode.SetListViewItemStatus(DisplayName, Enabled)
            SetItemStatus(Enabled)
        End If
    End Sub

    Protected Overridable Sub SetItemStatus(ByVal Enabled As Boolean)
    End Sub

    Protected Property EnabledIconIndex() As Integer
        Get
            Return _EnabledIconIndex
        End Get

        Set(ByVal Value As Integer)
            _EnabledIconIndex = Value
        End Set
    End Property

    Protected Property DisabledIconIndex() As Integer
        Get
            Return _DisabledIconIndex
        End Get

        Set(ByVal Value As Integer)
            _DisabledIconIndex = Value
        End Set
    End Property

    Public Property Enabled() As Boolean
        Get
            ' Derived from the icon: true when the current image index equals the enabled index.
            ' If both indices are equal, this reports true whatever was last assigned.
            Return ImageIndex = EnabledIconIndex
        End Get

        Set(ByVal value As Boolean)
            If value Then
                ImageIndex = EnabledIconIndex
            Else
                ImageIndex = DisabledIconIndex
            End If

            SelectedImageIndex = ImageIndex
            ' Only the opposite action stays available. For example, after enabling, Disable is
            ' active and Enable is greyed out.
            DisableSelectionAction.Enabled = value
            EnableSelectionAction.Enabled = Not value
        End Set
    End Property

    Protected ReadOnly Property DynamicParentNode() As AsyncDynamicChildrenNode
        Get
            ' CType throws if the parent is some other node type.
            Return CType(Parent, AsyncDynamicChildrenNode)
        End Get
    End Property
End Class
