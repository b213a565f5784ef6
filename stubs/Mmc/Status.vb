' Stand-in for the MMC 3.0 managed API (Microsoft.ManagementConsole): status objects handed to callbacks.

Namespace Microsoft.ManagementConsole

    ''' <summary>Progress of a callback's work, shown in the console window's status bar (from any thread).</summary>
    Public MustInherit Class Status

        Private ReadOnly Window As MmcHost.ConsoleWindow
        Private _Title As String
        Private _Completed As Boolean

        Friend Sub New(window As MmcHost.ConsoleWindow)
            Me.Window = window
        End Sub

        Public Property Title As String
            Get
                Return _Title
            End Get
            Set(value As String)
                _Title = value
                Show(value, 0, 0)
            End Set
        End Property

        Public Sub ReportProgress(workProcessed As Integer, totalWork As Integer, statusText As String)
            Show(statusText, workProcessed, totalWork)
        End Sub

        ''' <summary>Ends the work; later reports are ignored.</summary>
        Public Sub Complete(statusText As String, succeeded As Boolean)
            Show(statusText, 0, 0)
            _Completed = True
        End Sub

        Friend ReadOnly Property Completed As Boolean
            Get
                Return _Completed
            End Get
        End Property

        Private Sub Show(text As String, workProcessed As Integer, totalWork As Integer)
            If _Completed OrElse Window Is Nothing Then Return
            Dim line As String = text
            If Not String.IsNullOrEmpty(_Title) AndAlso Not String.Equals(_Title, text) Then line = _Title & ": " & text
            Window.QueueStatus(line, workProcessed, totalWork)
        End Sub
    End Class

    ''' <summary>Status of an asynchronous callback: complete when the callback returns, unless manual completion is enabled.</summary>
    Public NotInheritable Class AsyncStatus
        Inherits Status

        Private _ManualCompletion As Boolean

        Friend Sub New(window As MmcHost.ConsoleWindow)
            MyBase.New(window)
        End Sub

        ''' <summary>Keeps the work open after the callback returns, until Complete is called.</summary>
        Public Sub EnableManualCompletion()
            _ManualCompletion = True
        End Sub

        Friend ReadOnly Property ManualCompletion As Boolean
            Get
                Return _ManualCompletion
            End Get
        End Property
    End Class

    ''' <summary>Status of a synchronous callback.</summary>
    Public NotInheritable Class SyncStatus
        Inherits Status

        Friend Sub New(window As MmcHost.ConsoleWindow)
            MyBase.New(window)
        End Sub
    End Class

End Namespace
