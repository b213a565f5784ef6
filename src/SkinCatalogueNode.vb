' Skin catalogue node whose one action downloads a watermark archive and installs it into every
' WebMail skin folder. DownloadWatermarks reads the zip entirely in memory. For each subfolder of
' the Skins directory it creates a Watermarks folder, checks every entry with IsEntryWithinFolder,
' and only then extracts. Any failure, from the download to an entry check, ends with the single
' "not currently available" message.
Imports System.IO
Imports System.Net
Imports Microsoft.ManagementConsole
Public Class SkinCatalogueNode
    Inherits ScopeNodeBase
    Public Sub New()
        MyBase.New(True)
        'initialize
        Try
            Me.DisplayName = "Skin Catalogue"
            ImageIndex = BrateTecSnapIn.GetIconIndex("SkinCatalogue")
            SelectedImageIndex = ImageIndex
            ActionsPaneItems.Add(New Action("Download Personalisation Watermarks", "Download and install all available watermarks for WebMail personalisation", -1, "DownloadWatermarks"))

            Dim listDescription As New FormViewDescription()
            listDescription.DisplayName = "Site Bindings"
            listDescription.ViewType = GetType(SkinCatalogueListView)
            listDescription.ControlType = GetType(MmcDoubleClickListViewControl)
            ViewDescriptions.Add(listDescription)
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub
    Protected Overrides Sub OnAction(ByVal action As Action, ByVal status As AsyncStatus)
        ' The base handler runs first, then the tag is checked here.
        MyBase.OnAction(action, status)
        If action.Tag = "DownloadWatermarks" Then
            DownloadWatermarks()
        End If
    End Sub
    Private Sub DownloadWatermarks()
        Try
            Using oWebClient As New WebClient
                Dim sFile As String = String.Format("{0}/Watermarks.zip", "https://www.vendor.example/skins")
                Dim aBytes = oWebClient.DownloadData(sFile)
                Using msStream = New MemoryStream(aBytes)
                    Using oZip = Ionic.Zip.ZipFile.Read(msStream)
                        Dim dWebMailSkins As New DirectoryInfo(String.Format("{0}\NetWebMail\Mondo\Skins", CylaTiaConfiguration.GetApplicationDirectory(PlatformBitDepth.Default).FullName))
                        ' Each skin folder receives its own copy; if an entry check fails in a
                        ' later folder, folders processed earlier keep what was already extracted.
                        For Each oDirectory As DirectoryInfo In dWebMailSkins.GetDirectories()
                            Dim dWebMailWaterMarks As New DirectoryInfo(Path.Combine(oDirectory.FullName, "Watermarks"))
                            If Not dWebMailWaterMarks.Exists() Then
                                dWebMailWaterMarks.Create()
                            End If
                            ' All entries are checked before any is extracted, so a rejected entry
                            ' leaves this folder with nothing new from the archive.
                            For Each oEntry As Ionic.Zip.ZipEntry In oZip
                                If Not IsEntryWithinFolder(dWebMailWaterMarks.FullName, oEntry.FileName) Then
                                    Throw New InvalidDataException(String.Format("Archive entry '{0}' is outside the watermarks folder", oEntry.FileName))
                                End If
                            Next
                            For Each oEntry As Ionic.Zip.ZipEntry In oZip
                                ' DoNotOverwrite keeps any file already present, so reinstalling
                                ' adds only watermarks that are missing.
                                oEntry.Extract(dWebMailWaterMarks.FullName, Ionic.Zip.ExtractExistingFileAction.DoNotOverwrite)
                            Next
                        Next
                    End Using
                End Using
                MessageBox.Show("Successfully downloaded and installed all available personalisation watermarks", "Watermarks Installed", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Using
        Catch oException As Exception
            MessageBox.Show("Watermarks are not currently available", "Watermarks Unavailable", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Shared Function IsEntryWithinFolder(ByVal sFolder As String, ByVal sEntryName As String) As Boolean
        ' The trailing separator stops a sibling such as "Watermarks2" from passing as inside
        ' "Watermarks".
        Dim sRoot As String = Path.GetFullPath(sFolder).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        ' Zip names use "/", converted here before GetFullPath resolves ".." segments; e.g.
        ' "../x.png" resolves to a file in the skin folder itself, which fails the prefix test
        ' below.
        Dim sTarget As String = Path.GetFullPath(Path.Combine(sRoot, sEntryName.Replace("/"c, Path.DirectorySeparatorChar)))
        ' The comparison ignores case, as Windows paths do.
        Return sTarget.StartsWith(sRoot, StringComparison.OrdinalIgnoreCase)
    End Function
End Class
