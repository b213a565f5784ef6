''' <summary>
''' Property page holding the host's SyncML enable switch and an embedded
''' SynchronisationProtocolServiceConfiguration control. Initialise loads the flag for the host and
''' gives the control the Protocol from the data dictionary. A change to either marks the page
''' dirty. ApplyChanges writes the flag as 1 or 0, then calls the control's Apply.
''' </summary>
Friend Class ppgSyncML
	Inherits GenericPropertyPageControl

    Private msHost As String

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        msHost = Data("host")

        ' Only a stored value of 1 checks the box.
        chkEnableSyncML.Checked = GetSyncMLEnabled(msHost) = 1

        Me.SynchronisationProtocolServiceConfiguration.Protocol = Data("Protocol")
    End Sub

	Private Sub chkEnableSyncML_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableSyncML.CheckStateChanged
		Dirty = True
	End Sub

    Private Sub SynchronisationProtocolServiceConfiguration_CanApplyChanged() Handles SynchronisationProtocolServiceConfiguration.CanApplyChanged
        Dirty = True
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            SetSyncMLEnabled(IIf(chkEnableSyncML.Checked, 1, 0), msHost)
            Me.SynchronisationProtocolServiceConfiguration.Apply()
        Catch ex As Exception
            ' If writing the flag throws, Apply is never reached.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try

    End Sub
End Class
