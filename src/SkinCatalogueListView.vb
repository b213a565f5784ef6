' Browses a skin catalogue downloaded over HTTPS in an MMC tile view, and installs or uninstalls
' the listed skins on the local disk. PopulateImplementation runs in the background: it
' deserializes the catalogue XML, queues AddSkin for every entry, then downloads the thumbnails
' and queues LoadSkinThumbnail, all through SnapIn.BeginInvoke. OnSelectionChanged enables the
' three actions-pane items, and OnSelectionAction routes them to ViewSelectedSkin or
' AlterSelectedSkinsDeployment. Those paths and the details dialog's button all end in
' AlterSkinDeployment, which either extracts a zip package beside InstallationLocation or deletes
' that folder recursively. The SkinDetailsView field shares the open dialog's control with its
' button handler.
Imports System.IO
Imports System.Net
Imports PriraTo.Core.Helpers
Imports Microsoft.ManagementConsole
Imports CylaTia.Forms
Imports Ionic.Zip
Imports Ionic.Zlib


Public Class SkinCatalogueListView
    Inherits MmcDoubleClickListView

    ''' <summary>
    ''' Lets BeginInvoke pass both the item key and the decoded image to LoadSkinThumbnail.
    ''' </summary>
    Private Delegate Sub LoadSkinThumbnailSignature(ByVal ItemKey As String, ByVal Thumbnail As Image)
    Private SkinDetailsView As ViewSkinControl
    ''' <summary>
    ''' The last argument of each action is the tag that OnSelectionAction switches on.
    ''' </summary>
    Private ViewSkinAction As New Action("View...", "View the details of the skin, including a larger preview image.", -1, "ViewSkin")
    Private InstallSkinsAction As New Action("Install", "Install the selected skins.", -1, "InstallSkins")
    Private UninstallSkinsAction As New Action("Uninstall", "Uninstall the selected skins.", -1, "UninstallSkins")

    Protected Overrides Sub OnInitialize(ByVal status As AsyncStatus)
        MyBase.OnInitialize(status)

        Me.ListViewMode = System.Windows.Forms.View.Tile
        LargeImageList = New ImageList
        LargeImageList.ColorDepth = ColorDepth.Depth32Bit
        ' Tiles show 256x192 images. The default thumbnail, if its resource loads, takes index 0
        ' before any downloaded thumbnail is appended.
        LargeImageList.ImageSize = New Size(256, 192)
        Dim DefaultThumbnail As Image = BrateTecSnapIn.LoadResourceImage("Images_DefaultSkinCatalogueThumbnail.png")
        If DefaultThumbnail IsNot Nothing Then LargeImageList.Images.Add(DefaultThumbnail)

        SelectionData.ActionsPaneItems.Add(ViewSkinAction)
        SelectionData.ActionsPaneItems.Add(InstallSkinsAction)
        SelectionData.ActionsPaneItems.Add(UninstallSkinsAction)

        AddColumn("Name", 200, False, HorizontalAlignment.Left)
        AddColumn("Description", 200, False, HorizontalAlignment.Left)
        AddColumn("Base", 100, False, HorizontalAlignment.Left)

        PopulateAsynchronously(status)
    End Sub

    Protected Overrides Sub OnSelectionAction(ByVal triggeredAction As Action, ByVal status As AsyncStatus)
        MyBase.OnSelectionAction(triggeredAction, status)

        Select Case triggeredAction.Tag
            Case "ViewSkin" : ViewSelectedSkin()
            Case "InstallSkins" : AlterSelectedSkinsDeployment(status, DeploymentOperation.Install)
            Case "UninstallSkins" : AlterSelectedSkinsDeployment(status, DeploymentOperation.Uninstall)
        End Select
    End Sub

    Protected Overrides Sub OnSelectionChanged()
        MyBase.OnSelectionChanged()
        Dim SelectedItems = Me.SelectedItems
        ' View needs exactly one selected row. Install turns on if any selected skin is not
        ' installed, and Uninstall turns on if any installed skin is not Required. For example,
        ' one required installed skin plus one uninstalled skin gives Install on and Uninstall
        ' off.
        ViewSkinAction.Enabled = (SelectedItems.Count = 1)
        InstallSkinsAction.Enabled = False
        UninstallSkinsAction.Enabled = False
        For Each SelectedItem As SkinCatalogueEntry In SelectedItems
            If SelectedItem.IsInstalled Then
                If Not SelectedItem.Required Then UninstallSkinsAction.Enabled = True
            Else
                InstallSkinsAction.Enabled = True
            End If
            If InstallSkinsAction.Enabled And UninstallSkinsAction.Enabled Then Exit For
        Next
    End Sub

    Protected Overrides Sub PopulateImplementation()
        Progress.Initialise("Downloading Skin Catalogue...")
        Dim CatalogueChanges As SkinCatalogue = Nothing

        Try
            ' The protocol flags are combined and cast onto the process-wide ServicePointManager
            ' setting, so the setting also applies to the thumbnail and package downloads that
            ' follow.
            Dim secprot As System.Security.Authentication.SslProtocols
            secprot = System.Security.Authentication.SslProtocols.Default
            secprot = System.Security.Authentication.SslProtocols.Tls11 Or System.Security.Authentication.SslProtocols.Tls12 Or System.Security.Authentication.SslProtocols.Default
            ServicePointManager.SecurityProtocol = CType(secprot, SecurityProtocolType)


            ' The tx query value is the local date as yyyyMMdd, so the catalogue URL changes once
            ' a day.
            Dim Today As String = DateTime.Now.ToString("yyyyMMdd")
            Dim CatalogueRequest As WebRequest = HttpWebRequest.Create(String.Format("{0}/catalogue.xml?tx={1}", "https://www.webmailskins.example/skins", Today))
            Using CatalogueStream As Stream = CatalogueRequest.GetResponse.GetResponseStream
                Dim Serializer As New Xml.Serialization.XmlSerializer(GetType(SkinCatalogue))
                CatalogueChanges = Serializer.Deserialize(CatalogueStream)
                Exit Try
            End Using
        Catch ex As Exception
            ' Any download or XML failure ends up here and leaves CatalogueChanges as Nothing, so
            ' the listing and thumbnail loops below are skipped.
            LoadingMessage = "Unable to download skin catalogue: " & ex.Message
            LoadingMode = True
        End Try
        If CatalogueChanges IsNot Nothing Then
            Progress.Initialise("Listing Skins...", CatalogueChanges.Skins.Count)
            For Each Skin As SkinCatalogueEntry In CatalogueChanges.Skins
                ' Every AddSkin call is queued before any thumbnail call, and both use Skin.Id as
                ' the row key.
                SnapIn.BeginInvoke(New Action(Of SkinCatalogueEntry)(AddressOf AddSkin), Skin)
                Progress.Increment(Skin.DisplayName)
            Next
            Progress.Initialise("Downloading Thumbnails...", CatalogueChanges.Skins.Count)
            For Each Skin As SkinCatalogueEntry In CatalogueChanges.Skins
                Try
                    Dim ThumbnailRequest As WebRequest = HttpWebRequest.Create(String.Format("{0}/{1}", "https://www.webmailskins.example/skins", Skin.ThumbnailFilename))
                    Using ThumbnailStream As Stream = ThumbnailRequest.GetResponse.GetResponseStream
                        Dim Thumbnail As Image
                        ' The decoded image is copied into a new Bitmap, because an image from
                        ' Image.FromStream depends on its stream, and both the stream and the
                        ' decoded image are disposed here.
                        Using DecodedThumbnail As Image = Drawing.Image.FromStream(ThumbnailStream)
                            Thumbnail = New Drawing.Bitmap(DecodedThumbnail)
                        End Using
                        SnapIn.BeginInvoke(New LoadSkinThumbnailSignature(AddressOf LoadSkinThumbnail), Skin.Id, Thumbnail)
                        Exit Try
                    End Using
                Catch ex As Exception
                End Try
                Progress.Increment(Skin.DisplayName)
            Next
        End If
        Progress.Complete()
    End Sub

    Private Enum DeploymentOperation
        Install
        Uninstall
    End Enum

    Private Sub InstallSkin(ByVal Skin As SkinCatalogueEntry)
        ' Returns normally for a restricted skin, so batch callers check Restricted to count it.
        If Skin.Restricted Then
            MessageBox.Show(Skin.RestrictionReason, "Restricted Skin", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Using Client As New WebClient
                ' The whole package is downloaded into memory before anything is read from it.
                Dim SkinData As Byte() = Client.DownloadData(String.Format("{0}/{1}", "https://www.webmailskins.example/skins", Skin.PackageFilename))
                Using SkinStream As New MemoryStream(SkinData)
                    ' Entries are extracted relative to the parent of InstallationLocation, so the
                    ' paths inside the archive decide the skin's folder name.
                    Dim ExtractionRoot As String = Skin.InstallationLocation.Parent.FullName
                    Using SkinArchive = ZipFile.Read(SkinStream)
                        ' Every entry is checked before ExtractAll, so a single entry that points
                        ' outside the folder aborts the install with nothing written.
                        For Each Entry As ZipEntry In SkinArchive
                            If Not IsWithinFolder(ExtractionRoot, Entry.FileName) Then
                                Throw New IOException(String.Format("The skin package entry '{0}' lies outside the installation folder.", Entry.FileName))
                            End If
                        Next
                        SkinArchive.ExtractAll(ExtractionRoot)
                        Exit Sub
                    End Using
                End Using
            End Using
        End If
    End Sub

    ''' <summary>
    ''' A separator is appended so that root "C:\Skins" does not accept "C:\Skins2\a". "..\x"
    ''' resolves outside the root and fails, and a rooted entry such as "D:\a" replaces the root in
    ''' Path.Combine and fails too. The comparison ignores case.
    ''' </summary>
    Private Shared Function IsWithinFolder(ByVal BaseFolder As String, ByVal RelativePath As String) As Boolean
        Dim Root As String = Path.GetFullPath(BaseFolder)
        If Not Root.EndsWith(Path.DirectorySeparatorChar.ToString()) Then Root &= Path.DirectorySeparatorChar
        Dim Target As String = Path.GetFullPath(Path.Combine(Root, RelativePath))
        Return Target.StartsWith(Root, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Attributes are reset to Normal first so read-only items can be deleted. Contents are removed
    ''' depth-first before their directory.
    ''' </summary>
    Private Shared Sub DeleteFileSystemInfo(ByVal FileSystemItem As IO.FileSystemInfo)
        FileSystemItem.Attributes = FileAttributes.Normal
        Dim Directory = TryCast(FileSystemItem, DirectoryInfo)
        If Directory IsNot Nothing Then
            For Each InnerFileSystemItem In Directory.GetFileSystemInfos()
                DeleteFileSystemInfo(InnerFileSystemItem)
            Next
        End If
        FileSystemItem.Delete()
    End Sub

    Private Sub UninstallSkin(ByVal Skin As SkinCatalogueEntry)
        DeleteFileSystemInfo(Skin.InstallationLocation)
    End Sub

    Private Sub AlterSkinDeployment(ByVal Skin As SkinCatalogueEntry, ByVal Operation As DeploymentOperation)
        If Operation = DeploymentOperation.Install Then
            InstallSkin(Skin)
        Else
            UninstallSkin(Skin)
        End If
    End Sub

    ''' <summary>
    ''' The operation follows the skin's current IsInstalled. A restricted install shows the reason
    ''' and is not attempted. The templates give, for a skin named Blue, "Blue skin installed
    ''' successfully." or "Blue skin installation failed: …" with the caption "Installation Failed".
    ''' </summary>
    Private Sub AlterSkinDeploymentButtonClickHandler(ByVal Sender As Object, ByVal e As EventArgs)
        Dim Skin As SkinCatalogueEntry = SkinDetailsView.Skin
        Dim Operation As DeploymentOperation = IIf(Skin.IsInstalled, DeploymentOperation.Uninstall, DeploymentOperation.Install)
        If Operation = DeploymentOperation.Install And Skin.Restricted Then
            MessageBox.Show(Skin.RestrictionReason, "Restricted Skin", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Dim Message As String = String.Empty
            Dim Caption As String = String.Empty
            Dim Icon As MessageBoxIcon = MessageBoxIcon.Information
            Try
                AlterSkinDeployment(SkinDetailsView.Skin, Operation)
                Message = "{0} skin {1}ed successfully."
                Caption = "Skin {0}ed"

                ' After success the actions pane is flipped to match the new state of this one
                ' skin.
                InstallSkinsAction.Enabled = (Operation = DeploymentOperation.Uninstall)
                UninstallSkinsAction.Enabled = (Operation = DeploymentOperation.Install)
            Catch ex As Exception
                Message = "{0} skin {1}ation failed: " & ex.Message
                Caption = "{0}ation Failed"
                Icon = MessageBoxIcon.Error
            End Try
            MessageBox.Show(String.Format(Message, SkinDetailsView.Skin.DisplayName, Operation.ToString.ToLower), String.Format(Caption, Operation.ToString), MessageBoxButtons.OK, Icon)
        End If
    End Sub

    Private Sub ViewSkin(ByVal Skin As SkinCatalogueEntry)
        ' A new control is made for every view and kept in the field so the button handler can
        ' read its skin; it is disposed after the dialog closes.
        SkinDetailsView = New ViewSkinControl
        SkinDetailsView.Skin = Skin
        Using DeploymentForm As New UserControlHostForm(SkinDetailsView, String.Format("Viewing {0} WebMail Skin", Skin.DisplayName))
            DeploymentForm.AddButton("Close", DialogResult.Cancel)
            Dim Operation As DeploymentOperation = IIf(Skin.IsInstalled, DeploymentOperation.Uninstall, DeploymentOperation.Install)
            Dim DeploymentButton As Button = DeploymentForm.AddButton(Operation.ToString, AddressOf AlterSkinDeploymentButtonClickHandler, DialogResult.OK)
            ' Required skins that are already installed get a disabled Uninstall button.
            If Operation = DeploymentOperation.Uninstall And Skin.Required Then DeploymentButton.Enabled = False
            DeploymentForm.ShowDialog()
        End Using
        SkinDetailsView.Dispose()
    End Sub

    Private Sub ViewSelectedSkin()
        Dim SelectedItems = Me.SelectedItems
        If SelectedItems.Count <> 1 Then Exit Sub
        ViewSkin(SelectedItems.Item(0))
    End Sub

    Private Sub AlterSelectedSkinsDeployment(ByVal status As AsyncStatus, ByVal Operation As DeploymentOperation)
        Dim Progress As New Progress(status)
        Dim SelectedItems = Me.SelectedItems
        Dim SuccessfulOperationsCount As Integer = 0
        Dim FailedOperationsCount As Integer = 0
        Progress.Initialise(String.Format("{0}ing Skin(s)...", Operation.ToString), SelectedItems.Count)
        For Each SelectedItem As SkinCatalogueEntry In SelectedItems
            ' Skins already in the target state are skipped and counted nowhere, but they still
            ' advance the progress.
            If SelectedItem.IsInstalled <> (Operation = DeploymentOperation.Install) Then
                Try
                    AlterSkinDeployment(SelectedItem, Operation)
                    ' A restricted skin does not throw from InstallSkin, so it is counted as a
                    ' failure here instead.
                    If Operation = DeploymentOperation.Install AndAlso SelectedItem.Restricted Then
                        FailedOperationsCount += 1
                    Else
                        SuccessfulOperationsCount += 1
                    End If
                Catch ex As Exception
                    MessageBox.Show(String.Format("{0}ation of the {1} skin failed: {2}", Operation.ToString, SelectedItem.DisplayName, ex.Message), String.Format("{0}ation Failed", Operation.ToString), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    FailedOperationsCount += 1
                End Try
            End If
            Progress.Increment(SelectedItem.DisplayName)
        Next
        Progress.Complete()
        ' Install is enabled when some uninstall succeeded or some install failed; Uninstall is
        ' enabled when some install succeeded or some uninstall failed. For example, installing
        ' three skins with two successes and one failure enables both.
        Dim HaveInstalled As Boolean = (Operation = DeploymentOperation.Uninstall AndAlso SuccessfulOperationsCount > 0)
        Dim HaveToInstall As Boolean = (Operation = DeploymentOperation.Install AndAlso FailedOperationsCount > 0)
        Dim CanToInstall As Boolean = (Operation = DeploymentOperation.Install AndAlso SuccessfulOperationsCount > 0)
        Dim HaveToUninstall As Boolean = (Operation = DeploymentOperation.Uninstall AndAlso FailedOperationsCount > 0)
        InstallSkinsAction.Enabled = (HaveInstalled Or HaveToInstall)
        UninstallSkinsAction.Enabled = (CanToInstall Or HaveToUninstall)
        Dim Message As String = String.Empty
        Dim Icon As MessageBoxIcon = MessageBoxIcon.Information
        ' With one selected row, success is reported only when exactly one operation succeeded, so
        ' a skipped skin gets the failure message. "{1}ation" with "install" yields
        ' "installation".
        If SelectedItems.Count = 1 Then
            Dim SelectedItem As SkinCatalogueEntry = SelectedItems.Item(0)
            Dim MessageFormat As String = String.Empty
            If SuccessfulOperationsCount = 1 Then
                MessageFormat = "{0} skin successfully {1}ed."
            Else
                MessageFormat = "{0} skin {1}ation failed."
                Icon = MessageBoxIcon.Error
            End If
            Message = String.Format(MessageFormat, SelectedItem.DisplayName, Operation.ToString.ToLower)
        Else
            If FailedOperationsCount = 0 Then
                Message = String.Format("{0} skins successfully {1}ed", SuccessfulOperationsCount, Operation.ToString.ToLower)
            Else
                Message = String.Format("{0} skins successfully {1}ed; {2} skins could not be {1}ed.", SuccessfulOperationsCount, Operation.ToString.ToLower, FailedOperationsCount)
                Icon = MessageBoxIcon.Warning
            End If
        End If
        If Not String.IsNullOrEmpty(Message) Then MessageBox.Show(Message, String.Format("Skins {0}ed", Operation.ToString), MessageBoxButtons.OK, Icon)
    End Sub

    Protected Overrides Sub OnItemDoubleClicked(ByVal Item As Object)
        MyBase.OnItemDoubleClicked(Item)
        ' A double-click opens the details dialog for the clicked entry directly.
        ViewSkin(Item)
    End Sub

    Private Sub AddSkin(ByVal Skin As SkinCatalogueEntry)
        Dim SkinDetails As New List(Of Object)
        SkinDetails.Add(Skin.DisplayName)
        SkinDetails.Add(Skin.Description)
        SkinDetails.Add(Skin.Base)
        ' Skin.Id is the key that LoadSkinThumbnail later uses to find the row.
        AddItem(Skin.Id, SkinDetails, Skin)
    End Sub

    Private Sub LoadSkinThumbnail(ByVal ItemKey As String, ByVal Thumbnail As Image)
        ' The new image is appended, so its index is Count - 1. That index sits after the default
        ' thumbnail when the default was loaded.
        LargeImageList.Images.Add(Thumbnail)
        UpdateItem(ItemKey, LargeImageList.Images.Count - 1)
    End Sub
End Class
