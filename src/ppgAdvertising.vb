''' <summary>
''' Property page that loads three advertising settings for one host into checkboxes and writes them
''' back. Initialise must run before ApplyChanges, because it stores the host key that every read
''' and write uses. Ticking or unticking any checkbox marks the page dirty.
''' </summary>
Friend Class ppgAdvertising
  Inherits GenericPropertyPageControl

  ''' <summary>
  ''' Host key taken from the Initialise data and passed to every modConfig call.
  ''' </summary>
  Private msHost As String

  Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
    Try
      ' Each checkbox is stored as 1 when ticked and 0 otherwise, and Initialise shows only a
      ' stored 1 as ticked.
      modConfig.SetCampaignManagementEnabled(IIf(chkEnableCampaignManagement.Checked, 1, 0), msHost)
      modConfig.SetPostofficeAdminsCanSubscribe(IIf(chkPostofficeAdminsCanSubscribe.Checked, 1, 0), msHost)
      modConfig.SetDisplayBannersInWebMail(IIf(chkDisplayBannersInWebMail.Checked, 1, 0), msHost)

      ' BannerStatus is set to 1 only when banners are enabled; unticking leaves it unchanged.
      If chkDisplayBannersInWebMail.Checked Then
        modConfig.SetLongWebmailOption(1, msHost, "BannerStatus")
      End If
    Catch ex As Exception
      ' A failure stops the remaining writes, but writes already made stay in place.
      BrateTecSnapIn.ReportSnapInException(ex, Nothing)
      Success = False
    End Try
  End Sub
  Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
    ' The dictionary must contain a "host" entry, or the lookup throws before any checkbox is
    ' loaded.
    msHost = Data("host")
    chkEnableCampaignManagement.Checked = (modConfig.GetCampaignManagementEnabled(msHost) = 1)
    chkDisplayBannersInWebMail.Checked = (modConfig.GetDisplayBannersInWebMail(msHost) = 1)
    chkPostofficeAdminsCanSubscribe.Checked = (modConfig.GetPostofficeAdminsCanSubscribe(msHost) = 1)
  End Sub
  Private Sub chkEnableCampaignManagement_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableCampaignManagement.CheckStateChanged
    Me.Dirty = True
  End Sub
  Private Sub chkPostofficeAdminsCanSubscribe_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPostofficeAdminsCanSubscribe.CheckStateChanged
    Me.Dirty = True
  End Sub
  Private Sub chkDisplayBannersInWebMail_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDisplayBannersInWebMail.CheckStateChanged
    Me.Dirty = True
  End Sub
End Class
