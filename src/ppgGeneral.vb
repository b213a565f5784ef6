' Lets the user view and change two host settings: whether filters are enabled, and where junk
' messages are delivered. Initialise reads the host from the page data, fills the junk list
' according to IsEnterpriseInstalled and selects the entry for the stored status. The change
' handlers mark the page dirty and note which service needs a restart. ApplyChanges writes both
' settings back, converting the list index to a status, and warns about any restart needed.
Imports CylaTia.Administration
Imports CylaTia.Administration.Web.Servers

Friend Class ppgGeneral
    Inherits GenericPropertyPageControl
    Private msHost As String
    Private mbServiceRestartNeeded As Boolean
    ''' <summary>
    ''' Set only by the junk list handler; it triggers the postoffice connector restart warning,
    ''' while mbServiceRestartNeeded triggers the MTA warning.
    ''' </summary>
    Private mbServiceRestartNeeded_SF As Boolean

    Private Sub cboJunkSetting_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboJunkSetting.SelectedIndexChanged
        Dirty = True
        mbServiceRestartNeeded_SF = True
    End Sub

    Private Sub chkEnableVirusChecking_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableVirusChecking.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            ' The checkbox is stored as 1 or 0.
            Call modConfig.SetFiltersEnabled(IIf(chkEnableVirusChecking.Checked, 1, 0), msHost)

            Dim lStatus As Integer = 0

            ' The enterprise list has an extra first entry, so indexes map differently: index 1
            ' gives status 1 here but status 0 otherwise. Both mappings must match the item order
            ' in Initialise.
            If IsEnterpriseInstalled(msHost) Then
                Select Case cboJunkSetting.SelectedIndex
                    Case 0 ' Determined by postoffice settings
                        lStatus = 2
                    Case 1 ' Messages are moved to Junk E-mail folder
                        lStatus = 1
                    Case 2 ' Messages are moved to Inbox
                        lStatus = 0
                End Select
            Else
                Select Case cboJunkSetting.SelectedIndex
                    Case 0 ' Messages are moved to Junk E-mail folder
                        lStatus = 1
                    Case 1 ' Messages are moved to Inbox
                        lStatus = 0
                End Select
            End If

            ' If no entry is selected (index -1), lStatus stays 0, the Inbox status.
            Call modConfig.SetDeliverToStatus(lStatus, msHost)

            ' Warnings appear only after both writes succeed, and both may appear; the flags are
            ' not cleared here.
            If mbServiceRestartNeeded_SF Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the postoffice connector service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            If mbServiceRestartNeeded Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the MTA service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            ' An exception from either write skips any later write and the warnings.
            Success = False
        End Try
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As Generic.Dictionary(Of String, Object))
        ' Data must contain a "host" key.
        msHost = Data("host")
        chkEnableVirusChecking.Checked = modConfig.GetFiltersEnabled(msHost) = 1

        If IsEnterpriseInstalled(msHost) Then
            cboJunkSetting.Items.Add("Determined by postoffice settings")
            cboJunkSetting.Items.Add("Messages are moved to Junk E-mail folder")
            cboJunkSetting.Items.Add("Messages are moved to Inbox")
            Dim nStatus = modConfig.GetDeliverToStatus(msHost)

            ' Any status other than 1 or 2 shows the Inbox entry.
            Select Case nStatus
                Case 1 ' Messages are moved to Junk E-mail folder
                    cboJunkSetting.SelectedIndex = 1
                Case 2 ' Determined by postoffice settings
                    cboJunkSetting.SelectedIndex = 0
                Case Else ' Messages are moved to Inbox
                    cboJunkSetting.SelectedIndex = 2
            End Select
        Else
            cboJunkSetting.Items.Add("Messages are moved to Junk E-mail folder")
            cboJunkSetting.Items.Add("Messages are moved to Inbox")
            Dim nStatus = modConfig.GetDeliverToStatus(msHost)

            Select Case nStatus
                Case 1 ' Messages are moved to Junk E-mail folder
                    cboJunkSetting.SelectedIndex = 0
                Case Else ' Messages are moved to Inbox
                    cboJunkSetting.SelectedIndex = 1
            End Select
        End If
        ' Setting Checked and SelectedIndex above may raise the change handlers, so the flags and
        ' Dirty are cleared afterwards to leave a freshly loaded page clean.
        mbServiceRestartNeeded = False
        mbServiceRestartNeeded_SF = False
        Dirty = False
    End Sub
End Class
