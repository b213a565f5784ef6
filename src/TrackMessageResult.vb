''' <summary>
''' One message found by modTrackMessage.LocateOrigin: the time of its first line in the day's log,
''' its queue message ID and the log text that identified it.
''' </summary>
Public Class TrackMessageResult

    Private msLogTime As String
    Private msMessageID As String
    Private msData As String

    Public Sub New(ByVal LogTime As String, ByVal MessageID As String, ByVal Data As String)
        msLogTime = LogTime
        msMessageID = MessageID
        msData = Data
    End Sub

    Public ReadOnly Property LogTime() As String
        Get
            Return msLogTime
        End Get
    End Property

    Public ReadOnly Property MessageID() As String
        Get
            Return msMessageID
        End Get
    End Property

    Public ReadOnly Property Data() As String
        Get
            Return msData
        End Get
    End Property

End Class
