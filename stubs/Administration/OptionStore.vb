' Stand-in for the mail server's administration library (CylaTia.Administration): the option files
' behind SystemOption and Options. The server's configuration directory is the registry value
' "Configuration Directory" of HKLM\SOFTWARE\CylaTia\CylaTia. One store per scope:
'   0 system      <config>\system.sys                                   sections [<query>] of name=value lines
'   1 postoffice  <config>\postoffices\<postoffice>\postoffice.sys      name=value lines
'   2 mailbox     <config>\postoffices\<postoffice>\mailboxes\<mailbox>.sys  name=value lines
'                 (query "postoffice/mailbox"; a list's options use "postoffice/list" the same way)
' Files are UTF-8 text. Names compare without regard to case. In values, a backslash is written
' \\, a carriage return \r and a line feed \n, so every value stays on its line.
Imports System.IO
Imports System.Text

Namespace CylaTia.Administration

    Friend NotInheritable Class OptionStore

        Private Shared ReadOnly FileLock As New Object

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The configuration directory of host; Nothing for another server (not to be had here) or
        ''' when the server records none.
        ''' </summary>
        Friend Shared Function ConfigDirectory(ByVal host As String) As String
            If RegistryAccess.HostIsRemote(host) Then Return Nothing
            Dim sDir As String = RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia", "Configuration Directory", "", "")
            If String.IsNullOrEmpty(sDir) Then Return Nothing
            Return sDir
        End Function

        ''' <summary>
        ''' File and section that hold the options of scope/query; False when the pair names no
        ''' store (unknown scope, empty or unusable names).
        ''' </summary>
        Private Shared Function Locate(ByVal host As String, ByVal scope As Integer, ByVal query As String, ByRef filePath As String, ByRef section As String) As Boolean
            Dim sConfig As String = ConfigDirectory(host)
            If sConfig Is Nothing Then Return False
            query = If(query, "").Trim()
            section = Nothing

            Select Case scope
                Case 0
                    If query.Length = 0 Then query = "GLOBAL"
                    If query.IndexOfAny(New Char() {"["c, "]"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then Return False
                    filePath = Path.Combine(sConfig, "system.sys")
                    section = query
                    Return True
                Case 1
                    If Not modLibrary.ValidDirectoryName(query) Then Return False
                    filePath = Path.Combine(Path.Combine(Path.Combine(sConfig, "postoffices"), query), "postoffice.sys")
                    Return True
                Case 2
                    Dim parts() As String = query.Split("/"c)
                    If parts.Length <> 2 Then Return False
                    Dim sPostoffice As String = parts(0).Trim()
                    Dim sMailbox As String = parts(1).Trim()
                    If Not modLibrary.ValidDirectoryName(sPostoffice) OrElse Not modLibrary.ValidDirectoryName(sMailbox) Then Return False
                    filePath = Path.Combine(Path.Combine(Path.Combine(Path.Combine(sConfig, "postoffices"), sPostoffice), "mailboxes"), sMailbox & ".sys")
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Friend Shared Function TryRead(ByVal host As String, ByVal scope As Integer, ByVal query As String, ByVal name As String, ByRef value As String) As Boolean
            If String.IsNullOrEmpty(name) Then Return False
            Dim sFile As String = Nothing, sSection As String = Nothing
            If Not Locate(host, scope, query, sFile, sSection) Then Return False
            Try
                SyncLock FileLock
                    If Not File.Exists(sFile) Then Return False
                    Dim lines() As String = File.ReadAllLines(sFile, Encoding.UTF8)
                    Dim nLine As Integer = FindLine(lines, sSection, name)
                    If nLine < 0 Then Return False
                    Dim sLine As String = lines(nLine)
                    value = Unescape(sLine.Substring(sLine.IndexOf("="c) + 1))
                    Return True
                End SyncLock
            Catch ex As IOException
                Return False
            Catch ex As UnauthorizedAccessException
                Return False
            End Try
        End Function

        Friend Shared Function Write(ByVal host As String, ByVal scope As Integer, ByVal query As String, ByVal name As String, ByVal value As String) As Boolean
            If String.IsNullOrEmpty(name) OrElse name.IndexOf("="c) >= 0 OrElse name.StartsWith("[") OrElse
               name.IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf}) >= 0 Then Return False
            Dim sFile As String = Nothing, sSection As String = Nothing
            If Not Locate(host, scope, query, sFile, sSection) Then Return False
            Try
                SyncLock FileLock
                    Dim lines As New List(Of String)
                    If File.Exists(sFile) Then lines.AddRange(File.ReadAllLines(sFile, Encoding.UTF8))
                    Dim sNew As String = name & "=" & Escape(If(value, ""))
                    Dim nLine As Integer = FindLine(lines.ToArray(), sSection, name)
                    If nLine >= 0 Then
                        lines(nLine) = sNew
                    ElseIf sSection Is Nothing Then
                        lines.Add(sNew)
                    Else
                        Dim nEnd As Integer = SectionEnd(lines, sSection)
                        If nEnd < 0 Then
                            lines.Add("[" & sSection & "]")
                            lines.Add(sNew)
                        Else
                            lines.Insert(nEnd, sNew)
                        End If
                    End If
                    Directory.CreateDirectory(Path.GetDirectoryName(sFile))
                    File.WriteAllLines(sFile, lines.ToArray(), New UTF8Encoding(False))
                    Return True
                End SyncLock
            Catch ex As IOException
                Return False
            Catch ex As UnauthorizedAccessException
                Return False
            End Try
        End Function

        Private Shared Function IsSectionHeader(ByVal line As String, ByRef section As String) As Boolean
            Dim s As String = line.Trim()
            If s.StartsWith("[") AndAlso s.EndsWith("]") Then
                section = s.Substring(1, s.Length - 2).Trim()
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Index of the line holding name (within section, when there is one), or -1.
        ''' </summary>
        Private Shared Function FindLine(ByVal lines() As String, ByVal section As String, ByVal name As String) As Integer
            Dim bInSection As Boolean = (section Is Nothing)
            For i As Integer = 0 To lines.Length - 1
                Dim sHeader As String = Nothing
                If IsSectionHeader(lines(i), sHeader) Then
                    bInSection = section IsNot Nothing AndAlso String.Equals(sHeader, section, StringComparison.OrdinalIgnoreCase)
                    Continue For
                End If
                If Not bInSection Then Continue For
                Dim nEq As Integer = lines(i).IndexOf("="c)
                If nEq > 0 AndAlso String.Equals(lines(i).Substring(0, nEq).Trim(), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Index just after the last line of section, or -1 when the section is absent.
        ''' </summary>
        Private Shared Function SectionEnd(ByVal lines As List(Of String), ByVal section As String) As Integer
            Dim nStart As Integer = -1
            For i As Integer = 0 To lines.Count - 1
                Dim sHeader As String = Nothing
                If IsSectionHeader(lines(i), sHeader) Then
                    If nStart >= 0 Then Return LastContentLine(lines, nStart, i)
                    If String.Equals(sHeader, section, StringComparison.OrdinalIgnoreCase) Then nStart = i
                End If
            Next
            If nStart < 0 Then Return -1
            Return LastContentLine(lines, nStart, lines.Count)
        End Function

        Private Shared Function LastContentLine(ByVal lines As List(Of String), ByVal nStart As Integer, ByVal nStop As Integer) As Integer
            Dim nEnd As Integer = nStop
            While nEnd - 1 > nStart AndAlso lines(nEnd - 1).Trim().Length = 0
                nEnd -= 1
            End While
            Return nEnd
        End Function

        Friend Shared Function Escape(ByVal value As String) As String
            Dim sb As New StringBuilder(value.Length)
            For Each c As Char In value
                Select Case c
                    Case "\"c : sb.Append("\\")
                    Case ControlChars.Cr : sb.Append("\r")
                    Case ControlChars.Lf : sb.Append("\n")
                    Case ControlChars.Tab : sb.Append("\t")
                    Case Else : sb.Append(c)
                End Select
            Next
            Return sb.ToString()
        End Function

        Friend Shared Function Unescape(ByVal text As String) As String
            Dim sb As New StringBuilder(text.Length)
            Dim i As Integer = 0
            While i < text.Length
                Dim c As Char = text(i)
                If c = "\"c AndAlso i + 1 < text.Length Then
                    Select Case text(i + 1)
                        Case "\"c : sb.Append("\"c)
                        Case "r"c : sb.Append(ControlChars.Cr)
                        Case "n"c : sb.Append(ControlChars.Lf)
                        Case "t"c : sb.Append(ControlChars.Tab)
                        Case Else : sb.Append(c).Append(text(i + 1))
                    End Select
                    i += 2
                Else
                    sb.Append(c)
                    i += 1
                End If
            End While
            Return sb.ToString()
        End Function

    End Class

End Namespace
