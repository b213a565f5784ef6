' Stand-in for the mail server's administration library (CylaTia.Administration): modLibrary,
' installation paths and name checks.
Namespace CylaTia.Administration

    Public Module modLibrary

        ''' <summary>
        ''' The directory the server's programs were installed in ("Application Directory" of
        ''' HKLM\SOFTWARE\CylaTia\CylaTia), without a trailing backslash; "" when not recorded.
        ''' </summary>
        Public Function GetApplicationDirectory() As String
            Dim sDir As String = RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia", "Application Directory", "", "")
            If sDir.Length > 3 Then sDir = sDir.TrimEnd("\"c, "/"c)
            Return sDir
        End Function

        Private ReadOnly ReservedNames() As String = {"CON", "PRN", "AUX", "NUL",
            "COM1", "COM2", "COM3", "COM4", "COM5", "COM6", "COM7", "COM8", "COM9",
            "LPT1", "LPT2", "LPT3", "LPT4", "LPT5", "LPT6", "LPT7", "LPT8", "LPT9"}

        ''' <summary>
        ''' True when name can be a folder name on the server (a Windows file system): not empty,
        ''' none of \ / : * ? " &lt; &gt; | or control characters, not ending in a dot or a space,
        ''' not "." or "..", and not a device name such as CON or LPT1.
        ''' </summary>
        Public Function ValidDirectoryName(ByVal name As String) As Boolean
            If String.IsNullOrEmpty(name) Then Return False
            If name.Trim().Length = 0 Then Return False
            For Each c As Char In name
                If AscW(c) < 32 OrElse "\/:*?""<>|".IndexOf(c) >= 0 Then Return False
            Next
            If name.EndsWith(".") OrElse name.EndsWith(" ") Then Return False
            Dim sStem As String = name
            Dim nDot As Integer = sStem.IndexOf("."c)
            If nDot >= 0 Then sStem = sStem.Substring(0, nDot)
            For Each sReserved As String In ReservedNames
                If String.Equals(sStem.Trim(), sReserved, StringComparison.OrdinalIgnoreCase) Then Return False
            Next
            Return True
        End Function

    End Module

End Namespace
