' Defines a node for one log folder and a "Logs" container that creates such nodes from a folder
' path and file-name pattern. Each log folder child gets folder and log-file icons.
Imports System.IO

Public Class LogFolderNode
    Inherits FilesListNode
    Sub New(ByVal Name As String, ByVal LogFolder As DirectoryInfo, ByVal FilePattern As String)
        MyBase.New(Name, LogFolder, FilePattern, True)
        Me.ImageIndex = BrateTecSnapIn.GetIconIndex("LogFolder")
        Me.SelectedImageIndex = Me.ImageIndex
    End Sub
End Class

Public Class LogsNode
    Inherits ScopeNodeBase
    Sub New()
        Me.DisplayName = "Logs"
        Try
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("LogServer")
            Me.SelectedImageIndex = Me.ImageIndex
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Public Sub AddLogFolderChildNode(ByVal Name As String, ByVal LogFolderPath As String, ByVal FilePattern As String)
        Try
            ' A null or empty path skips the child quietly, so a service whose log path is unknown
            ' just shows an empty Logs node.
            If Not String.IsNullOrEmpty(LogFolderPath) Then
                ' Errors from building the DirectoryInfo, such as a path with invalid characters,
                ' go to the Catch and are reported.
                Dim sn As New LogFolderNode(Name, New DirectoryInfo(LogFolderPath), FilePattern)
                sn.FilesIconIndex = BrateTecSnapIn.GetIconIndex("LogFile")
                Me.Children.Add(sn)
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
End Class
