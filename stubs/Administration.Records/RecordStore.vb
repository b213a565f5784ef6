' Stand-in for the mail server's administration library (CylaTia.Administration), part 2: the record files
' shared by the record classes. Records are tab-separated lines under the server's configuration directory
' (HKLM\SOFTWARE\CylaTia\CylaTia "Configuration Directory"); mail folders are under its "Mail Root".
' In a field, "%", tab, CR and LF are written as %25, %09, %0D and %0A.
Imports System.IO
Imports System.Text
Imports CylaTia.Administration

Namespace CylaTiaAdministrationRecordsStore

    Friend NotInheritable Class RecordStore
        Inherits TableStore

        ' One lock for every read-modify-write of a record file in this process.
        Friend Shared ReadOnly Gate As New Object

        Private Sub New()
        End Sub

        ''' <summary>The configuration directory, or "" when the server has none configured.</summary>
        Friend Shared Function ConfigDirectory() As String
            Return RegistryAccess.GetRegistryString(ServerKey, "Configuration Directory", "", "").Trim()
        End Function

        ''' <summary>The mail root (postoffice mail folders), or "" when none is configured.</summary>
        Friend Shared Function MailRoot() As String
            Return RegistryAccess.GetRegistryString(ServerKey, "Mail Root", "", "").Trim()
        End Function

        ''' <summary>A file or folder of the configuration directory; "" when none is configured.</summary>
        Friend Shared Function ConfigPath(ByVal ParamArray parts() As String) As String
            Dim path As String = ConfigDirectory()
            If path.Length = 0 Then Return ""
            For Each part As String In parts
                path = Child(path, part)
            Next
            Return path
        End Function

        ''' <summary>A file or folder under the mail root; "" when none is configured.</summary>
        Friend Shared Function MailRootPath(ByVal ParamArray parts() As String) As String
            Dim path As String = MailRoot()
            If path.Length = 0 Then Return ""
            For Each part As String In parts
                path = Child(path, part)
            Next
            Return path
        End Function

        ''' <summary>The folder postoffices\&lt;po&gt; of the configuration directory ("" when unknown).</summary>
        Friend Shared Function PostofficeDirectory(ByVal postoffice As String) As String
            If String.IsNullOrEmpty(postoffice) Then Return ""
            Return ConfigPath("postoffices", postoffice)
        End Function

        ''' <summary>
        ''' The postoffices a per-postoffice search covers: the one named, or (for "") every folder
        ''' under postoffices\.
        ''' </summary>
        Friend Shared Function PostofficeNames(ByVal postoffice As String) As List(Of String)
            Dim names As New List(Of String)
            If Not String.IsNullOrEmpty(postoffice) Then
                names.Add(postoffice)
                Return names
            End If
            Dim root As String = ConfigPath("postoffices")
            If root.Length > 0 AndAlso System.IO.Directory.Exists(root) Then
                For Each folder As String In System.IO.Directory.GetDirectories(root)
                    names.Add(System.IO.Path.GetFileName(folder))
                Next
                names.Sort(StringComparer.OrdinalIgnoreCase)
            End If
            Return names
        End Function

        ''' <summary>
        ''' The rows of the file called fileName in each postoffice folder a search covers, each with the
        ''' postoffice name put in front as field 0.
        ''' </summary>
        Friend Shared Function ReadPostofficeTables(ByVal postoffice As String, ByVal fileName As String, ByVal width As Integer) As List(Of String())
            Dim rows As New List(Of String())
            For Each name As String In PostofficeNames(postoffice)
                For Each row As String() In ReadTable(ConfigPath("postoffices", name, fileName), width)
                    Dim full(row.Length) As String
                    full(0) = name
                    Array.Copy(row, 0, full, 1, row.Length)
                    rows.Add(full)
                Next
            Next
            Return rows
        End Function

        ''' <summary>Total size in bytes of the files in folder and its subfolders (0 when missing).</summary>
        Friend Shared Function FolderBytes(ByVal folder As String) As Long
            If String.IsNullOrEmpty(folder) OrElse Not System.IO.Directory.Exists(folder) Then Return 0
            Dim total As Long = 0
            Try
                For Each file As String In System.IO.Directory.GetFiles(folder, "*", SearchOption.AllDirectories)
                    Try
                        total += New FileInfo(file).Length
                    Catch ex As IOException
                    End Try
                Next
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try
            Return total
        End Function

        ''' <summary>Reads "name TAB value" lines of an option file into a case-insensitive table.</summary>
        Friend Shared Function ReadValues(ByVal path As String) As Dictionary(Of String, String)
            Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each row As String() In ReadTable(path, 2)
                values(row(0)) = row(1)
            Next
            Return values
        End Function

    End Class

End Namespace
