Imports CylaTia.Administration

''' <summary>
''' General page of the mailbox search indexing service (MEMIS): whether mailbox search is enabled,
''' which also decides whether the Search Indexing node is shown, and whether the service writes
''' its activity log to the MailboxSearchIndexing folder of the logging directory.
''' </summary>
Friend Class MEMISGeneral
    Inherits GenericPropertyPageControl

    Private Const WebmailOptionsRegPath As String = "SOFTWARE\cylatia\cylatia\Services\WEBMAIL\Options"
    Private Const ServiceRelativeRegistryPath As String = "services\MEMIS"

    Private mbServiceRestartNeeded As Boolean
    Private msHost As String

    Private Sub PageDirty(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSearchEnabled.CheckStateChanged, chkActivityLog.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' Data must hold a "host" entry; this host scopes every read and write below.
        msHost = CStr(Data("host"))

        ' Only a stored value of 1 checks a box, as ConnectorsNode tests it.
        chkSearchEnabled.Checked = (RegistryAccess.GetRegistryLong(WebmailOptionsRegPath, "Mailbox Search Enabled", 0, msHost) = 1)
        chkActivityLog.Checked = (GetActivityLogEnabled(ServiceRelativeRegistryPath, msHost) = 1)
        txtLogPath.Text = GetMEMISLogPath(msHost)

        ' Filling the boxes above raised PageDirty; only the user's edits ask for a restart.
        mbServiceRestartNeeded = False
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            modRegistry.SetRegistryLong(WebmailOptionsRegPath, "Mailbox Search Enabled", CInt(IIf(chkSearchEnabled.Checked, 1, 0)), msHost)
            SetActivityLogEnabled(ServiceRelativeRegistryPath, CInt(IIf(chkActivityLog.Checked, 1, 0)), msHost)

            If mbServiceRestartNeeded Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the Search Indexing service before they become active.", "Warning", _
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                mbServiceRestartNeeded = False
            End If

        Catch ex As Exception
            Success = False
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class
