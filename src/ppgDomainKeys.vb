' Gives a domain's property page a button that opens the external MEDKAdmin.exe tool for that
' domain.
Option Strict Off
Option Explicit On

Imports Wizard.UI

Friend Class ppgDomainKeys
	Inherits GenericPropertyPageControl
    Private msDomain As String

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        msDomain = Data("domain")
    End Sub

    Private Sub cmdConfigureDKIM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConfigureDKIM.Click
        Dim oProcess As New System.Diagnostics.Process
        oProcess.StartInfo.FileName = "MEDKAdmin.exe"
        ' Quotes are stripped before wrapping, so ex"ample.com is passed as "example.com", one
        ' argument.
        oProcess.StartInfo.Arguments = """" & Replace(msDomain, """", "") & """"

        oProcess.Start()
        oProcess.Dispose()


    End Sub
End Class
