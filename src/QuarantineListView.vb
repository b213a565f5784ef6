' Lets the user deliver quarantined message files from this list: the Deliver action acts on the
' selected rows, and DeliverAllMessages acts on every row. Both paths show an options dialog, then
' copy each file to the host's SMTP inbound queue, remove the rows that were delivered and report
' the failure count in a single message.
Imports System.IO
Imports Microsoft.ManagementConsole

Public Class QuarantineListView
    Inherits FilesListView

    Private DeliverAction As Microsoft.ManagementConsole.Action = Nothing

    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)

        DeliverAction = New Microsoft.ManagementConsole.Action("Deliver", "Deliver the selected messages.", -1, "Deliver")
        Me.SelectionData.ActionsPaneItems.Add(DeliverAction)

    End Sub

    Private Function DeliverMessage(ByVal MessageFile As FileInfo, ByVal ProcessFilters As Boolean) As Boolean
        Dim FileName As String = MessageFile.FullName

        ' The third argument is the inverse of the dialog's ProcessFilters option. The row is
        ' removed by the file's full path, and only after a successful copy.
        Dim Success As Boolean = CopyMailMessage(MessageFile, modConfig.GetSMTPInboundMessageQueue(modRemoteAdmin.gHost), Not ProcessFilters)
        If Success Then
            RemoveItem(FileName)
        End If

        Return Success
    End Function

    Private Sub DeliverMessages(ByVal Messages As List(Of FileInfo))
        Using cProcessQuarantineOptions As New ProcessQuarantineOptionsControl
        Using frm As New CylaTia.Forms.UserControlHostForm(cProcessQuarantineOptions, "Deliver Quarantined Items", System.Windows.Forms.MessageBoxButtons.OKCancel)
        ' Cancel delivers nothing. With 5 files of which 2 fail, one error box reads "Failed to
        ' deliver 2 of the quarantined messages."
        If frm.ShowDialog = DialogResult.OK Then
            Dim iFailures As Integer = 0

            For Each MessageFile As FileInfo In Messages
                If Not DeliverMessage(MessageFile, cProcessQuarantineOptions.ProcessFilters) Then iFailures += 1
            Next

            If iFailures > 0 Then
                MessageBox.Show(String.Format("Failed to deliver {0} of the quarantined messages.", iFailures), "Failures Encountered", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        End Using
        End Using
    End Sub

    Public Sub DeliverAllMessages()
        ' ToArray(GetType(FileInfo)) throws if any row's item is not a FileInfo.
        DeliverMessages(New List(Of FileInfo)(Me.Items.ToArray(GetType(FileInfo))))
    End Sub

    Protected Overrides Sub OnSelectionAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnSelectionAction(action, status)
        If CType(action, ActionsPaneItem).Tag = "Deliver" Then
            Dim FileList As List(Of FileInfo) = New List(Of FileInfo)(Me.SelectedItems.ToArray(GetType(FileInfo)))
            DeliverMessages(FileList)
        End If
    End Sub

End Class
