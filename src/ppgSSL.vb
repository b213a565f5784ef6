''' <summary>
''' Property page for choosing the default SSL certificate and the SNI setting of the host passed in
''' at initialisation. Initialise fills the list, selects the current default and loads the SNI
''' value. Any edit marks the page dirty. ApplyChanges writes both settings back. When a real
''' certificate is picked and the MESMTPCS service runs under a named account, it also passes the
''' certificate and account to Certificates.ConfigureCert. The mbServiceRestartNeeded flag is set by
''' the SNI handler and read by ApplyChanges to decide whether to warn that the services need a
''' restart.
''' </summary>
Friend Class ppgSSL
	Inherits GenericPropertyPageControl

	Private msHost As String
	Private mbServiceRestartNeeded As Boolean

	Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))


		msHost = Data("host")
		ClearSSLCertificateList(lstCertificates)
		' "(None)" sits at index 0, so a SelectedIndex of 0 means no certificate is chosen.
		AddItemToCertificateList(lstCertificates, "(None)")

		ListSSLCertificates(lstCertificates)

		Dim DefaultCertificate As String

		DefaultCertificate = GetDefaultSSLCertificate()
		SetSSLListDefaultValue(lstCertificates, DefaultCertificate)

		' Only a stored value of 1 checks the box.
		chkSNI.Checked = RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia", "Use SNI", 0, msHost) = 1
		' Setting Checked above can raise CheckedChanged, which sets this flag, so clearing it
		' here means only a user toggle leads to the restart warning.
		mbServiceRestartNeeded = False

	End Sub

	Private Sub lstCertificates_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCertificates.SelectedIndexChanged
		Dirty = True
	End Sub

	Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
		Try
			SetDefaultSSLCertificate(lstCertificates.Text)

			If lstCertificates.SelectedIndex > 0 Then
				Dim lsUser As String
				lsUser = GetUsernameOfService("MESMTPCS")

				' Nothing further is done when the account is empty or LocalSystem; the ToUpper
				' makes the comparison case-insensitive.
				If String.IsNullOrEmpty(lsUser) OrElse lsUser.ToUpper = "LOCALSYSTEM" Then

				Else

					If Not Certificates.ConfigureCert(lstCertificates.Text, lsUser) Then
						MessageBox.Show("You must make sure that the Windows user " & lsUser & " has access to the selected certificate. SSL will not work if this is not done.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
					End If

				End If
			End If

			modRegistry.SetRegistryLong("SOFTWARE\CylaTia\CylaTia", "Use SNI", IIf(chkSNI.Checked, 1, 0), msHost)

			If mbServiceRestartNeeded Then
				ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of all the CylaTia services before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If

		Catch ex As Exception
			BrateTecSnapIn.ReportSnapInException(ex, Nothing)
			' Success is only ever changed here, to False; on success it keeps the caller's value.
			Success = False
		End Try
	End Sub

	Private Sub ppgSSL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

	End Sub

	Private Sub chkSNI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSNI.CheckedChanged
		Dirty = True
		mbServiceRestartNeeded = True
	End Sub
End Class
