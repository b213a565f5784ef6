' Reports progress to a management console status object. When it was created without a status,
' Active is False and every call does nothing. Initialise starts a run, Increment advances it, and
' Complete ends it and detaches the status.
Imports Microsoft.ManagementConsole

Public Class Progress
    Private Status As Microsoft.ManagementConsole.Status = Nothing
    Private TotalWorkKnown As Boolean = False
    Const MarqueeSize As Integer = 5
    ''' <summary>
    ''' This value serves as the total in marquee mode, when no total is known.
    ''' </summary>
    Private TotalWork As Integer = MarqueeSize
    Private NumWorked As Integer = 0

    Public Sub New()
        Me.Status = Nothing
    End Sub

    Public Sub New(ByVal Status As Microsoft.ManagementConsole.Status)
        Me.Status = Status
    End Sub

    Public Sub New(ByVal Status As Microsoft.ManagementConsole.AsyncStatus)
        Me.Status = Status
        ' Because manual completion is enabled, the async operation ends only when Complete is
        ' called.
        Status.EnableManualCompletion()
    End Sub

    Public ReadOnly Property Active() As Boolean
        Get
            Return (Not Me.Status Is Nothing)
        End Get
    End Property

    ''' <summary>
    ''' A TotalWork of -1 selects marquee mode. Any other value becomes the total.
    ''' </summary>
    Public Sub Initialise(ByVal Title As String, Optional ByVal TotalWork As Integer = -1, Optional ByVal Message As String = "")
        If Not Me.Status Is Nothing Then
            TotalWorkKnown = (TotalWork <> -1)
            If (TotalWorkKnown) Then Me.TotalWork = TotalWork

            NumWorked = 0
            Me.Status.Title = Title
            If (String.IsNullOrEmpty(Message)) Then
                Message = "Processing..."
            End If
            Me.Status.ReportProgress(0, Me.TotalWork, Message)
        End If
    End Sub

    Public Sub Initialise(ByVal Title As String, ByVal Message As String)
        Initialise(Title, -1, Message)
    End Sub

    Public Sub Increment(Optional ByVal Message As String = "")
        If Not Me.Status Is Nothing Then
            NumWorked += 1
            Dim CurrentProgress As Integer = NumWorked
            ' In marquee mode the value cycles. For example, with MarqueeSize 5, successive calls
            ' report 1, 2, 3, 4, 5, 0, 1 out of 5.
            If Not TotalWorkKnown Then CurrentProgress = NumWorked Mod (MarqueeSize + 1)
            If String.IsNullOrEmpty(Message) Then Message = "Processing..."
            Status.ReportProgress(CurrentProgress, TotalWork, Message)
        End If
    End Sub

    Public Sub Complete(Optional ByVal Message As String = "")
        If Not Me.Status Is Nothing Then
            If String.IsNullOrEmpty(Message) Then Message = "Complete."
            Status.Complete(Message, True)
        End If
        ' The status is cleared even when it was already Nothing. After this, Active is False and
        ' later calls do nothing.
        Status = Nothing
    End Sub

End Class
