' Lets the user pick a skin for each webmail base folder, listing the bases found under the
' application directory with a default skin beside each. Load fills the list. Activating a row
' asks frmSelectSkin for a skin and writes it into the second column. OK or Cancel records the
' outcome in Proceed, and the caller reads the list after the dialog ends.
Option Strict On
Option Explicit On

Imports CylaTia.Administration.Web

Friend Class frmConfigureSiteSkins
    Inherits System.Windows.Forms.Form

    Public Proceed As Boolean


    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdCancel.Click
        Proceed = False
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdOK.Click
        Proceed = True
        ' Proceed tells the caller which button ended the dialog, and closing from the title bar
        ' does not set it. The dialog ends undisposed, so the caller still reads the choices.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmConfigureSiteSkins_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' For each of the bases - load with the current value

        Dim sAppRoot As String
        Dim oBaseDirInfo As System.IO.DirectoryInfo
        sAppRoot = GetApplicationDirectory()
        If Not sAppRoot.EndsWith("\") Then
            sAppRoot &= "\"
        End If

        ' Which folder holds the bases depends on whether NETWebMail is installed. Only that
        ' layout has its subfolders checked with IsValidBaseFolder, while every subfolder of
        ' Webmail\base is listed.
        Dim bIsNETBaseApp As Boolean = NETWebMailInstalled()

        If bIsNETBaseApp Then
            oBaseDirInfo = New System.IO.DirectoryInfo(System.IO.Path.Combine(sAppRoot, "NETWebMail"))
        Else
            oBaseDirInfo = New System.IO.DirectoryInfo(System.IO.Path.Combine(sAppRoot, "Webmail\base"))
        End If

        ' A missing base directory leaves the list empty rather than failing.
        If oBaseDirInfo.Exists Then
            For Each oInfo As System.IO.DirectoryInfo In oBaseDirInfo.GetDirectories
                Dim bValid As Boolean = True
                If bIsNETBaseApp Then
                    bValid = WebApplication.Settings.IsValidBaseFolder(oInfo, True)
                End If
                If bValid Then
                    With lvwSkinSelect.Items.Add(oInfo.Name)

                        ' The second column starts with the base's first skin folder, or empty
                        ' text when it has none.
                        .SubItems.Add(GetDefaultSkin(oInfo.Name))
                    End With
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the name of the first subfolder GetDirectories yields under the base's skins root,
    ''' or an empty string when that root is missing or has no subfolders.
    ''' </summary>
    Private Function GetDefaultSkin(ByRef sBase As String) As String
        GetDefaultSkin = String.Empty
        Dim oSkinsRoot As New IO.DirectoryInfo(GetSkinsRoot(sBase))
        If oSkinsRoot.Exists Then
            For Each oFolder As IO.DirectoryInfo In oSkinsRoot.GetDirectories
                Return oFolder.Name
            Next
        End If

    End Function

    Private Sub lvwSkinSelect_ItemActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwSkinSelect.ItemActivate
        If lvwSkinSelect.SelectedItems.Count > 0 Then
            With lvwSkinSelect.SelectedItems(0)

                Dim sSkin As String = frmSelectSkin.SelectSkin(.Text)
                ' An empty result leaves the row's current skin unchanged.
                If Not String.IsNullOrEmpty(sSkin) Then
                    lvwSkinSelect.SelectedItems(0).SubItems(1).Text = sSkin
                End If
            End With
        End If
    End Sub
End Class
