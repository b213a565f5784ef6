' A property page that switches WebDAV on or off for a host and holds a synchronisation protocol
' configuration control. Initialise loads the current setting and passes the protocol name to that
' control. Changes to the checkbox or to the control mark the page dirty. ApplyChanges writes the
' checkbox state, applies the control's settings and warns about a restart only if the checkbox
' changed.
Imports CylaTia.Forms
Imports CylaTia.Administration

Partial Friend Class ppgCalDAV
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Only the checkbox handler sets this flag, so protocol configuration changes never trigger
    ''' the restart warning.
    ''' </summary>
    Private mbServiceRestartNeeded As Boolean
    Private msHost As String

    Private Sub chkWebDav_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkWebDav.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        msHost = CStr(Data("host"))
        chkWebDav.Visible = True
        ' Setting Checked raises CheckStateChanged when the value changes, so the flags it sets
        ' while loading are cleared afterwards.
        chkWebDav.Checked = modConfig.GetWebDAVEnabled(msHost) = 1
        Dirty = False
        mbServiceRestartNeeded = False

        SynchronisationProtocolServiceConfiguration.Protocol = CType(Data("Protocol"), String)

    End Sub

    Private Sub SynchronisationProtocolServiceConfiguration_CanApplyChanged() Handles SynchronisationProtocolServiceConfiguration.CanApplyChanged
        Me.Dirty = True
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            ' The one checkbox value is written as 1 or 0 to both the WebDAV and CardDAV settings.
            modConfig.SetWebDAVEnabled(IIf(chkWebDav.Checked, 1, 0), msHost)
            modConfig.SetCardDAVEnabled(IIf(chkWebDav.Checked, 1, 0), msHost)
            SynchronisationProtocolServiceConfiguration.Apply()
            If mbServiceRestartNeeded = True Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the HTTPMail service before they become active.", "Warning", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            ' Success is only ever set to False here, so on a normal run it keeps the value the
            ' caller passed in.
            Success = False
        End Try
    End Sub
End Class
