' Stand-in for the MMC 3.0 managed API (Microsoft.ManagementConsole): property pages and the property sheet holding them.
Imports System.Windows.Forms

Namespace Microsoft.ManagementConsole

    ''' <summary>
    ''' One tab of a property sheet. The host calls OnInitialize before the page is first shown,
    ''' OnSetActive / OnKillActive when it is entered / left, OnApply for Apply, OnOK for OK,
    ''' QueryCancel and OnCancel for Cancel, and OnDestroy when the sheet closes.
    ''' </summary>
    Public Class PropertyPage

        Private _Title As String
        Private _Control As Control
        Private _Dirty As Boolean
        Private _ParentSheet As PropertySheet

        Public Sub New()
        End Sub

        Public Property Title As String
            Get
                Return _Title
            End Get
            Set(value As String)
                _Title = value
            End Set
        End Property

        ''' <summary>The control shown in the page's tab.</summary>
        Public Property Control As Control
            Get
                Return _Control
            End Get
            Set(value As Control)
                _Control = value
            End Set
        End Property

        ''' <summary>True while the page has unapplied changes; the sheet's Apply button follows it.</summary>
        Public Property Dirty As Boolean
            Get
                Return _Dirty
            End Get
            Set(value As Boolean)
                _Dirty = value
                If _ParentSheet IsNot Nothing Then _ParentSheet.Dialog.UpdateApplyButton()
            End Set
        End Property

        Public ReadOnly Property ParentSheet As PropertySheet
            Get
                Return _ParentSheet
            End Get
        End Property

        Friend Sub SetParentSheet(sheet As PropertySheet)
            _ParentSheet = sheet
        End Sub

        Protected Friend Overridable Sub OnInitialize()
        End Sub

        Protected Friend Overridable Sub OnSetActive()
        End Sub

        ''' <summary>False keeps the page active.</summary>
        Protected Friend Overridable Function OnKillActive() As Boolean
            Return True
        End Function

        ''' <summary>False keeps the sheet open.</summary>
        Protected Friend Overridable Function OnApply() As Boolean
            Return True
        End Function

        ''' <summary>False keeps the sheet open. By default the page's changes are applied.</summary>
        Protected Friend Overridable Function OnOK() As Boolean
            Return OnApply()
        End Function

        ''' <summary>False keeps the sheet open.</summary>
        Protected Friend Overridable Function QueryCancel() As Boolean
            Return True
        End Function

        Protected Friend Overridable Sub OnCancel()
        End Sub

        Protected Friend Overridable Sub OnDestroy()
        End Sub
    End Class

    ''' <summary>The pages a node or view adds for its property sheet, in order.</summary>
    Public NotInheritable Class PropertyPageCollection

        Private ReadOnly Pages As New List(Of PropertyPage)

        Friend Sub New()
        End Sub

        Public Sub Add(page As PropertyPage)
            Pages.Add(page)
        End Sub

        Friend Function ToArray() As PropertyPage()
            Return Pages.ToArray()
        End Function
    End Class

    ''' <summary>The sheet a page is shown in (a tabbed dialog with OK, Cancel and Apply).</summary>
    Public NotInheritable Class PropertySheet

        Friend ReadOnly Dialog As MmcHost.PropertySheetDialog

        Friend Sub New(dialog As MmcHost.PropertySheetDialog)
            Me.Dialog = dialog
        End Sub

        Public ReadOnly Property PageCount As Integer
            Get
                Return Dialog.PageCount
            End Get
        End Property

        ''' <summary>The page at a 0-based index, in the order the pages were added.</summary>
        Public Function GetPropertyPage(index As Integer) As PropertyPage
            Return Dialog.GetPage(index)
        End Function

        ''' <summary>Brings the page at a 0-based index to the front.</summary>
        Public Sub SetActivePage(index As Integer)
            Dialog.ForceActivePage(index)
        End Sub

        ''' <summary>Shows a message box owned by the sheet and returns the button chosen.</summary>
        Public Function ShowDialog(parameters As Advanced.MessageBoxParameters) As DialogResult
            Return MmcHost.Dialogs.ShowMessage(Dialog, parameters)
        End Function
    End Class

End Namespace
