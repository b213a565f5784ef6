' Finds the web-mail base directory under the application directory and fills skin and language
' lists for the settings UI. Skins are the subdirectories of the base's skins folder. Languages
' come from LANGUAGES.TAB for product version 5 and up, and otherwise from the lang
' subdirectories. SKINS.TAB in the skins folder lists the public skins: GetSkinType reads it to
' label each skin, and WriteSkinTypeChanges rewrites it from those labels.
Imports System.IO

Module modSkins

    Public Function GetBaseRoot(ByVal BaseName As String) As String

        GetBaseRoot = GetApplicationDirectory
        If NETWebMailInstalled() Then
            GetBaseRoot &= "\NETWebMail\"
        Else
            GetBaseRoot &= "\WebMail\base\"
        End If

        ' For example, with application directory C:\App and NETWebMail installed, BaseName
        ' "basic" gives C:\App\NETWebMail\basic; the trailing separator means Path.Combine adds
        ' none.
        GetBaseRoot = Path.Combine(GetBaseRoot, BaseName)

    End Function

    Public Function GetSkinsRoot(ByVal BaseName As String) As String
        Return GetBaseRoot(BaseName) & "\skins"
    End Function
    Public Function GetLanguageRoot(ByVal BaseName As String) As String
        Return GetBaseRoot(BaseName) & "\lang"
    End Function

    Public Sub LoadSkinList(ByVal lvwSkins As ComboBox, ByVal sBase As String)

        Dim objDir As DirectoryInfo
        Dim objSubDir As DirectoryInfo

        lvwSkins.Items.Clear()
        ' The default entry sits at index 0, so found names start at index 1.
        lvwSkins.Items.Add("(use default)")

        objDir = New DirectoryInfo(GetSkinsRoot(sBase))
        If objDir.Exists Then
            For Each objSubDir In objDir.GetDirectories
                lvwSkins.Items.Add(objSubDir.Name)

            Next
        End If


    End Sub

    Public Sub LoadLanguageList(ByVal lvwLanguages As ComboBox, ByVal sBase As String)

        Dim objDir As DirectoryInfo
        Dim objSubDir As DirectoryInfo

        lvwLanguages.Items.Clear()
        lvwLanguages.Items.Add("(use default)")

        ' From version 5, each line of LANGUAGES.TAB is split on tabs and its second field is
        ' shown, so fields en and English add English. Lines with fewer than two fields are
        ' skipped. If the file does not exist, only the default entry remains and no message
        ' appears.
        If GetCylaTiaProductVersion(gHost) >= 5 Then
            Dim languagesTab = New FileInfo(Path.Combine(GetApplicationDirectory(), "LANGUAGES.TAB"))
            If languagesTab.Exists Then

                Dim objFile As New StreamReader(languagesTab.OpenRead())
                While Not objFile.EndOfStream
                    Dim line As String = objFile.ReadLine()
                    Dim parts = line.Split(ControlChars.Tab)
                    If parts.Length >= 2 Then
                        lvwLanguages.Items.Add(parts(1))
                    End If
                End While
            End If
        Else
            objDir = New DirectoryInfo(GetLanguageRoot(sBase))
            If objDir.Exists Then
                For Each objSubDir In objDir.GetDirectories
                    ' Ignore the 'sys' directory
                    If Not String.Compare(objSubDir.Name, "sys", True) = 0 Then
                        ' The case-insensitive compare above skips sys in any letter case.
                        lvwLanguages.Items.Add(objSubDir.Name)
                    End If

                Next
            Else
                MessageBox.Show("Unable to find Skin language (" & objDir.FullName & "). Please verify that you have CylaTia installed correctly", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If
        End If
    End Sub

    Public Sub LoadSkinTypeList(ByVal sBase As String, ByVal lvwSkins As ListView)

        Dim objDir As DirectoryInfo
        Dim objSubDir As DirectoryInfo
        Dim lvwItem As ListViewItem

        lvwSkins.Items.Clear()

        objDir = New DirectoryInfo(GetSkinsRoot(sBase))
        If objDir.Exists Then
            For Each objSubDir In objDir.GetDirectories

                lvwItem = lvwSkins.Items.Add(objSubDir.Name)
                ' GetSkinType receives the skins folder itself, so it reads the same SKINS.TAB
                ' that WriteSkinTypeChanges writes. Its result fills column 1, which
                ' WriteSkinTypeChanges reads back.
                lvwItem.SubItems.Add(GetSkinType(objDir.FullName, objSubDir.Name))

            Next
        Else
            MessageBox.Show("Unable to find Skin directory (" & objDir.FullName & "). Please verify that you have CylaTia installed correctly", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub


    ''' <summary>
    ''' A skin is Public when some line of SKINS.TAB equals its name ignoring case, and reading
    ''' stops at the first match. Without SKINS.TAB every skin counts as Public.
    ''' </summary>
    Public Function GetSkinType(ByVal SkinDirectory As String, ByVal SkinName As String) As String

        Dim bIsPublic As Boolean = False


        Dim objTabFile As FileInfo

        Dim strLine As String

        objTabFile = New FileInfo(Path.Combine(SkinDirectory, "SKINS.TAB"))
        If objTabFile.Exists Then
            Dim objFileReadable As New StreamReader(objTabFile.OpenRead())
            Do While Not objFileReadable.EndOfStream And Not bIsPublic
                strLine = objFileReadable.ReadLine()
                If String.Compare(strLine, SkinName, True) = 0 Then
                    bIsPublic = True

                End If
            Loop

            objFileReadable.Close()
            Return IIf(bIsPublic, "Public", "Private")
        Else
            Return "Public"
        End If
    End Function

    Public Function WriteSkinTypeChanges(ByVal sBase As String, ByVal lvwSkins As ListView) As Boolean

        Try

            Dim sFileName = GetSkinsRoot(sBase) & "\SKINS.TAB"

            ' delete the file
            If File.Exists(sFileName) Then
                File.Delete(sFileName)
            End If

            ' create a new one containing only the public skins
            Using objFileWriteable As New StreamWriter(File.Open(sFileName, FileMode.Create))
                For Each item As ListViewItem In lvwSkins.Items
                    ' SubItems(1) is the type column that LoadSkinTypeList adds, so the list view
                    ' must have been filled by it. The text must equal "Public" exactly, case
                    ' included.
                    If item.SubItems.Item(1).Text = "Public" Then
                        objFileWriteable.WriteLine(item.Text)
                    End If
                Next
            End Using
            Return True

        Catch ex As Exception
            ' After a failure the function reaches its end without a Return, so it yields False.
            MessageBox.Show("Error saving skin changes. Please try again.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

End Module
