' Property page that shows the status of the "CylaTia ActiveSync" license and has nothing to
' apply.
Imports CylaTia.Licensing
Imports CylaTia.Administration

Public Class ActiveSyncLicense
    Inherits GenericPropertyPageControl

    Dim License As New License("CylaTia ActiveSync")
    Public Icon As Drawing.Icon = Nothing

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        LicenseStatus1.License = License
        ' Set Icon before Initialise runs, because later changes to it don't reach LicenseStatus1.
        LicenseStatus1.Icon = Icon
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
    End Sub
End Class
