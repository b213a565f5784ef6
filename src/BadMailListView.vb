' Adds a Deliver action to a file list of bad mail messages. Delivering copies each chosen message
' file into the SMTP inbound queue of the current host once the user confirms options in a dialog.
' Each message that is delivered is removed from the view by its full path. Failures are counted
' and reported in one message at the end.
Imports CylaTia.Administration
Imports Microsoft.ManagementConsole
Imports CylaTia.Forms
Imports System.IO

Public Class BadMailListView
    Inherits FilesListView

    Private DeliverAction As Microsoft.ManagementConsole.Action = Nothing

    Protected Overrides Sub OnInitialize(ByVal status As AsyncStatus)
        MyBase.OnInitialize(status)
        ' The "Deliver" tag is what OnSelectionAction matches.
        DeliverAction = New Microsoft.ManagementConsole.Action("Deliver", "Deliver the selected messages.", -1, "Deliver")
        SelectionData.ActionsPaneItems.Add(DeliverAction)
    End Sub

    Private Function DeliverMessage(ByVal MessageFile As FileInfo, ByVal ProcessFilters As Boolean) As Boolean
        ' The full path is the item key, read before the copy.
        Dim Key As String = MessageFile.FullName
        ' The third argument is the negation of ProcessFilters, so choosing to process filters
        ' passes False.
        Dim Success As Boolean = CopyMailMessage(MessageFile, GetSMTPInboundMessageQueue(gHost), Not ProcessFilters)
        If Success Then
            RemoveItem(Key)
        End If
        Return Success
    End Function

    Private Sub DeliverMessages(ByVal Messages As List(Of FileInfo))
        Dim ctl As New ProcessQuarantineOptionsControl
        ' Cancelling the dialog delivers nothing. Example: with 5 messages and 2 failed copies,
        ' the error reads "Failed to deliver 2 of the bad mail messages."
        Using frm As New UserControlHostForm(ctl, "Deliver Quarantined Items", MessageBoxButtons.OKCancel)
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim Failures As Integer = 0
            For Each mailFile As FileInfo In Messages
                If Not DeliverMessage(mailFile, ctl.ProcessFilters) Then
                    Failures += 1
                End If
            Next

            If Failures > 0 Then
                MessageBox.Show(String.Format("Failed to deliver {0} of the bad mail messages.", Failures), "Failures Encountered", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
        End Using
    End Sub

    Public Sub DeliverAllMessages()
        ' Delivers every listed item; each item must be a FileInfo for the array cast to succeed.
        DeliverMessages(New List(Of FileInfo)(DirectCast(Items.ToArray(GetType(FileInfo)), FileInfo())))
    End Sub

    Protected Overrides Sub OnSelectionAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnSelectionAction(action, status)
        ' Base handling runs first, then only the "Deliver" tag is handled here.
        If action.Tag = "Deliver" Then
            DeliverMessages(New List(Of FileInfo)(DirectCast(SelectedItems.ToArray(GetType(FileInfo)), FileInfo())))
        End If
    End Sub


End Class
