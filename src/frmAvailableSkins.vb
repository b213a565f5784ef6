' Lists the WebMail application's base folders, lets the user mark each skin of the chosen base as
' Public or Private, and saves the result. On load it reads the application type from the
' registry. When that type is ASPX, each subfolder must pass IsValidBaseFolder; otherwise every
' subfolder is listed. Picking a base reloads the skin list through modSkins.LoadSkinTypeList, and
' OK passes the list to WriteSkinTypeChanges.
#Region "Imports"

Imports System.IO

#End Region

Friend Class frmAvailableSkins
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set by a double-click toggle and read by Cancel to decide whether to ask before discarding
    ''' edits.
    ''' </summary>
    Public FormIsDirty As Boolean

#Region "Form Events"
    Private Sub cboBase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBase.SelectedIndexChanged
        modSkins.LoadSkinTypeList(cboBase.Text, lvwSkins)
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdCancel.Click
        If FormIsDirty Then
            ' Answering No leaves the form open with its toggled values intact.
            If MessageBox.Show("You have unsaved changes. Do you wish to ignore these changes?", "Unsaved Changes", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then
                FormIsDirty = False
                Me.Close()
            End If
        Else
            FormIsDirty = False
            Me.Close()
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdOK.Click
        ' Writes without checking FormIsDirty, so OK saves even when nothing was toggled.
        modSkins.WriteSkinTypeChanges(cboBase.Text, lvwSkins)
        Me.Close()
    End Sub

    Private Sub frmAvailableSkins_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim ApplicationType As String
        Dim bASPXWebServer As Boolean

        ApplicationType = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\WEBMAIL", "ApplicationType", "", "")
        ' Case-insensitive, so "aspx" or "Aspx" also turns on the folder check.
        bASPXWebServer = (String.Compare(ApplicationType, "ASPX", True) = 0)

        'Loop though the sub folders
        'Some folders are not ok (like the _vti_ folder that webports
        'creates)
        Dim rootFolder As DirectoryInfo = New DirectoryInfo(modConfig.GetWebAppBaseRoot("WebMail"))
        For Each oFolder As DirectoryInfo In rootFolder.GetDirectories
            Dim bValidFolder As Boolean = True

            If bASPXWebServer Then
                bValidFolder = CylaTia.Administration.Web.WebApplication.Settings.IsValidBaseFolder(oFolder, True)
            End If

            If bValidFolder Then
                cboBase.Items.Add(oFolder.Name)
            End If
        Next

        ' If no folder passes the check the list is empty, so nothing is selected or loaded.
        If cboBase.Items.Count > 0 Then
            cboBase.SelectedIndex = 0

            modSkins.LoadSkinTypeList(cboBase.Text, lvwSkins)
        End If
    End Sub

    Private Sub lvwSkins_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwSkins.MouseDoubleClick
        Dim oHitTest As ListViewItem

        oHitTest = lvwSkins.GetItemAt(e.X, e.Y)

        If Not oHitTest Is Nothing Then
            ' The second column holds the visibility text. Any value other than "Public",
            ' including an empty one, becomes "Public"; for example "Private" becomes "Public",
            ' and "Public" becomes "Private".
            If oHitTest.SubItems(1).Text = "Public" Then
                oHitTest.SubItems(1).Text = "Private"
            Else
                oHitTest.SubItems(1).Text = "Public"
            End If

            FormIsDirty = True
        End If
    End Sub

    Private Sub lvwSkins_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwSkins.SelectedIndexChanged

    End Sub
#End Region

End Class
