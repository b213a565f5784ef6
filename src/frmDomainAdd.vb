' A modal dialog that asks for one domain name and hands it back to the caller. GetDomain builds
' the form, passes in the IPv6 flag, shows it modally, and reads msIP once the form has closed;
' only an OK click with input that Domain.ValidDomain accepts fills msIP.
Imports CylaTia.Administration

Friend Class frmDomainAdd
    Inherits System.Windows.Forms.Form

    Private msIP As String
    Private AllowIPv6Addresses As Boolean

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        msIP = ""
        Me.Close()
    End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' If the input is rejected, the dialog stays open with focus back on the text box, so msIP
        ' is not set.
        If Not Domain.ValidDomain(txtIP.Text, AllowIPv6Addresses) Then
            MessageBox.Show("This is not a valid domain name. Please change.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtIP.Focus()
            Return
        End If

        msIP = txtIP.Text
        Me.Close()
	End Sub

    Public Shared Function GetDomain(Optional ByVal AllowIPv6Addresses As Boolean = True) As String
        Using frm As New frmDomainAdd
            frm.AllowIPv6Addresses = AllowIPv6Addresses
            frm.ShowDialog()
            ' msIP is read after ShowDialog returns but before the Using block disposes the form.
            Return frm.msIP
        End Using
    End Function

    Private Sub frmDomainAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
