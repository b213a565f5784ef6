' Turns DKIM on or off for a host as a property page. Initialise reads the current setting, and
' ApplyChanges writes 1 or 0 for it. After a change, ApplyChanges also warns that the SMTP service
' must restart.
Option Strict Off
Option Explicit On

Imports Wizard.UI

Friend Class ppgDomainKeysSystem
	Inherits GenericPropertyPageControl

    Private msHost As String
    Private mbServiceRestartNeeded As Boolean

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            modConfig.SetDKIMEnabled(IIf(chkEnableDKIM.Checked, 1, 0), msHost)

            If (mbServiceRestartNeeded) Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the SMTP service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch e As Exception
            BrateTecSnapIn.ReportSnapInException(e, Nothing)
            ' Any exception is reported and marks the apply as unsuccessful.
            Success = False
        End Try
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        msHost = Data("host")
        chkEnableDKIM.Checked = GetDKIMEnabled(msHost) = 1
        ' Setting Checked above can raise CheckStateChanged, which sets both flags, so they are
        ' cleared here and loading alone counts as no change.
        Dirty = False
        mbServiceRestartNeeded = False
    End Sub


    Private Sub chkEnableDKIM_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableDKIM.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub
End Class
