''' <summary>
''' Manages Windows user accounts and groups through the NetApi32 network management functions and
''' the WinNT and LDAP directory providers. Strings for the Net* calls are encoded as
''' null-terminated UTF-16 byte arrays and passed by reference to element 0, which gives the native
''' side the address of the text. Results come back as integer status codes, with 0 treated as
''' success. EnumerateUsers picks the COM GetObject route or the DirectoryServices route from a
''' registry value. AddUser and GetPrimaryDCName copy strings into or out of buffers owned by the
''' network API with the lstrcpyW aliases, then free those buffers.
''' </summary>
Module modUsers
    Public Structure TUser0
        Dim ptrName As Integer
    End Structure

    ''' <summary>
    ''' Field order must match USER_INFO_1, which NetUserAdd reads by position; the ptr fields hold
    ''' addresses of strings in buffers from NetAPIBufferAllocate.
    ''' </summary>
    Public Structure TUser1
        Dim ptrName As Integer
        Dim ptrPassword As Integer
        Dim dwPasswordAge As Integer
        Dim dwPriv As Integer
        Dim ptrHomeDir As Integer
        Dim ptrComment As Integer
        Dim dwflags As Integer
        Dim ptrScriptPath As Integer
    End Structure

    ''' <summary>
    ''' DCNPtr receives an API-owned buffer that the caller frees with NetAPIBufferFree, as
    ''' GetPrimaryDCName does.
    ''' </summary>
    Public Declare Function NetGetDCName Lib "netapi32.dll" (ByRef ServerName As Byte, ByRef DomainName As Byte, ByRef DCNPtr As Integer) As Integer
    Public Declare Function NetUserDel Lib "netapi32.dll" (ByRef ServerName As Byte, ByRef UserName As Byte) As Integer
    Public Declare Function NetGroupAddUser Lib "netapi32.dll" (ByRef ServerName As Byte, ByRef GroupName As Byte, ByRef UserName As Byte) As Integer
    Public Declare Function NetGroupDelUser Lib "netapi32.dll" (ByRef ServerName As Byte, ByRef GroupName As Byte, ByRef UserName As Byte) As Integer

    ''' <summary>
    ''' The level argument must be 1 so the API reads buffer with the TUser1 layout.
    ''' </summary>
    Public Declare Function NetUserAdd1 Lib "netapi32.dll" Alias "NetUserAdd" (ByRef ServerName As Byte, ByVal level As Integer, ByRef buffer As TUser1, ByRef ParmError As Integer) As Integer
    ''' <summary>
    ''' The enumeration calls return an API-owned buffer address in buffer and page through results
    ''' with resumehandle; each buffer must be freed with NetAPIBufferFree.
    ''' </summary>
    Public Declare Function NetUserEnum0 Lib "netapi32.dll" Alias "NetUserEnum" (ByRef ServerName As Byte, ByVal level As Integer, ByVal lFilter As Integer, ByRef buffer As Integer, ByVal prefmaxlen As Integer, ByRef EntriesRead As Integer, ByRef TotalEntries As Integer, ByRef resumehandle As Integer) As Integer
    Public Declare Function NetGroupEnumUsers0 Lib "netapi32.dll" Alias "NetGroupGetUsers" (ByRef ServerName As Byte, ByRef GroupName As Byte, ByVal level As Integer, ByRef buffer As Integer, ByVal prefmaxlen As Integer, ByRef EntriesRead As Integer, ByRef TotalEntries As Integer, ByRef resumehandle As Integer) As Integer
    Public Declare Function NetGroupEnum0 Lib "netapi32.dll" Alias "NetGroupEnum" (ByRef ServerName As Byte, ByVal level As Integer, ByRef buffer As Integer, ByVal prefmaxlen As Integer, ByRef EntriesRead As Integer, ByRef TotalEntries As Integer, ByRef resumehandle As Integer) As Integer
    Public Declare Function NetUserGetGroups0 Lib "netapi32.dll" Alias "NetUserGetGroups" (ByRef ServerName As Byte, ByRef UserName As Byte, ByVal level As Integer, ByRef buffer As Integer, ByVal prefmaxlen As Integer, ByRef EntriesRead As Integer, ByRef TotalEntries As Integer) As Integer
    Public Declare Function NetAPIBufferFree Lib "netapi32.dll" Alias "NetApiBufferFree" (ByVal Ptr As Integer) As Integer
    Public Declare Function NetAPIBufferAllocate Lib "netapi32.dll" Alias "NetApiBufferAllocate" (ByVal ByteCount As Integer, ByRef Ptr As Integer) As Integer
    ''' <summary>
    ''' PtrToStr and StrToPtr are both lstrcpyW and differ only in which side is a raw address; the
    ''' destination must have room for the text plus its terminating null.
    ''' </summary>
    Public Declare Function PtrToStr Lib "kernel32" Alias "lstrcpyW" (ByRef RetVal As Byte, ByVal Ptr As Integer) As Integer
    Public Declare Function StrToPtr Lib "kernel32" Alias "lstrcpyW" (ByVal Ptr As Integer, ByRef Source As Byte) As Integer
    ''' <summary>
    ''' lstrcpynW copies at most nCharCount UTF-16 units, including the terminating null, into the
    ''' Integer's storage.
    ''' </summary>
    Public Declare Function PtrToInt Lib "kernel32" Alias "lstrcpynW" (ByRef RetVal As Integer, ByVal Ptr As Integer, ByVal nCharCount As Integer) As Integer
    Public Declare Function StrLen Lib "kernel32" Alias "lstrlenW" (ByVal Ptr As Integer) As Integer
    Public Declare Function NetServerEnum Lib "netapi32.dll" (ByVal ServerName As String, ByVal level As Integer, ByRef buffer As Integer, ByVal prefmaxlen As Integer, ByRef EntriesRead As Integer, ByRef TotalEntries As Integer, ByVal servertype As Integer, ByVal Domain As String, ByRef resumehandle As Integer) As Integer
    ''' <summary>
    ''' Privilege levels fit in the low two bits covered by USER_PRIV_MASK; the UF_ values are bit
    ''' flags OR-ed into dwflags, as AddUser does.
    ''' </summary>
    Private Const USER_PRIV_MASK As Integer = &H3
    Private Const USER_PRIV_GUEST As Integer = &H0
    Private Const USER_PRIV_USER As Integer = &H1
    Private Const USER_PRIV_ADMIN As Integer = &H2
    Private Const UF_SCRIPT As Integer = &H1
    Private Const UF_ACCOUNTDISABLE As Integer = &H2
    Private Const UF_HOMEDIR_REQUIRED As Integer = &H8
    Private Const UF_LOCKOUT As Integer = &H10
    Private Const UF_PASSWD_NOTREQD As Integer = &H20
    Private Const UF_PASSWD_CANT_CHANGE As Integer = &H40
    Private Const UF_NORMAL_ACCOUNT As Integer = &H200
    Public Const SV_TYPE_SERVER As Integer = 2
    ''' <summary>
    ''' -1 sets every bit, so every server type matches the servertype filter.
    ''' </summary>
    Public Const SV_TYPE_ALL As Integer = -1
    Public Structure MungeInt
        Dim XLo As Short
        Dim XHi As Short
        Dim Dummy As Short
    End Structure
    Public Structure SERVER_INFO_101
        Dim dwPlatformId As Integer
        Dim lpszServerName As Integer
        Dim dwVersionMajor As Integer
        Dim dwVersionMinor As Integer
        Dim dwType As Integer
        Dim lpszComment As Integer
    End Structure
    ''' <summary>
    ''' Six 4-byte fields in SERVER_INFO_101 give 6 × 4 = 24 bytes per record.
    ''' </summary>
    Public Const SIZE_SI_101 As Short = 24
    Public Structure MungeLong
        Dim X As Integer
        Dim Dummy As Short
    End Structure
    ''' <summary>
    ''' Value for NetUserEnum's lFilter argument that limits the listing to normal accounts.
    ''' </summary>
    Const FILTER_NORMAL_ACCOUNT As Integer = 2
    Public Const LOGON32_LOGON_INTERACTIVE As Integer = 2
    Public Const LOGON32_LOGON_NETWORK As Integer = 3
    Public Const LOGON32_LOGON_NETWORK_CLEARTEXT As Integer = 8
    Public Const LOGON32_PROVIDER_DEFAULT As Integer = 0
    Public Const LOGON32_PROVIDER_WINNT50 As Integer = 3
    Public Const LOGON32_PROVIDER_WINNT40 As Integer = 2
    Public Const LOGON32_PROVIDER_WINNT35 As Integer = 1
    ''' <summary>
    ''' LogonUserA is the ANSI entry point, matching the String parameters; phToken receives the
    ''' handle that ImpersonateLoggedOnUser takes, and RevertToSelf ends the impersonation.
    ''' </summary>
    Public Declare Function LogonUser Lib "Advapi32" Alias "LogonUserA" (ByVal lpszUsername As String, ByVal lpszDomain As String, ByVal lpszPassword As String, ByVal dwLogonType As Integer, ByVal dwLogonProvider As Integer, ByRef phToken As Integer) As Integer
    Public Declare Function ImpersonateLoggedOnUser Lib "advapi32.dll" (ByVal hToken As Integer) As Integer
    Public Declare Function RevertToSelf Lib "advapi32.dll" () As Integer
    ''' <summary>
    ''' The buffer is 1000 asterisks, so the only null is the one the copy writes; the result is cut
    ''' just before it, so "bob" followed by null and asterisks gives "bob".
    ''' </summary>
    Function PointerToString(ByRef lpszString As Integer) As String
        Dim strItem As String
        Dim msiLen As Integer
        'prepare a string buffer; it is filled by the API call
        strItem = New String(CType("*", Char), 1000)
        'copy the string
        msiLen = lstrcpyW(strItem, lpszString)

        'test and trim
        PointerToString = Left(strItem, InStr(strItem, vbNullChar) - 1)
    End Function
    ''' <summary>
    ''' Each name gets a trailing null before encoding, so the byte array is a complete wide C
    ''' string; the API status is returned unchanged.
    ''' </summary>
    Function AddUserToGroup(ByVal SName As String, ByVal GName As String, ByVal UName As String) As Integer
        Dim i As Integer
        Dim GroupName() As Byte
        Dim ServerName() As Byte
        Dim UserName() As Byte
        ServerName = System.Text.Encoding.Unicode.GetBytes(SName & vbNullChar)
        GroupName = System.Text.Encoding.Unicode.GetBytes(GName & vbNullChar)
        UserName = System.Text.Encoding.Unicode.GetBytes(UName & vbNullChar)
        i = NetGroupAddUser(ServerName(0), GroupName(0), UserName(0))
        AddUserToGroup = i
    End Function
    ''' <summary>
    ''' Same encoding as AddUserToGroup; returns the NetUserDel status code.
    ''' </summary>
    Function DelUser(ByVal SName As String, ByVal UName As String) As Integer
        Dim i As Integer
        Dim ServerName() As Byte
        Dim UserName() As Byte
        UserName = System.Text.Encoding.Unicode.GetBytes(UName & vbNullChar)
        ServerName = System.Text.Encoding.Unicode.GetBytes(SName & vbNullChar)
        i = NetUserDel(ServerName(0), UserName(0))
        DelUser = i
    End Function
    ''' <summary>
    ''' Mirror of AddUserToGroup, returning the NetGroupDelUser status.
    ''' </summary>
    Function DelUserFromGroup(ByVal SName As String, ByVal GName As String, ByVal UName As String) As Integer
        Dim i As Integer
        Dim GroupName() As Byte
        Dim ServerName() As Byte
        Dim UserName() As Byte
        ServerName = System.Text.Encoding.Unicode.GetBytes(SName & vbNullChar)
        GroupName = System.Text.Encoding.Unicode.GetBytes(GName & vbNullChar)
        UserName = System.Text.Encoding.Unicode.GetBytes(UName & vbNullChar)
        i = NetGroupDelUser(ServerName(0), GroupName(0), UserName(0))
        DelUserFromGroup = i
    End Function

    ''' <summary>
    ''' Binds first with the ",domain" suffix so the name resolves as a domain; on failure it clears
    ''' the error and retries the plain WinNT path. The retry runs only when nothing has been
    ''' counted yet. Accounts named Administrator or Admin are skipped, and lUserCount counts only
    ''' the names actually added.
    ''' </summary>
    Private Sub WMI_EnumerateUsers(ByVal sDomain As String, ByVal asUsers As List(Of String), ByRef lUserCount As Integer)
        On Error Resume Next
        Dim oDomain As Object
        Dim oUser As Object

        oDomain = GetObject("WinNT://" & sDomain & ",domain")
        ' Under On Error Resume Next a failed bind raises nothing, so Err.Number must be read
        ' right after GetObject.
        If Err.Number = 0 Then
            oDomain.Filter = New Object() {"User"}
            For Each oUser In oDomain
                If oUser.Name <> "Administrator" And oUser.Name <> "Admin" Then
                    asUsers.Add(oUser.Name)
                    lUserCount += 1
                End If
            Next
        Else
            Err.Clear()
            If lUserCount = 0 Then
                oDomain = GetObject("WinNT://" & sDomain)
                oDomain.Filter = New Object() {"User"}
                For Each oUser In oDomain
                    If oUser.Name <> "Administrator" And oUser.Name <> "Admin" Then
                        asUsers.Add(oUser.Name)
                        lUserCount += 1
                    End If
                Next
            End If
        End If
    End Sub
    Function WMI_EnumerateUsers(ByVal SName As String, ByVal GName As String) As List(Of String)
        On Error Resume Next
        Dim asUsers As New List(Of String)
        Dim lUserCount As Integer = 0
        Dim sDomain As String
        Dim oGroup As Object
        Dim oUser As Object
        Dim LDAPUser As String
        Dim sAccountName As String

        ' A UNC-style server name loses its leading backslashes, so "\\SRV01" becomes "SRV01".
        If Left(SName, 2) = "\\" Then
            sDomain = Mid(SName, 3)
        Else
            sDomain = SName
        End If

        WMI_EnumerateUsers(sDomain, asUsers, lUserCount)

        'Attempt an LDAP read if DOMAIN format
        If lUserCount = 0 Then
            ' The LDAP fallback runs only for distinguished names such as "DC=corp,DC=local" and
            ' reads the users container under that name.
            If sDomain.StartsWith("DC=") Then
                LDAPUser = ""
                oGroup = GetObject("LDAP://cn=users," & sDomain)
                oGroup.Filter = New Object() {"User"}
                For Each oUser In oGroup
                    sAccountName = oUser.sAMAccountName
                    LDAPUser = ""
                    ' Any "CN=" text is removed from the account name; empty results and the two
                    ' admin names are skipped.
                    LDAPUser = sAccountName.Replace("CN=", "")
                    If LDAPUser.Length > 0 And LDAPUser <> "Administrator" And LDAPUser <> "Admin" Then
                        asUsers.Add(LDAPUser)
                        lUserCount += 1
                    End If
                Next
            End If
        End If

        ' The warning box appears when no user was found, but the empty list is still returned.
        If lUserCount = 0 Then
            MsgBox("Could not retrieve user list for domain " & sDomain, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Warning")
        End If
        WMI_EnumerateUsers = asUsers
        Exit Function
        On Error Resume Next
    End Function

    ''' <summary>
    ''' Walks every child of the WinNT path and keeps the first Name value of each User entry; each
    ''' child is disposed after inspection and the root at the end. Unlike the COM route, it does
    ''' not skip the admin accounts.
    ''' </summary>
    Function LM_EnumerateUsers(ByVal Domain As String, ByVal Group As String) As List(Of String)
        Dim users As New List(Of String)
        Dim folder As New DirectoryServices.DirectoryEntry("WinNT://" & Domain)
        Dim propType As DirectoryServices.PropertyValueCollection
        Dim child As DirectoryServices.DirectoryEntry


        For Each child In folder.Children
            If child.SchemaClassName = "User" Then
                propType = child.Properties("Name")
                If Not propType Is Nothing And propType.Count > 0 Then
                    users.Add(propType(0).ToString())
                End If
            End If
            child.Dispose()
        Next
        folder.Dispose()

        Return users
    End Function
    Function EnumerateUsers(ByVal SName As String, ByVal GName As String) As List(Of String)
        ' Registry value 0, which is also the default, selects the COM route; any other value
        ' selects DirectoryServices.
        If RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia", "User Import Source", 0L, "") = 0 Then
            Return WMI_EnumerateUsers(SName, GName)
        Else
            Return LM_EnumerateUsers(SName, GName)
        End If
    End Function

    ''' <summary>
    ''' Returns the empty string for any nonzero status from NetGetDCName.
    ''' </summary>
    Public Function GetPrimaryDCName(ByVal MName As String, ByVal DName As String) As String
        Dim MachineName() As Byte
        Dim DomainName() As Byte
        Dim DCNPtr As Integer
        ' Dim ByteArray(100) makes 101 bytes, room for 50 UTF-16 units.
        Dim ByteArray(100) As Byte
        Dim nRet As Integer
        Dim DCName As String

        MachineName = System.Text.Encoding.Unicode.GetBytes(MName & vbNullChar)
        DomainName = System.Text.Encoding.Unicode.GetBytes(DName & vbNullChar)

        nRet = NetGetDCName(MachineName(0), DomainName(0), DCNPtr)
        If nRet <> 0 Then
            Return ""
        End If
        'Translate the pointer to the string in memory
        nRet = PtrToStr(ByteArray(0), DCNPtr)
        'Free the buffer that windows allocated

        nRet = modUsers.NetAPIBufferFree(DCNPtr)

        'Take our byte array and turn it into a string we can use
        DCName = System.Text.Encoding.Unicode.GetString(ByteArray)
        ' The whole array is decoded, then only the text before the first null is kept, dropping
        ' the terminator and unused zero bytes.
        DCName = DCName.Split(ChrW(0))(0)

        'Return the string
        Return DCName
    End Function
    ''' <summary>
    ''' Names and password are encoded, copied into API buffers sized by byte count (UBound + 1, so
    ''' "bob" plus a null is 8 bytes), and placed in a level-1 record for NetUserAdd. Param receives
    ''' the index of the field the API rejected, and the NetUserAdd status is returned.
    ''' </summary>
    Function AddUser(ByVal SName As String, ByVal UName As String, ByVal PWD As String) As Integer
        Dim i As Integer
        Dim Param As Integer
        Dim User As TUser1
        Dim ServerName() As Byte
        Dim UserName() As Byte
        Dim Password() As Byte
        Dim pName As Integer
        Dim pPwd As Integer
        Dim pRet As Integer

        ServerName = System.Text.Encoding.Unicode.GetBytes(SName & vbNullChar)
        UserName = System.Text.Encoding.Unicode.GetBytes(UName & vbNullChar)
        Password = System.Text.Encoding.Unicode.GetBytes(PWD & vbNullChar)

        pRet = NetAPIBufferAllocate(UBound(UserName) + 1, pName)
        pRet = NetAPIBufferAllocate(UBound(Password) + 1, pPwd)
        pRet = StrToPtr(pName, UserName(0))
        pRet = StrToPtr(pPwd, Password(0))

        With User
            .ptrName = pName
            .ptrPassword = pPwd
            .dwPasswordAge = 3
            .dwPriv = USER_PRIV_USER
            .ptrHomeDir = 0
            .ptrComment = 0
            ' Creates an ordinary account with user privilege and UF_SCRIPT set, with no home
            ' directory, comment or script path.
            .dwflags = UF_NORMAL_ACCOUNT Or UF_SCRIPT
            .ptrScriptPath = 0
        End With

        i = NetUserAdd1(ServerName(0), 1, User, Param)

        AddUser = i

        ' Both buffers are freed after the call whatever status it returned; the status has
        ' already been assigned to AddUser.
        pRet = NetAPIBufferFree(pName)
        pRet = NetAPIBufferFree(pPwd)

    End Function

End Module
