' Configures a file-list node as a message queue. Files show a message icon, files with failures
' show a failed-message icon, and the caller chooses the node's own icon.
Imports Microsoft.ManagementConsole

Public Class QueueFolderNode
    Inherits FilesListNode

    Public Sub New(ByVal Name As String, ByVal QueueFolder As System.IO.DirectoryInfo, ByVal FilePattern As String, ByVal IconIndex As Integer, ByVal hideExpandIcon As Boolean)
        MyBase.New(Name, QueueFolder, FilePattern, hideExpandIcon)

        FilesIconIndex = BrateTecSnapIn.GetIconIndex("Message")
        FilesWithFailuresIconIndex = BrateTecSnapIn.GetIconIndex("FailedMessage")
        FileType = FilesListType.Queue
        ImageIndex = IconIndex
        SelectedImageIndex = ImageIndex
    End Sub

End Class
