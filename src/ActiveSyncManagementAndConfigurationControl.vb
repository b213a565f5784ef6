''' <summary>
''' Each of the two buttons starts an ActiveSync program, MEEASMGR or EASWizard, at "&lt;program
''' directory&gt;\ActiveSync\&lt;name&gt;.EXE", where the program directory comes from CylaTia's
''' configuration. The Process object is disposed right after starting, and the launched program
''' keeps running on its own.
''' </summary>
Public Class ActiveSyncManagementAndConfigurationControl

    Private Sub LaunchActiveSyncApplication(ByVal ApplicationName As String)
        Using Process As New System.Diagnostics.Process
        Process.StartInfo.FileName = String.Format("{0}\ActiveSync\{1}.EXE", CylaTia.CylaTiaConfiguration.ProgramDirectory.FullName, ApplicationName)
        Process.Start()
        End Using
    End Sub

    Private Sub LaunchActiveSyncManagementButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LaunchActiveSyncManagementButton.Click
        LaunchActiveSyncApplication("MEEASMGR")
    End Sub

    Private Sub LaunchActiveSyncConfigurationWizardButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LaunchActiveSyncConfigurationWizardButton.Click
        LaunchActiveSyncApplication("EASWizard")
    End Sub
End Class
