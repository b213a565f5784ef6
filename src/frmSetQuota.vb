' Lets an administrator reset the mailbox quota, either on every mailbox of one postoffice or on
' every mailbox on the server. SetQuotas fills the form from the configured default quota and
' shows it modally. On Set, the click handler validates the entry, then walks the mailboxes
' through Postoffice and Mailbox find-first/find-next loops. Each mailbox is re-saved with its
' other fields unchanged and the new limit. The postoffice and host names passed in are kept in
' fields that these loops read.
#Region "Usings"
Imports System.Management
Imports CylaTia.Administration
#End Region

Friend Class frmSetQuota
    Inherits System.Windows.Forms.Form

#Region "Form Code"
    Dim msPostoffice As String
    Dim msHost As String

	''' <summary>
	''' An empty or Nothing postoffice name means the whole server, both for the label text and
	''' later in cmdSet_Click.
	''' </summary>
	Public Shared Sub SetQuotas(ByRef sPostoffice As String, ByRef sHost As String)

		Dim frmSet As New frmSetQuota
		frmSet.msPostoffice = sPostoffice
		frmSet.msHost = sHost

		If String.IsNullOrEmpty(sPostoffice) = True Then
			frmSet.lblInfo.Text = "This will reset the quotas for all mailboxes on the server."
		Else
			frmSet.lblInfo.Text = "This will reset the quotas for all mailboxes for the postoffice " & sPostoffice & "."
		End If


		Dim lQuota As Integer = modConfig.GetDefaultMailboxQuota(gHost)
		' A default of zero or less is treated as unlimited, so 0 and -5 both select optUnlimited
		' and leave the text box empty and disabled.
		frmSet.optUnlimited.Checked = (lQuota <= 0)
		frmSet.optQuota.Checked = (lQuota > 0)
		frmSet.txtQuota.Enabled = (lQuota > 0)

		If frmSet.txtQuota.Enabled = True Then
			frmSet.txtQuota.Text = lQuota
		End If

		frmSet.ShowDialog()
		frmSet.Dispose()

	End Sub


	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

    ''' <summary>
    ''' Each postoffice found is handed to SetQuotaOnPostoffice by name, so the quota is applied to
    ''' all of its mailboxes.
    ''' </summary>
    Private Sub SetQuotasonAll(ByRef lQuota As Integer)

		Dim oPostoffice As New Postoffice

		With oPostoffice
			.Host = msHost
			.SetHost()
			.Account = ""
			.Name = ""
			.Status = -1


            If .FindFirstPostoffice() = 1 Then
                Do
                    SetQuotaOnPostoffice(.Name, lQuota)

                    ' The search fields get the same blank and -1 values they had before
                    ' FindFirstPostoffice, ahead of each FindNextPostoffice call.
                    .Account = ""
                    .Name = ""
                    .Status = -1
                Loop While .FindNextPostoffice() = 1
            End If
        End With
    End Sub
    
    Private Sub SetQuotaOnPostoffice(ByRef sPostoffice As String, ByRef lQuota As Integer)

        Dim oMailbox As New Mailbox
        With oMailbox
            .Host = msHost
            .SetHost()
            .Postoffice = sPostoffice
            .MailboxName = ""
            .Limit = -1
            .RedirectAddress = ""
            .RedirectStatus = -1
            .Size = -4
            .Status = -1
        End With
        If oMailbox.FindFirstMailbox() = 1 Then
            Do
                With oMailbox
                    ' The other mailbox values read by the find call are passed back unchanged.
                    ' The limit is -1 when Unlimited is checked, otherwise lQuota.
                    .EditMailbox(sPostoffice, .MailboxName, .RedirectAddress, .RedirectStatus, .Status, IIf(optUnlimited.Checked, -1, lQuota), .Size)
                End With
                With oMailbox
                    .Postoffice = sPostoffice
                    .MailboxName = ""
                    .Limit = -1
                    .RedirectAddress = ""
                    .RedirectStatus = -1
                    .Size = -4
                    .Status = -1
                End With
            Loop While oMailbox.FindNextMailbox() = 1

        End If

    End Sub

	Private Sub cmdSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSet.Click

		' This stays -1 when Unlimited is chosen; SetQuotaOnPostoffice then writes -1 anyway from
		' the option button.
		Dim lQuota As Integer = -1

		If optQuota.Checked Then
			If Integer.TryParse(txtQuota.Text, lQuota) = False Then
				MessageBox.Show("You must enter a valid quota amount.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				txtQuota.Focus()
				Exit Sub
			End If
			If lQuota <= 0 Then
				MessageBox.Show("You must enter a valid quota amount greater than zero.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				txtQuota.Focus()
				Exit Sub
			End If

		End If


		If String.IsNullOrEmpty(msPostoffice) = False Then
			SetQuotaOnPostoffice(msPostoffice, lQuota)
		Else
			SetQuotasonAll(lQuota)
		End If

		Me.Close()
	End Sub

	Private Sub optQuota_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optQuota.CheckedChanged
		txtQuota.Enabled = optQuota.Checked
	End Sub

	Private Sub optUnlimited_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optUnlimited.CheckedChanged
		txtQuota.Enabled = Not optUnlimited.Checked
	End Sub

	Private Sub txtQuota_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtQuota.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Only digits 0-9, Enter (13) and Backspace (8) get through; any other key is zeroed and
		' marked handled so it never reaches the box.
		If (KeyAscii < 48 Or KeyAscii > 57) And (KeyAscii <> 13) And (KeyAscii <> 8) Then 'Only allow numbers
			KeyAscii = 0
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

#End Region

End Class
