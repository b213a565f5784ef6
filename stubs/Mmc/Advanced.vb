' Stand-in for the MMC 3.0 managed API (Microsoft.ManagementConsole.Advanced): the console's dialogs.
Imports System.Windows.Forms

Namespace Microsoft.ManagementConsole.Advanced

    ''' <summary>
    ''' The console a snap-in runs in: shows forms and message boxes modally over the console window,
    ''' on the window's thread.
    ''' </summary>
    Public NotInheritable Class Console

        Private ReadOnly Owner As SnapIn

        ''' <summary>
        ''' Test hook: when set, ShowDialog(form) and the host's modal property sheets call it (on the
        ''' window's thread) instead of showing the form modally, and return its result.
        ''' </summary>
        Public Shared Property FormDialogHook As Func(Of Form, DialogResult)

        ''' <summary>
        ''' Test hook: when set, ShowDialog(MessageBoxParameters) of the console and of property sheets
        ''' calls it instead of showing a message box, and returns its result.
        ''' </summary>
        Public Shared Property MessageBoxHook As Func(Of MessageBoxParameters, DialogResult)

        Friend Sub New(owner As SnapIn)
            Me.Owner = owner
        End Sub

        ''' <summary>Shows the form modally, owned by the console window.</summary>
        Public Function ShowDialog(form As Form) As DialogResult
            Return MmcHost.Dialogs.ShowForm(Owner.Window, form)
        End Function

        ''' <summary>Shows a message box owned by the console window and returns the button chosen.</summary>
        Public Function ShowDialog(parameters As MessageBoxParameters) As DialogResult
            Return MmcHost.Dialogs.ShowMessage(Owner.Window, parameters)
        End Function
    End Class

    ''' <summary>Text, caption, buttons and icon of a console message box.</summary>
    Public NotInheritable Class MessageBoxParameters

        Private _Text As String
        Private _Caption As String
        Private _Buttons As MessageBoxButtons = MessageBoxButtons.OK
        Private _Icon As MessageBoxIcon = MessageBoxIcon.None

        Public Sub New()
        End Sub

        Public Property Text As String
            Get
                Return _Text
            End Get
            Set(value As String)
                _Text = value
            End Set
        End Property

        Public Property Caption As String
            Get
                Return _Caption
            End Get
            Set(value As String)
                _Caption = value
            End Set
        End Property

        Public Property Buttons As MessageBoxButtons
            Get
                Return _Buttons
            End Get
            Set(value As MessageBoxButtons)
                _Buttons = value
            End Set
        End Property

        Public Property Icon As MessageBoxIcon
            Get
                Return _Icon
            End Get
            Set(value As MessageBoxIcon)
                _Icon = value
            End Set
        End Property
    End Class

End Namespace
