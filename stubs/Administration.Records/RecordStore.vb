' Stand-in for the mail server's administration library (CylaTia.Administration), part 2: the record files
' shared by the record classes. Records are tab-separated lines under the server's configuration directory
' (HKLM\SOFTWARE\CylaTia\CylaTia "Configuration Directory"); mail folders are under its "Mail Root".
' In a field, "%", tab, CR and LF are written as %25, %09, %0D and %0A.
Imports System.IO
Imports System.Text
Imports CylaTia.Administration

Namespace CylaTiaAdministrationRecordsStore

    Friend NotInheritable Class RecordStore

        Friend Const ServerKey As String = "SOFTWARE\CylaTia\CylaTia"

        ' One lock for every read-modify-write of a record file in this process.
        Friend Shared ReadOnly Gate As New Object

        Private Sub New()
        End Sub

        ''' <summary>True when host names this machine ("" = local).</summary>
        Friend Shared Function IsLocal(ByVal host As String) As Boolean
            Return Not RegistryAccess.HostIsRemote(If(host, ""))
        End Function

        ''' <summary>The configuration directory, or "" when the server has none configured.</summary>
        Friend Shared Function ConfigDirectory() As String
            Return RegistryAccess.GetRegistryString(ServerKey, "Configuration Directory", "", "").Trim()
        End Function

        ''' <summary>The mail root (postoffice mail folders), or "" when none is configured.</summary>
        Friend Shared Function MailRoot() As String
            Return RegistryAccess.GetRegistryString(ServerKey, "Mail Root", "", "").Trim()
        End Function

        ''' <summary>
        ''' The child called name of parent. An existing child whose name differs only in case is
        ''' used, as on Windows; otherwise the path of a new child.
        ''' </summary>
        Friend Shared Function Child(ByVal parent As String, ByVal name As String) As String
            Dim path As String = System.IO.Path.Combine(parent, name)
            If System.IO.Directory.Exists(path) OrElse File.Exists(path) Then Return path
            If System.IO.Directory.Exists(parent) Then
                For Each entry As String In System.IO.Directory.GetFileSystemEntries(parent)
                    If String.Equals(System.IO.Path.GetFileName(entry), name, StringComparison.OrdinalIgnoreCase) Then Return entry
                Next
            End If
            Return path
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

        Friend Shared Function Encode(ByVal value As String) As String
            If value Is Nothing Then Return ""
            Return value.Replace("%", "%25").Replace(vbTab, "%09").Replace(vbCr, "%0D").Replace(vbLf, "%0A")
        End Function

        Friend Shared Function Decode(ByVal value As String) As String
            If value.IndexOf("%"c) < 0 Then Return value
            Return value.Replace("%09", vbTab).Replace("%0D", vbCr).Replace("%0A", vbLf).Replace("%25", "%")
        End Function

        ''' <summary>The rows of a record file, each padded to width fields; none when it does not exist.</summary>
        Friend Shared Function ReadTable(ByVal path As String, ByVal width As Integer) As List(Of String())
            Dim rows As New List(Of String())
            If String.IsNullOrEmpty(path) OrElse Not File.Exists(path) Then Return rows
            For Each line As String In File.ReadAllLines(path, Encoding.UTF8)
                If line.Length = 0 Then Continue For
                Dim parts() As String = line.Split(ControlChars.Tab)
                Dim row(Math.Max(width, parts.Length) - 1) As String
                For i As Integer = 0 To row.Length - 1
                    row(i) = If(i < parts.Length, Decode(parts(i)), "")
                Next
                rows.Add(row)
            Next
            Return rows
        End Function

        ''' <summary>Rewrites a record file with rows (its folder is created when missing).</summary>
        Friend Shared Sub WriteTable(ByVal path As String, ByVal rows As IEnumerable(Of String()))
            Dim folder As String = System.IO.Path.GetDirectoryName(path)
            If Not System.IO.Directory.Exists(folder) Then System.IO.Directory.CreateDirectory(folder)
            Dim text As New StringBuilder
            For Each row As String() In rows
                Dim fields(row.Length - 1) As String
                For i As Integer = 0 To row.Length - 1
                    fields(i) = Encode(row(i))
                Next
                text.Append(String.Join(vbTab, fields)).Append(vbCrLf)
            Next
            File.WriteAllText(path, text.ToString(), New UTF8Encoding(False))
        End Sub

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

        ''' <summary>String criterion: "" (or Nothing) matches anything, otherwise equal ignoring case.</summary>
        Friend Shared Function Same(ByVal criterion As String, ByVal value As String) As Boolean
            If String.IsNullOrEmpty(criterion) Then Return True
            Return String.Equals(criterion, value, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>Numeric criterion: -1 matches anything, otherwise equal.</summary>
        Friend Shared Function SameNumber(ByVal criterion As Long, ByVal value As String) As Boolean
            If criterion = -1 Then Return True
            Return criterion = ToNumber(value)
        End Function

        Friend Shared Function ToNumber(ByVal value As String) As Long
            Dim result As Long
            If Long.TryParse(value, result) Then Return result
            Return 0
        End Function

        ''' <summary>A numeric field to store: -1 (unset, "any") becomes the given default.</summary>
        Friend Shared Function Stored(ByVal value As Long, ByVal unsetDefault As Long) As String
            If value = -1 Then Return CStr(unsetDefault)
            Return CStr(value)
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

    ''' <summary>
    ''' The position of a find-first/find-next enumeration: the rows read at find-first and the index of
    ''' the next row to look at. Each find-next filters with the fields current at that call.
    ''' </summary>
    Friend NotInheritable Class FindCursor
        Private ReadOnly mRows As List(Of String())
        Private mPosition As Integer

        Friend Sub New(ByVal rows As List(Of String()))
            mRows = rows
            mPosition = 0
        End Sub

        ''' <summary>The next row accepted by matches, or Nothing when there is none.</summary>
        Friend Function NextMatch(ByVal matches As Func(Of String(), Boolean)) As String()
            While mPosition < mRows.Count
                Dim row As String() = mRows(mPosition)
                mPosition += 1
                If matches(row) Then Return row
            End While
            Return Nothing
        End Function
    End Class

End Namespace
