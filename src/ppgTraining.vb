' Loads and saves one host's training switch on a property page. Initialise takes the host from
' the "host" data entry and sets the checkbox. Toggling the box marks a restart as needed, which
' ApplyChanges reports after saving the setting.
#Region " Imports "

Imports CylaTia.Administration
Imports System.Data.SqlClient
Imports System
Imports System.Runtime.InteropServices
Imports System.Collections

#End Region

Partial Friend Class ppgTraining

#Region " Declarations "

	Private mbServiceRestartNeeded As Boolean = False

	Private msHost As String

#End Region

#Region " Page Initialisation "

	Private Sub chkEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnabled.CheckStateChanged
		Dirty = True
		mbServiceRestartNeeded = True
	End Sub

	Protected Overrides Sub Initialise(ByVal Data As Generic.Dictionary(Of String, Object))

		msHost = Data("host")

		chkEnabled.Checked = (GetTrainingEnabled(msHost) = 1)

		' Setting Checked above can raise CheckStateChanged, which sets this flag, so it is
		' cleared afterwards to keep loading from counting as a user change.
		mbServiceRestartNeeded = False

	End Sub

#End Region

#Region " Queue Page "

	Private Sub cmdEditHam_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditHam.Click
		frmHam.EditAddresses(msHost, "Ham")
	End Sub

	Private Sub cmdEditHoneyPot_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditHoneyPot.Click
		frmHam.EditAddresses(msHost, "Honeypot")
	End Sub

#End Region

#Region " Page Events "

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        Try

            ' Checked saves as 1 and unchecked as 0, matching the "= 1" test in Initialise.
            SetTrainingEnabled(IIf(chkEnabled.Checked, 1, 0), msHost)

            If mbServiceRestartNeeded Then
                ' The flag is cleared first, so the warning appears once for each toggle.
                mbServiceRestartNeeded = False
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the MTA service before they become active.", _
                                                "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch Ex As Exception
            BrateTecSnapIn.ReportSnapInException(Ex, Nothing)
            ' Success is only changed on failure.
            Success = False
        End Try

    End Sub

#End Region

End Class
