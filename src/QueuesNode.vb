' Groups queue folders under one scope node. Callers add each folder through
' AddQueueFolderChildNode, which builds a QueueFolderNode with the chosen columns and options.
Imports System.Windows.Forms
Imports CylaTia.Administration
Imports CylaTia.Administration.Configuration
Imports System.IO
Imports CylaTia.Provision

Imports Microsoft.ManagementConsole
Public Class QueuesNode
    Inherits ScopeNodeBase

    Public Sub New()
        DisplayName = "Queues"
    End Sub

    ''' <summary>
    ''' An empty or Nothing path adds nothing, so a queue without a configured folder simply has no
    ''' node. Every queue node is created with its expand icon hidden. The optional flags default to
    ''' False, which gives a plain list without send support, failure details or the extra columns.
    ''' </summary>
    Public Sub AddQueueFolderChildNode(ByVal Name As String, _
            ByVal QueueFolderPath As String, _
            ByVal FilePattern As String, _
            ByVal ImageIndex As Integer, _
            Optional ByVal SendSupport As Boolean = False, _
            Optional ByVal ShowFailureInformation As Boolean = False, _
            Optional ByVal ShowDestinationColumn As Boolean = False, _
            Optional ByVal ShowSenderColumn As Boolean = False, _
            Optional ByVal ShowRecipientColumn As Boolean = False)

        ' Only add the node if there is a path specified
        If Not String.IsNullOrEmpty(QueueFolderPath) Then
            Dim queueNode As New QueueFolderNode(Name, _
                    New System.IO.DirectoryInfo(QueueFolderPath), _
                    FilePattern, _
                    ImageIndex, _
                    True)
            queueNode.SendSupport = SendSupport
            queueNode.ShowFailureInformation = ShowFailureInformation
            queueNode.ShowDestinationColumn = ShowDestinationColumn
            queueNode.ShowSenderColumn = ShowSenderColumn
            queueNode.ShowRecipientColumn = ShowRecipientColumn
            Children.Add(queueNode)
        End If
    End Sub

End Class
