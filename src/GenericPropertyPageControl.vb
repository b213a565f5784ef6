Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' Provides a flexible base class for property pages.
''' e.g.
'''     property pages embedded in wizards
'''     property pages running outside wizards
''' </summary>
Public Class GenericPropertyPageControl
    Inherits UserControl

    Protected ErrorProvider As New ErrorProvider
    Protected Initialising As Boolean = False
    Public Page As GenericPropertyPage = Nothing


#Region "Client Interface"

#Region "Overloadable Client Interface - Override These Methods "
#Region "Applying Changes"
    Public Function OnApply() As Boolean
        ' Called when [APPLY] or [OK] is clicked by the User.

        errorprovider.clear

        If Dirty Then
            Dim CanApply As Boolean = CanApplyChanges()

            ' Dirty is read again because it follows Page.Dirty, which CanApplyChanges may have
            ' changed.
            If CanApply And Dirty Then
                ' The user can apply the changes and the page is dirty

                ' Apply the changes - default "success" to "true" for clients who don't care about the success result
                Try
                    Dim Success As Boolean = True

                    ApplyChanges(Success)

                    ' When Success is False or ApplyChanges throws, Dirty stays True, so OnApply
                    ' returns False and the page is shown again.
                    If Success Then
                        Dirty = False
                    End If

                Catch ex As Exception
                    BrateTecSnapIn.ReportSnapInException(ex, Nothing)
                End Try
            End If
        End If

        ' A clean page returns True without applying anything. A refusal from CanApplyChanges
        ' returns False.
        Return Not Dirty
    End Function

    Protected Overridable Function CanApplyChanges() As Boolean
        Return True
    End Function

    Protected Overridable Sub ApplyChanges(ByRef Success As Boolean)
    End Sub
#End Region

#Region "OnInitialize"
    Public Sub OnInitialize(ByVal Data As Dictionary(Of String, Object))
        ' While this flag is set, the Dirty setter ignores changes, so filling controls during
        ' Initialise does not mark the page as edited.
        Initialising = True

        Try
            Initialise(Data)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

        ' The flag is cleared even when Initialise throws, because that exception is caught above.
        Initialising = False

    End Sub

    Protected Overridable Sub Initialise(ByVal Data As Dictionary(Of String, Object))
    End Sub
#End Region

    Public Overridable Function OnKillActive() As Boolean
        ' Allows the Wizard Framework to perform a Back or Next operation
        Return True
    End Function

    ''' <summary>
    ''' OK applies changes in the same way as Apply.
    ''' </summary>
    Public Function OnOK() As Boolean
        ' Called when [OK] is clicked by the User - close the window
        Return OnApply()
    End Function

    Public Overridable Sub OnSetActive()
    End Sub

    Public Overridable Function QueryCancel() As Boolean
        Return True
    End Function

#End Region ' Overloadable Client Interface - Override These Methods 

#Region "Exposed Behaviours and Properties"

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Property Dirty() As Boolean
        Get
            ' When a page is registered, its flag is the source of truth, and the local copy is
            ' refreshed from it.
            If Not Page Is Nothing Then _Dirty = Page.Dirty
            Return _Dirty
        End Get
        Set(ByVal NewValue As Boolean)
            If Not Initialising Then
                _Dirty = NewValue
                If Not Page Is Nothing Then
                    Page.Dirty = NewValue
                End If
            End If
        End Set
    End Property

    Private _Dirty As Boolean = False

    ''' <summary>
    ''' This method bypasses Initialising, so a new item can be marked dirty during Initialise and
    ''' OK will still save it.
    ''' </summary>
    Protected Sub MarkAsNew()
        _Dirty = True
        If Not Page Is Nothing Then
            Page.Dirty = True
        End If
    End Sub

    Protected Sub RefreshSubject()
        If Not Page Is Nothing Then
            Page.RefreshSubject()
        End If
    End Sub

    Public Sub RegisterGenericPropertyPage(ByVal Page As GenericPropertyPage)
        Me.Page = Page
    End Sub

#End Region

#End Region

#Region "Not used here"
    Public Overridable Sub OnCancel()
    End Sub
    Public Overridable Sub OnDestroy()
    End Sub
#End Region

End Class
