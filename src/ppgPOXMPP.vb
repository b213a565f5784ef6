' Lets the user choose a roster source for a post office through one combo box, scoped by optional
' post office and host values. Initialise collects those values into a parameter dictionary, loads
' settings for all services, then fills the combo and selects the stored value using that
' dictionary. Changing the selection marks the page dirty, and ApplyChanges writes the chosen
' value back with the same parameters.
Imports CylaTia.Administration

Public Class ppgPOXMPP
    Dim mbServiceRestartNeeded As Boolean
    Dim msHost As String
    Dim arrParams As New Dictionary(Of String, String)

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))
        Try
            ' A missing or unreadable post office value is swallowed, so the key is simply left
            ' out of the parameters.
            If Data.ContainsKey("postoffice") Then
                arrParams.Add("Postoffice", CStr(Data("postoffice")))
            End If
        Catch Ex As Exception

        End Try

        Try
            If Data.ContainsKey("host") Then
                msHost = CStr(Data("host"))
                If Not String.IsNullOrEmpty(msHost) Then
                    arrParams.Add("Host", msHost)
                End If
            End If
        Catch Ex As Exception

        End Try

        ' Retrieve the settings, from all services (which will include the service we're configuring)
        Settings.GetSettingList(Nothing)

        ' Populate all controls with retrieved settings
        SettingControls.PopulateCombo(poRosterSource, "poRosterSource", arrParams)

        SettingControls.ReadComboValue(poRosterSource, "poRosterSource", arrParams)
    End Sub


    Private Sub PageDirty(ByVal sender As Object, ByVal e As EventArgs) Handles poRosterSource.SelectedIndexChanged
        Dirty = True
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        ' Write the settings
        Try
            SettingControls.WriteComboValue(poRosterSource, "poRosterSource", arrParams)
        Catch Ex As Exception
            Success = False
        End Try
    End Sub
End Class
