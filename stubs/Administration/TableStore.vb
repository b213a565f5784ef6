' Stand-in for the mail server's administration library (CylaTia.Administration): the record files that the
' record, login, access, filter and server classes keep under the server's configuration directory.
' Records are tab-separated lines; in a field, "%", tab, CR and LF are written as %25, %09, %0D and %0A.
Imports System.IO
Imports System.Text
Imports CylaTia.Administration

Namespace CylaTiaAdministrationStore

    Public Class TableStore

        Public Const ServerKey As String = "SOFTWARE\CylaTia\CylaTia"

        Protected Sub New()
        End Sub

        ''' <summary>True when host names this machine ("" or Nothing = local).</summary>
        Public Shared Function IsLocal(ByVal host As String) As Boolean
            Return Not RegistryAccess.HostIsRemote(If(host, ""))
        End Function

        ''' <summary>
        ''' The child called name of parent. An existing child whose name differs only in case is used,
        ''' as on Windows; otherwise the path of a new child.
        ''' </summary>
        Public Shared Function Child(ByVal parent As String, ByVal name As String) As String
            Dim path As String = System.IO.Path.Combine(parent, name)
            If System.IO.Directory.Exists(path) OrElse File.Exists(path) Then Return path
            If System.IO.Directory.Exists(parent) Then
                For Each entry As String In System.IO.Directory.GetFileSystemEntries(parent)
                    If String.Equals(System.IO.Path.GetFileName(entry), name, StringComparison.OrdinalIgnoreCase) Then Return entry
                Next
            End If
            Return path
        End Function

        Public Shared Function Encode(ByVal value As String) As String
            If value Is Nothing Then Return ""
            Return value.Replace("%", "%25").Replace(vbTab, "%09").Replace(vbCr, "%0D").Replace(vbLf, "%0A")
        End Function

        Public Shared Function Decode(ByVal value As String) As String
            If value.IndexOf("%"c) < 0 Then Return value
            Return value.Replace("%09", vbTab).Replace("%0D", vbCr).Replace("%0A", vbLf).Replace("%25", "%")
        End Function

        ''' <summary>The rows of a store file, each padded to width fields; none when it does not exist.</summary>
        Public Shared Function ReadTable(ByVal path As String, ByVal width As Integer) As List(Of String())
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

        ''' <summary>Rewrites a store file with rows (its folder is created when missing).</summary>
        Public Shared Sub WriteTable(ByVal path As String, ByVal rows As IEnumerable(Of String()))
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
            ' Written beside the table and moved over it, so a reader never sees it half written.
            Dim temporary As String = path & ".tmp"
            File.WriteAllText(temporary, text.ToString(), New UTF8Encoding(False))
            If File.Exists(path) Then File.Replace(temporary, path, Nothing) Else File.Move(temporary, path)
        End Sub

        ''' <summary>String criterion: "" (or Nothing) matches anything, otherwise equal ignoring case.</summary>
        Public Shared Function Same(ByVal criterion As String, ByVal value As String) As Boolean
            If String.IsNullOrEmpty(criterion) Then Return True
            Return String.Equals(criterion, value, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>Numeric criterion: -1 matches anything, otherwise equal.</summary>
        Public Shared Function SameNumber(ByVal criterion As Long, ByVal value As String) As Boolean
            If criterion = -1 Then Return True
            Return criterion = ToNumber(value)
        End Function

        Public Shared Function ToNumber(ByVal value As String) As Long
            Dim result As Long
            If Long.TryParse(value, result) Then Return result
            Return 0
        End Function

        ''' <summary>A numeric field to store: -1 (unset, "any") becomes the given default.</summary>
        Public Shared Function Stored(ByVal value As Long, ByVal unsetDefault As Long) As String
            If value = -1 Then Return CStr(unsetDefault)
            Return CStr(value)
        End Function

    End Class

    ''' <summary>
    ''' The position of a find-first/find-next enumeration: the rows read at find-first and the index of the
    ''' next row to look at. Each find-next filters with the fields current at that call.
    ''' </summary>
    Public NotInheritable Class FindCursor
        Private ReadOnly mRows As List(Of String())
        Private mPosition As Integer

        Public Sub New(ByVal rows As List(Of String()))
            mRows = rows
            mPosition = 0
        End Sub

        ''' <summary>The 1-based position of the row last looked at.</summary>
        Public ReadOnly Property Position As Integer
            Get
                Return mPosition
            End Get
        End Property

        ''' <summary>The next row accepted by matches, or Nothing when there is none.</summary>
        Public Function NextMatch(ByVal matches As Func(Of String(), Boolean)) As String()
            While mPosition < mRows.Count
                Dim row As String() = mRows(mPosition)
                mPosition += 1
                If matches(row) Then Return row
            End While
            Return Nothing
        End Function
    End Class

End Namespace
