' Creates, deletes and checks for Windows disk shares through WMI's Win32_Share class. Each server
' name becomes a root\cimv2 scope stored in the shared Share.StaticScope before the static Share
' calls run, so ShareExists queries whichever server an earlier AddShare or DeleteShare call set.
Imports System.Management
Imports ROOT.CIMV2.Win32

Module modCluster
  Private Function GetServerScope(ByVal Server As String) As ManagementScope
        ' Prefixes the UNC marker once, so "srv01" gives "\\srv01\root\cimv2".
        If Not Server.StartsWith("\\") Then Server = Server.Insert(0, "\\")
        GetServerScope = New ManagementScope(String.Format("{0}\root\cimv2", Server))
    End Function

    Private Function EscapeWql(ByVal Value As String) As String
        If Value Is Nothing Then Return Value
        ' Backslashes are doubled before quotes are escaped, so a"b becomes a\"b rather than
        ' a\\"b.
        Return Value.Replace("\", "\\").Replace("""", "\""")
    End Function

    Public Function AddShare(ByVal xi_strServerName As String, ByVal xi_strShareName As String, ByVal xi_strPath As String, ByVal xi_strRemark As String) As Integer
        'If the path ends with a backslash this will be escaped and the closing double-quotes will be put into the path
        'Share type 0 (0x0) = Disk Drive

        Dim strPath As String
        strPath = xi_strPath

        ' Drops one trailing separator: "D:\Data\" becomes "D:\Data".
        If xi_strPath.EndsWith("\") Or xi_strPath.EndsWith("/") Then strPath = xi_strPath.Substring(0, xi_strPath.Length - 1)

        Share.StaticScope = GetServerScope(xi_strServerName)
        ' Returns the WMI Create code as an Integer, where 0 means success.
        AddShare = CInt(Share.Create(Nothing, xi_strRemark, _
         0UI, xi_strShareName, _
         String.Empty, strPath, _
         0UI))
    End Function


    Public Sub DeleteShare(ByVal Server As String, ByVal ShareName As String)
        Share.StaticScope = GetServerScope(Server)
        ' Deletes every share with that name, or none if nothing matches.
        For Each shareItem As Share In Share.GetInstances(String.Format("Name = ""{0}""", EscapeWql(ShareName)))
            shareItem.Delete()
        Next
    End Sub


    Public Function ConfigureController(ByVal ServerName As String, ByVal ShareName As String, ByVal SharePath As String, ByVal ShareComment As String) As Integer
        Dim retVal As Integer

        retVal = AddShare(ServerName, ShareName, SharePath, ShareComment)

        ConfigureController = retVal

    End Function

    Public Function ShareExists(ByVal ShareName) As Boolean
        Return (Share.GetInstances(String.Format("Name = ""{0}""", EscapeWql(CStr(ShareName)))).Count > 0)
    End Function

End Module
