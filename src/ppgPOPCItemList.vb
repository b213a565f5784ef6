' Lists the POP retrieval entries stored for one mailbox of a postoffice on a host, and lets the
' user add, edit or delete them. Initialise takes the mailbox, postoffice and host from the data
' dictionary into the three fields, which every later action reuses, and then loads the list.
' LoadItems walks the entries with a FindFirst/FindNext pair on one POPRetriever and fills four
' columns (server, user name, status, port). Edit and delete read those columns back by position.
' Adding and editing go through frmEditPOPC, and deleting goes through a retriever built from the
' selected row, each followed by a reload.
Partial Friend Class ppgPOPCItemList
    Private msAccount, msMailbox, msHost As String

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        frmEditPOPC.AddPOPRetrieval(msAccount, msMailbox, msHost)
        ' Rebuilds the list after the dialog so any entry it added appears.
        LoadItems()
    End Sub
    Private Sub LoadItems()

        Try
            Dim lsh As ListViewItem

            lvwItems.Items.Clear()
            ' The other fields are set to -1 or empty and only host, mailbox and postoffice carry
            ' values before the first search.
            Using loPOPR As New POPRetriever()
                With loPOPR
                    .Host = msHost
                    .SetHost()
                    .APOP = -1
                    .CheckEvery = -1
                    .DownloadNewOnly = -1
                    .LastUsed = -1
                    .LeaveOnServer = -1
                    .LocalMailbox = msMailbox
                    .LocalPostoffice = msAccount
                    .MailServer = ""
                    .Password = ""
                    .Port = -1
                    .Status = -1
                    .UserName = ""
                End With

                ' A result of 1 means an entry was found and its values are now on loPOPR; the
                ' loop keeps reading until FindNextPOPRetreiver returns something other than 1.
                If loPOPR.FindFirstPOPRetreiver = 1 Then
                    Do
                        lsh = lvwItems.Items.Add(loPOPR.MailServer)
                        lsh.SubItems.Add(loPOPR.UserName)
                        ' Only a status of 0 shows as Disabled; any other value, including -1,
                        ' shows as Enabled.
                        lsh.SubItems.Add(IIf(loPOPR.Status = 0, "Disabled", "Enabled"))
                        lsh.SubItems.Add(loPOPR.Port)

                        ' The same fields are reset before each FindNextPOPRetreiver call, so
                        ' every step starts from the same settings as the first search.
                        With loPOPR
                            .APOP = -1
                            .CheckEvery = -1
                            .DownloadNewOnly = -1
                            .LastUsed = -1
                            .LeaveOnServer = -1
                            .LocalMailbox = msMailbox
                            .LocalPostoffice = msAccount
                            .MailServer = ""
                            .Password = ""
                            .Port = -1
                            .Status = -1
                            .UserName = ""
                        End With
                    Loop While loPOPR.FindNextPOPRetreiver = 1
                End If
            End Using

            ' Selecting the first row keeps Edit and Delete usable right after a load.
            If lvwItems.Items.Count > 0 Then
                lvwItems.Items(0).Selected = True
                cmdEdit.Enabled = True
                cmdDelete.Enabled = True
            Else
                cmdEdit.Enabled = False
                cmdDelete.Enabled = False
            End If

        Catch ex As Exception
            ' Rows added before the failure stay in the list, so the buttons follow whatever is
            ' still selected.
            cmdEdit.Enabled = lvwItems.SelectedItems.Count > 0
            cmdDelete.Enabled = lvwItems.SelectedItems.Count > 0
            MessageBox.Show("Error: Could not load POP retrieval entries" & vbCrLf & ex.Message, _
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        If lvwItems.SelectedItems.Count = 0 Then Exit Sub

        Dim loLsh As ListViewItem = lvwItems.SelectedItems(0)

        'Try to delete
        If MessageBox.Show("Are you sure you wish to delete the selected " & _
                           "POP retrieval item?", "Delete?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            ' The entry to remove is identified by the selected row's server text, user name from
            ' column 1 and port from column 3, matching the column order LoadItems writes.
            Using loPop As New POPRetriever()
                With loPop
                    .Host = msHost
                    .SetHost()
                    .APOP = -1L
                    .CheckEvery = -1L
                    .DownloadNewOnly = -1L
                    .LastUsed = -1L
                    .LeaveOnServer = -1L
                    .LocalMailbox = msMailbox
                    .LocalPostoffice = msAccount
                    .MailServer = loLsh.Text
                    .Password = ""
                    .Port = CInt(loLsh.SubItems(3).Text)
                    .Status = -1L
                    .UserName = loLsh.SubItems(1).Text
                End With

                ' Only a return of 0 is reported as a failure; the list is reloaded either way.
                If loPop.RemovePOPRetreiver = 0 Then
                    MessageBox.Show("Error: Could not delete POP retrieval entry", _
                                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Using

            LoadItems()
        End If
    End Sub
    Private Sub EditSelectedItem()
        If lvwItems.SelectedItems.Count() = 0 Then Exit Sub
        Dim lLsh As ListViewItem = lvwItems.SelectedItems(0)

        ' The port is passed as the column's text, unlike the delete path, which converts it with
        ' CInt.
        frmEditPOPC.EditPOPRetrieval(msAccount, msMailbox, lLsh.Text, lLsh.SubItems(1).Text, lLsh.SubItems(3).Text, msHost)
        LoadItems()
    End Sub
    Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
        EditSelectedItem()
    End Sub

    Protected Overrides Sub Initialise(ByVal data As System.Collections.Generic.Dictionary(Of String, Object))
        ' These fields must be set before LoadItems runs, since every search and delete uses them.
        msMailbox = data.Item("mailbox")
        msAccount = data.Item("postoffice")
        msHost = data.Item("host")
        LoadItems()
    End Sub

    Private Sub lvwItems_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwItems.ItemSelectionChanged
        ' Keeps Edit and Delete enabled only while a row is selected.
        cmdEdit.Enabled = lvwItems.SelectedItems.Count > 0
        cmdDelete.Enabled = lvwItems.SelectedItems.Count > 0
    End Sub

    Private Sub lvwItems_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwItems.MouseDoubleClick
        EditSelectedItem()
    End Sub

End Class
