' Property page for choosing which base folder the web administration uses on a host. Initialise
' reads the host from the data dictionary and hides site configuration for remote hosts. It then
' fills the combo with subfolders of the web application base root and shows the stored default.
' When the registry application type is ASPX, only folders that pass IsValidBaseFolder are listed.
' Any selection change marks the page dirty, and ApplyChanges writes the selected folder back for
' the same host.
Imports System.IO
Imports CylaTia.Administration

Friend Class ppgWebAdminAdvanced
    Inherits GenericPropertyPageControl

    'This class will configure the advanced options of the web administration
    'it will allow the user to configure which site they wish to have
    '   DAVMaster
    '   v10.WebAdmin installed against.

    Private msHost As String

    Private Sub cboBase_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cboBase.SelectedIndexChanged
        ' This also fires when Initialise sets SelectedIndex, not only on user changes.
        Dirty = True
    End Sub

    Private Sub cmdConfigureSites_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdConfigureSites.Click
        Dim f As New frmSiteSelection
        f.ShowDialog()
    End Sub


    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        Dim wsBasePath As String
        Dim wsAppPath As String
        Dim bASPX As Boolean
        Dim bValid As Boolean

        ' The host is kept so ApplyChanges saves against the same host that Initialise loaded
        ' from.
        msHost = CStr(Data.Item("host"))

        If IsRemote(msHost) Then
            frSiteConfig.Visible = False
        End If

        'retrieve the default application type
        wsAppPath = GetApplicationDirectory()
        If Not wsAppPath.EndsWith("\") Then
            wsAppPath &= "\"
        End If
        wsBasePath = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\WEBMAIL", "ApplicationType", "", "")

        ' The comparison ignores case, so "aspx" also counts; any other value, or no value, lists
        ' every subfolder unvalidated.
        bASPX = String.Compare(wsBasePath, "ASPX", True) = 0

        'get a list of child
        Dim BaseFolders As New DirectoryInfo(GetWebAppBaseRoot(wsBasePath, "WebAdmin"))

        If BaseFolders.Exists Then
            Dim folder As DirectoryInfo
            For Each folder In BaseFolders.GetDirectories
                bValid = True
                If bASPX Then
                    bValid = CylaTia.Administration.Web.WebApplication.Settings.IsValidBaseFolder(folder, False)
                End If

                If (bValid) Then
                    cboBase.Items.Add(folder.Name)
                End If
            Next
        End If

        ' When the list is empty nothing is selected, so ApplyChanges will fail on SelectedItem.
        If cboBase.Items.Count > 0 Then
            cboBase.SelectedIndex = 0
        End If

        cboBase.Text = GetDefaultBase(msHost)


    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)


        Try
            ' Any exception here, including a missing selection, is reported and sets Success to
            ' False.
            SetDefaultBase(cboBase.SelectedItem.ToString, msHost)

        Catch err As Exception
            BrateTecSnapIn.ReportSnapInException(err, Nothing)
            Success = False
        End Try
    End Sub

End Class
