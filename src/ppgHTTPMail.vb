Imports CylaTia.Administration


Friend Class ppgHTTPMail
  Inherits GenericPropertyPageControl

  ' Summary:
  '     To initialise the state of the controls on the property page
  Private msHost As String
  Protected Overrides Sub Initialise(ByVal Data As Generic.Dictionary(Of String, Object))
    ' Data must hold a "host" entry, or Item throws.
    msHost = Data.Item("host")
    ' Only a stored value of exactly 1 counts as enabled; any other value leaves the box
    ' unchecked.
    chkPublicFolders.Checked = GetPublicFoldersEnabled(msHost) = 1
  End Sub

    Private Sub chkPublicFolders_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPublicFolders.CheckStateChanged
        Dirty = True
    End Sub

  ' Summary:
  '     To save property page changes back to the underlying object
  Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
    Try
      SetPublicFoldersEnabled(IIf(chkPublicFolders.Checked, 1, 0), msHost)
    Catch e As Exception
      ' Failures are reported here, not rethrown.
      BrateTecSnapIn.ReportSnapInException(e, Nothing)
      Success = False
    End Try
  End Sub

End Class
