' Hosts a GenericPropertyPageControl inside an MMC property page and forwards every lifecycle
' override to that control. The control becomes the page's displayed Control and gets a reference
' back to this page. The constructor keeps three optional values: data handed to the control when
' the page initialises, and a dynamic children node or a list view that RefreshSubject
' repopulates. When apply fails, the page makes itself the active page again, finding its own
' index in the parent sheet.
Imports Microsoft.ManagementConsole

Imports System
Imports System.Windows.Forms

Public Class GenericPropertyPage
    Inherits PropertyPage

#Region "Variables"
    ''' <summary>
    ''' The controls for this page
    ''' </summary>
    Private GenericControl As GenericPropertyPageControl = Nothing
    Private Data As Dictionary(Of String, Object) = Nothing
    Private ListView As MmcDoubleClickListView = Nothing
    Private DynamicChildrenNode As AsyncDynamicChildrenNode = Nothing
#End Region

#Region "New, Initialization, and Destruction"
    ''' <summary>
    ''' New GenericPropertyPage for dynamic children nodes
    ''' </summary>
    Public Sub New(ByVal Title As String, ByVal PropertyPageControl As GenericPropertyPageControl, ByVal Data As Dictionary(Of String, Object), ByVal DynamicChildrenNode As AsyncDynamicChildrenNode)
        ' Nothing is passed for the list view, so RefreshSubject acts on the node.
        Me.new(title,PropertyPageControl,data,Nothing,DynamicChildrenNode)
    End Sub

    ''' <summary>
    ''' New GenericPropertyPage for results list view
    ''' </summary>
    Public Sub New(ByVal Title As String, ByVal PropertyPageControl As GenericPropertyPageControl, Optional ByVal Data As Dictionary(Of String, Object) = Nothing, Optional ByVal ListView As MmcDoubleClickListView = Nothing, Optional ByVal DynamicChildrenNode As AsyncDynamicChildrenNode = Nothing)
        MyBase.New()
        Try
            Me.Title = Title

            Me.GenericControl = PropertyPageControl
            Me.Control = GenericControl

            ' Once registered, the control's Dirty property reads and writes Page.Dirty, and its
            ' RefreshSubject reaches this page.
            GenericControl.RegisterGenericPropertyPage(Me)

            Me.Data = Data
            Me.ListView = ListView
            Me.DynamicChildrenNode = DynamicChildrenNode

        Catch ex As Exception
            ' If an earlier step throws, the fields assigned after it stay Nothing, so
            ' OnInitialize then gets no data and RefreshSubject does nothing.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
#End Region

#Region "Overloaded Events"
    Protected Overrides Function OnApply() As Boolean
        Dim OnApplySuccess As Boolean

        ' The control returns True only when nothing is left dirty, so an unchanged page succeeds
        ' without applying anything.
        OnApplySuccess = GenericControl.OnApply

        Try
            If OnApplySuccess = False Then
                ' A failure happened in applying the changes - reset the focus on this page
                Me.ParentSheet.SetActivePage(Me.IndexInParentSheet)
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

        Return OnApplySuccess
    End Function

    Protected Overrides Sub OnCancel()
        GenericControl.OnCancel()
    End Sub

    Protected Overrides Sub OnDestroy()
        GenericControl.OnDestroy()
    End Sub
    Protected Overrides Sub OnInitialize()
        GenericControl.OnInitialize(Data)
    End Sub

    Protected Overrides Function OnKillActive() As Boolean
        Return GenericControl.OnKillActive
    End Function

    Protected Overrides Function OnOK() As Boolean
        Return GenericControl.OnOK
    End Function

    Protected Overrides Sub OnSetActive()
        GenericControl.OnSetActive()
    End Sub

    Protected Overrides Function QueryCancel() As Boolean
        Return GenericControl.QueryCancel
    End Function
#End Region

    Public Sub RefreshSubject()
        ' The node takes precedence: if both are given, only the node is repopulated, and with
        ' neither the call does nothing.
        If Not DynamicChildrenNode Is Nothing Then
            DynamicChildrenNode.Populate()
        ElseIf Not ListView Is Nothing Then
            ListView.Populate()
        End If
    End Sub

    ''' <summary>
    ''' -1 means the index has not been found yet.
    ''' </summary>
    Private _IndexInParentSheet As Integer = -1

    Private ReadOnly Property IndexInParentSheet() As Integer
        Get

            ' For example, on the third page of a sheet the loop matches at i = 2 and caches 2; if
            ' the page is never found the value stays -1 and the scan repeats on the next read.
            If _IndexInParentSheet = -1 Then
                Dim i As Integer
                For i = 0 To ParentSheet.PageCount - 1
                    If ParentSheet.GetPropertyPage(i) Is Me Then
                        _IndexInParentSheet = i
                        Exit For
                    End If
                Next
            End If

            Return _IndexInParentSheet
        End Get
    End Property

End Class ' GenericPropertyPage
