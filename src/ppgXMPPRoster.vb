Imports CylaTia.Administration

''' <summary>
''' Roster page of the XMPP service: the server-wide roster source, the setting "sysRosterSource",
''' whose choices come from the setting catalogue as for a postoffice's "poRosterSource" on
''' ppgPOXMPP.
''' </summary>
Friend Class ppgXMPPRoster
    Inherits GenericPropertyPageControl

    Private msHost As String
    ''' <summary>
    ''' Scope passed with every SettingControls call, filled only in Initialise.
    ''' </summary>
    Private arrParams As New Dictionary(Of String, String)

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' Data must hold a "host" entry; an empty host is left out rather than stored as "".
        msHost = CStr(Data("host"))
        If Not String.IsNullOrEmpty(msHost) Then
            arrParams.Add("Host", msHost)
        End If

        ' Retrieve the settings before any control is filled from one.
        Settings.GetSettingList(Nothing)

        SettingControls.PopulateCombo(cboRosterSource, "sysRosterSource", arrParams)
        SettingControls.ReadComboValue(cboRosterSource, "sysRosterSource", arrParams)
    End Sub

    Private Sub PageDirty(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRosterSource.SelectedIndexChanged
        Dirty = True
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            SettingControls.WriteComboValue(cboRosterSource, "sysRosterSource", arrParams)
        Catch ex As Exception
            Success = False
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class
