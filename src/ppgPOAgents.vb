''' <summary>
''' Property page that stores the postoffice and host names from Initialise and passes them to the
''' mailbox clean-up and quota notification forms when their buttons are clicked.
''' </summary>
Friend Class ppgPOAgents
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Both fields stay Nothing until Initialise runs.
    ''' </summary>
    Dim msPostoffice, msHost As String

    Private Sub cmdMailboxAgentSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMailboxAgentSettings.Click
        frmPostofficeMailboxCleanUp.SetAgents(msHost, msPostoffice)
    End Sub

    Private Sub cmdQuotaAgent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuotaAgent.Click
        frmPostofficeQuotaNotification.SetQuota(msHost, msPostoffice)
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' Item throws KeyNotFoundException if either key is missing.
        msPostoffice = CStr(Data.Item("postoffice"))
        msHost = CStr(Data.Item("host"))
    End Sub

End Class
