' Shows and edits the list of blocked email addresses for one host. Initialise takes the host from
' the page data and fills the list from the stored blocked addresses. Adding prompts for an
' address and stores it, and removing asks for confirmation and deletes the selected entry, so the
' list box follows the stored list.
Imports CylaTia.Administration
Imports CylaTia.Forms

Partial Friend Class ppgBlockedAddresses
    Inherits GenericPropertyPageControl
    Dim msHost As String

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim sAddress As String
        sAddress = frmRedirectionAddress.GetAddress("Block address", "Enter an email-address to block:")
        Dim oEx As New ExtendedStatusResult()

        If (SMTPAccess.AddSMTPBlockedAddress(sAddress, "", oEx)) Then
            ' The address is only added to the list box when the store accepts it.
            lstBlocked.Items.Add(sAddress)
        Else
            MessageBox.Show(oEx.Description, oEx.ErrorTitle, MessageBoxButtons.OK, oEx.IconType)
        End If
    End Sub

    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
        ' With nothing selected, the handler returns without asking anything.
        If lstBlocked.SelectedItems.Count <= 0 Then
            Return
        End If
        If MessageBox.Show("Are you sure you wish to remove the address selected in the list above?", "Remove address", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
            SMTPAccess.DeleteSMTPBlockedAddress(lstBlocked.SelectedItem.ToString(), msHost)
            lstBlocked.Items.RemoveAt(lstBlocked.SelectedIndex)
        End If
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' Data must contain a "host" key, or the dictionary lookup throws.
        msHost = CStr(Data("host"))
        Dim colBlocked As List(Of String)
        colBlocked = SMTPAccess.GetSMTPBlockedAddressList(msHost)

        For Each sAddress As String In colBlocked
            lstBlocked.Items.Add(sAddress)
        Next
    End Sub

End Class
