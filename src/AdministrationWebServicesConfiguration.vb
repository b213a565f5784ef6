' Backs an administration settings page. It maps two registry flags to checkboxes on load and
' writes them back on apply, and either checkbox change marks the page dirty. The list of
' permitted IP address masks works differently: Providers.AdminAccess adds and deletes entries at
' once, outside ApplyChanges, and the list box is then reloaded or pruned to match.
Imports CylaTia.Configuration

Public Class AdministrationWebServicesConfiguration
    Protected Overrides Sub Initialise(Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' Default 0 means web services start unchecked when the value is absent; only a stored 1
        ' checks the box.
        EnableCheckbox.Checked = RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Administration", "Web Services", 0, "") = 1
        ' Default 1 means enforcement shows as on when the value is absent.
        chkAccessEnable.Checked = RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Administration", "Enforce Permitted Address Ranges", 1, "") = 1
        LoadAddresses()
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        ' Writes 1 or 0. Success is never assigned here, so the caller's value stands.
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Administration", "Web Services", IIf(EnableCheckbox.Checked, 1, 0), "")
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Administration", "Enforce Permitted Address Ranges", IIf(chkAccessEnable.Checked, 1, 0), "")
    End Sub

    Private Sub EnableCheckbox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableCheckbox.CheckedChanged
        Dirty = True
    End Sub


    Private Sub LoadAddresses()
        Try
            lstAddress.Items.Clear()
            Dim Address As Providers.AdminAccess = New Providers.AdminAccess(Nothing, Nothing)
            ' With no first record the list stays empty after the Clear.
            If Not (Address.FindFirst(Nothing)) Then Exit Sub
            ' The body runs before FindNext, so the first found record is added too.
            Do
                lstAddress.Items.Add(Address.GetPropertyAsString(0, ""))
            Loop Until Not Address.FindNext()
        Catch ex As Exception
            MessageBox.Show("Failed to load IP Address masks: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim IP As String
        IP = frmAddIP.GetIP(True, "", "", False, True, False, False)
        ' An empty or Nothing result is treated as a cancelled dialog.
        If String.IsNullOrEmpty(IP) Then Exit Sub

        Dim Address As Providers.AdminAccess = New Providers.AdminAccess(Nothing, Nothing)
        If Not Address.Add(IP, "CONNECT", 1, "SYSTEM", 0) Then
            MessageBox.Show("Failed to add IP Address mask.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        LoadAddresses()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim Address As Providers.AdminAccess = New Providers.AdminAccess(Nothing, Nothing)
        Dim Item As Object
        If lstAddress.SelectedItems.Count <= 0 Then Exit Sub
        ' Only multi-item deletes ask for confirmation; a single selection is deleted at once.
        If lstAddress.SelectedItems.Count > 1 Then
            If MsgBox("Are you sure you wish to remove these " & lstAddress.SelectedItems.Count & " items?", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.No Then Exit Sub
        End If

        ' Removals wait until the loop ends, since removing items changes the SelectedItems being
        ' enumerated; failed deletions stay listed.
        Dim ItemsDeleted As List(Of Object) = New List(Of Object)
        For Each Item In lstAddress.SelectedItems
            If Not Address.Delete(Item.ToString(), "CONNECT", 1, "SYSTEM", 0) Then
                MessageBox.Show("Failed to delete IP Address mask: " & Item.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ItemsDeleted.Add(Item)
            End If
        Next

        For Each Item In ItemsDeleted
            lstAddress.Items.Remove(Item)
        Next
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
    End Sub

    Private Sub chkAccessEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAccessEnable.CheckedChanged
        Dirty = True
    End Sub
End Class
