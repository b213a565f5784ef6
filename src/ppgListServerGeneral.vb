' Shows three per-host list server settings as checkboxes and saves them. Initialise reads the
' host from the supplied data and ticks each box whose stored value is 1. ApplyChanges writes 1 or
' 0 for each box back to that host. It then warns that a service restart is needed if the bad-mail
' or unsubscribe box was changed.
Imports CylaTia.Administration
Imports CylaTia.Administration.Console.BrateTecSnapIn
Imports Wizard.UI
Imports CylaTia.Core
Imports CylaTia.MEAORA.Store
Imports CylaTia.Framework.MERS

Public Class ppgListServerGeneral
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Only the bad-mail and unsubscribe handlers set this, so changing notifications alone gives
    ''' no restart warning.
    ''' </summary>
    Dim ServiceRestartNeeded As Boolean = False

    Dim Host As String = String.Empty

    Private Sub chkBadmail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBadmail.CheckedChanged
        Dirty = True
        ServiceRestartNeeded = True
    End Sub

    Private Sub chkNoNotifications_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNoNotifications.CheckedChanged
        Dirty = True
    End Sub

    Private Sub chkUnsubscribe_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUnsubscribe.CheckedChanged
        Dirty = True
        ServiceRestartNeeded = True
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        Host = CType(Data("host"), String)

        chkNoNotifications.Checked = (GetDeniedPostingNotificationStatus(Host) = 1)
        chkUnsubscribe.Checked = (GetUnsubscribeHeader(Host) = 1)
        chkBadmail.Checked = (GetBadMailBulk(Host) = 1)
        ' Reset after the boxes are set, because setting Checked can raise the change handlers.
        Dirty = False
        ServiceRestartNeeded = False
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            SetDeniedPostingNotificationStatus(IIf(chkNoNotifications.Checked = True, 1, 0), Host)
            SetUnsubscribeHeader(IIf(chkUnsubscribe.Checked = True, 1, 0), Host)
            SetBadMailBulk(IIf(chkBadmail.Checked = True, 1, 0), Host)

            If (ServiceRestartNeeded = True) Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the list service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
            ' Success is only ever set here, on failure; otherwise the caller's value stands.
            Success = False
        End Try
    End Sub
End Class
