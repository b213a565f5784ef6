' Stand-in for the mail server's administration library (CylaTia.Administration): ValueTable, the
' handle-based reader of the server's value-table files (.SYS/.TAB), e.g. DKIM-<domain>.SYS in the
' configuration directory. A value table is a text file (UTF-8) of rows, one row a line; a row is
' tab-separated NAME=VALUE properties. In a value, a backslash is written \\, a tab \t, a carriage
' return \r and a line feed \n. Blank lines and lines starting with ";" are skipped. A file that
' does not exist opens as a table without rows. Calls return 1 for success, 0 for failure.
Imports System.IO
Imports System.Text

Namespace CylaTia.Administration

    Public Class ValueTable

        Private Class OpenTable
            Public FilePath As String
            Public Rows As New List(Of Dictionary(Of String, String))
            Public Current As Integer = -1
            Public IsOpen As Boolean = True
        End Class

        Private Shared ReadOnly TablesLock As New Object
        Private Shared ReadOnly Tables As New Dictionary(Of Integer, OpenTable)
        Private Shared NextHandle As Integer = 0

        Private Shared Function Load(ByVal filePath As String, ByRef handle As Integer) As Integer
            handle = 0
            Try
                Dim table As New OpenTable
                table.FilePath = filePath
                If File.Exists(filePath) Then
                    For Each sLine As String In File.ReadAllLines(filePath, Encoding.UTF8)
                        If sLine.Trim().Length = 0 OrElse sLine.TrimStart().StartsWith(";") Then Continue For
                        Dim row As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                        For Each sField As String In sLine.Split(ControlChars.Tab)
                            Dim nEq As Integer = sField.IndexOf("="c)
                            If nEq <= 0 Then Continue For
                            row(sField.Substring(0, nEq).Trim()) = OptionStore.Unescape(sField.Substring(nEq + 1))
                        Next
                        If row.Count > 0 Then table.Rows.Add(row)
                    Next
                ElseIf Not Directory.Exists(Path.GetDirectoryName(Path.GetFullPath(filePath))) Then
                    Return 0
                End If
                SyncLock TablesLock
                    NextHandle += 1
                    handle = NextHandle
                    Tables(handle) = table
                End SyncLock
                Return 1
            Catch ex As IOException
                Return 0
            Catch ex As UnauthorizedAccessException
                Return 0
            Catch ex As ArgumentException
                Return 0
            Catch ex As NotSupportedException
                Return 0
            End Try
        End Function

        Private Shared Function Find(ByVal handle As Integer) As OpenTable
            SyncLock TablesLock
                Dim table As OpenTable = Nothing
                If Tables.TryGetValue(handle, table) AndAlso table.IsOpen Then Return table
                Return Nothing
            End SyncLock
        End Function

        ''' <summary>
        ''' Opens the value table fileName of the configuration directory of the connected server.
        ''' </summary>
        Public Shared Function ValueTable_OpenConfigFile(ByVal fileName As String, ByRef handle As Integer) As Integer
            handle = 0
            If String.IsNullOrEmpty(fileName) OrElse fileName.IndexOfAny(New Char() {"\"c, "/"c}) >= 0 Then Return 0
            Dim sConfig As String = OptionStore.ConfigDirectory(modRemoteAdmin.gHost)
            If sConfig Is Nothing Then Return 0
            Return Load(Path.Combine(sConfig, fileName), handle)
        End Function

        ''' <summary>
        ''' Opens the value table at path.
        ''' </summary>
        Public Shared Function ValueTable_OpenFile(ByVal path As String, ByRef handle As Integer) As Integer
            handle = 0
            If String.IsNullOrEmpty(path) Then Return 0
            Return Load(path, handle)
        End Function

        ''' <summary>
        ''' Positions on the first row; 0 when the table has none.
        ''' </summary>
        Public Shared Function ValueTable_FindFirstRow(ByRef handle As Integer) As Integer
            Dim table As OpenTable = Find(handle)
            If table Is Nothing Then Return 0
            If table.Rows.Count = 0 Then
                table.Current = -1
                Return 0
            End If
            table.Current = 0
            Return 1
        End Function

        ''' <summary>
        ''' Moves to the next row; 0 when there is none (the position stays past the end).
        ''' </summary>
        Public Shared Function ValueTable_FindNextRow(ByRef handle As Integer) As Integer
            Dim table As OpenTable = Find(handle)
            If table Is Nothing OrElse table.Current < 0 Then Return 0
            If table.Current + 1 >= table.Rows.Count Then
                table.Current = table.Rows.Count
                Return 0
            End If
            table.Current += 1
            Return 1
        End Function

        ''' <summary>
        ''' Positions on the first row whose property propertyName equals value (ignoring case).
        ''' </summary>
        Public Shared Function ValueTable_SetRowByPropValue(ByVal propertyName As String, ByVal value As String, ByRef handle As Integer) As Integer
            Dim table As OpenTable = Find(handle)
            If table Is Nothing Then Return 0
            For i As Integer = 0 To table.Rows.Count - 1
                Dim s As String = Nothing
                If table.Rows(i).TryGetValue(propertyName, s) AndAlso String.Equals(s, If(value, ""), StringComparison.OrdinalIgnoreCase) Then
                    table.Current = i
                    Return 1
                End If
            Next
            Return 0
        End Function

        ''' <summary>
        ''' Reads property propertyName of the current row into value ("" and 0 when the row has no
        ''' such property or there is no current row). caseSensitive asks for an exact match of the
        ''' property name.
        ''' </summary>
        Public Shared Function ValueTable_GetStringProperty(ByVal propertyName As String, ByRef value As String, ByVal caseSensitive As Boolean, ByRef handle As Integer) As Integer
            value = ""
            Dim table As OpenTable = Find(handle)
            If table Is Nothing OrElse table.Current < 0 OrElse table.Current >= table.Rows.Count Then Return 0
            For Each kv As KeyValuePair(Of String, String) In table.Rows(table.Current)
                If String.Equals(kv.Key, propertyName, If(caseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)) Then
                    value = kv.Value
                    Return 1
                End If
            Next
            Return 0
        End Function

        ''' <summary>
        ''' Closes the table; the handle stays allocated until ValueTable_Free.
        ''' </summary>
        Public Shared Function ValueTable_Close(ByRef handle As Integer) As Integer
            Dim table As OpenTable = Find(handle)
            If table Is Nothing Then Return 0
            table.IsOpen = False
            table.Rows.Clear()
            Return 1
        End Function

        ''' <summary>
        ''' Releases the handle (closing the table if still open).
        ''' </summary>
        Public Shared Function ValueTable_Free(ByVal handle As Integer) As Integer
            SyncLock TablesLock
                Return If(Tables.Remove(handle), 1, 0)
            End SyncLock
        End Function

    End Class

End Namespace
