''' <summary>
''' Wraps the ANSI Win32 registry API and the RegistryAccess helpers to read and write product
''' settings. Numeric reads check RegistryAccess.SettingsCache first. On a miss they read the
''' registry and store the result as text for later calls. Writes choose a route by host: a remote
''' host goes through SystemOption's remote setters, and a local one goes through RegistryAccess
''' under HKEY_LOCAL_MACHINE. GetHKCRRegistryString calls the declared API directly, querying once
''' to size its buffer and again to fetch the data.
''' </summary>
Module modRegistry
#Region "Windows API"
    Private Const REG_SZ As Short = 1
    Private Const REG_EXPAND_SZ As Short = 2
    Private Const REG_DWORD As Short = 4
    Private Const REG_OPTION_NON_VOLATILE As Short = 0
    Private Const READ_CONTROL As Integer = &H20000
    Private Const KEY_QUERY_VALUE As Integer = &H1
    Private Const KEY_SET_VALUE As Integer = &H2
    Private Const KEY_CREATE_SUB_KEY As Integer = &H4
    Private Const KEY_ENUMERATE_SUB_KEYS As Integer = &H8
    Private Const KEY_NOTIFY As Integer = &H10
    Private Const KEY_CREATE_LINK As Integer = &H20
    ''' <summary>
    ''' The And Not terms only clear bits the Or terms never set. KEY_READ is therefore &amp;H20000
    ''' Or &amp;H1 Or &amp;H8 Or &amp;H10 = &amp;H20019, the mask GetHKCRRegistryString passes to
    ''' RegOpenKeyEx.
    ''' </summary>
    Private Const KEY_READ As Double = (READ_CONTROL Or KEY_QUERY_VALUE Or KEY_ENUMERATE_SUB_KEYS _
                Or KEY_NOTIFY) And (Not KEY_CREATE_SUB_KEY) And (Not KEY_CREATE_LINK)
    ''' <summary>
    ''' This likewise reduces to &amp;H20000 Or &amp;H2 Or &amp;H4 = &amp;H20006: set values and
    ''' create subkeys, with no query rights.
    ''' </summary>
    Private Const KEY_WRITE As Single = (READ_CONTROL Or KEY_SET_VALUE Or KEY_CREATE_SUB_KEY) _
                And (Not KEY_QUERY_VALUE) And (Not KEY_ENUMERATE_SUB_KEYS) And (Not KEY_NOTIFY) _
                And (Not KEY_CREATE_LINK)
    Private Const KEY_EXECUTE As Double = _
                KEY_READ
    ''' <summary>
    ''' This is every key right above plus READ_CONTROL: &amp;H20000 Or &amp;H3F = &amp;H2003F.
    ''' </summary>
    Private Const KEY_ALL_ACCESS As Double = (READ_CONTROL Or KEY_QUERY_VALUE Or KEY_SET_VALUE Or _
                KEY_CREATE_SUB_KEY Or KEY_ENUMERATE_SUB_KEYS Or KEY_NOTIFY Or KEY_CREATE_LINK)
    Private Structure SECURITY_ATTRIBUTES
        Dim nLength As Integer
        Dim lpSecurityDescriptor As Integer
        Dim bInheritHandle As Boolean
    End Structure

#End Region


    Public Const BUFFER_SIZE As Integer = 255

#Region "Windows API"
    ''Registry/Enumeration
    Public Declare Function RegEnumKeyEx Lib "advapi32.dll" Alias "RegEnumKeyExA" (ByVal hKey As Integer, ByVal dwIndex As Integer, ByVal lpName As String, ByRef lpcbName As Integer, ByVal lpReserved As Integer, ByVal lpClass As String, ByRef lpcbClass As Integer, ByRef lpftLastWriteTime As Integer) As Integer
    Public Declare Function RegEnumValue Lib "advapi32.dll" Alias "RegEnumValueA" (ByVal hKey As Integer, ByVal dwIndex As Integer, ByVal lpValueName As String, ByRef lpcbValueName As Integer, ByVal lpReserved As Integer, ByRef lpType As Integer, ByRef lpData As Integer, ByRef lpcbData As Integer) As Integer
    Private Declare Function GetComputerName Lib "kernel32" Alias "GetComputerNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer
    ''' <summary>
    ''' These are the predefined root handles. Only HKEY_LOCAL_MACHINE is public, and it is the root
    ''' the local setters below write under.
    ''' </summary>
    Private Const HKEY_CLASSES_ROOT As Integer = &H80000000

    Private Const HKEY_CURRENT_USER As Integer = &H80000001
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Private Const HKEY_USERS As Integer = &H80000003
    Private Const HKEY_PERFORMANCE_DATA As Integer = &H80000004
    Private Const ERROR_NONE As Short = 0
    Private Const ERROR_BADKEY As Short = 2
    Private Const ERROR_ACCESS_DENIED As Short = 8
    Private Const ERROR_SUCCESS As Short = 0
    Private Const S_OK As Short = 0
    Private Declare Function RegOpenKeyEx Lib "advapi32.dll" Alias "RegOpenKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
    ''' <summary>
    ''' Three Declare names bind the same RegQueryValueExA entry point with different lpData
    ''' marshalling. The NULL form passes a zero pointer so lpcbData only receives the needed byte
    ''' count. The String form fills a caller-sized buffer, and the Long form receives a DWORD.
    ''' </summary>
    Private Declare Function RegQueryValueExNULL Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As Integer, ByRef lpcbData As Integer) As Integer
    Private Declare Function RegQueryValueExString Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As String, ByRef lpcbData As Integer) As Integer
    Private Declare Function RegQueryValueExLong Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByRef lpData As Integer, ByRef lpcbData As Integer) As Integer
    Private Declare Function RegCloseKey Lib "advapi32.dll" (ByVal hKey As Integer) As Integer
    Private Declare Function RegCreateKeyEx Lib "Advapi32" Alias "RegCreateKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal Reserved As Integer, ByVal lpClass As String, ByVal dwOptions As Integer, ByVal samDesired As Integer, ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES, ByRef phkResult As Integer, ByRef lpdwDisposition As Integer) As Integer
    Private Declare Function RegQueryValueEx Lib "Advapi32" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As String, ByRef lpcbData As Integer) As Integer
    Private Declare Function RegSetValueEx Lib "Advapi32" Alias "RegSetValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByVal lpData As String, ByVal cbData As Integer) As Integer
    Private Declare Function RegSetValueExLong Lib "advapi32.dll" Alias "RegSetValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByRef lpValue As Integer, ByVal cbData As Integer) As Integer
    'End Registry/Enumeration
    Public Declare Function RegDeleteKey Lib "advapi32.dll" Alias "RegDeleteKeyA" (ByVal hKey As Integer, ByVal lpSubKey As String) As Integer
    Public Declare Function RegDeleteValue Lib "advapi32.dll" Alias "RegDeleteValueA" (ByVal hKey As Integer, ByVal lpValueName As String) As Integer
#End Region
    ''' <summary>
    ''' Values are cached as strings keyed by key name, value name and host, and a hit is parsed
    ''' back with CInt. For example, a first call that reads 5 stores "5", and later calls with the
    ''' same three arguments return 5 without touching the registry.
    ''' </summary>
    Public Function GetCachedRegistryLong(ByVal sKeyName As String, ByVal sValueName As String, Optional ByRef lDefault As Integer = 0, Optional ByRef sHost As String = "") As Integer
        Dim sValue As String = Nothing ', The Value

        If RegistryAccess.SettingsCache.TryGet(sValue, sKeyName, sValueName, sHost) Then
            ' found in the cache - return that value
            GetCachedRegistryLong = CInt(sValue)
        Else
            'GetRegistryLong returns sane values for remote machines.
            GetCachedRegistryLong = RegistryAccess.GetRegistryLong(sKeyName, sValueName, lDefault, sHost)
            ' Whatever GetRegistryLong returned is cached, so a later call with a different
            ' lDefault still gets the cached number.
            RegistryAccess.SettingsCache.AddValue(GetCachedRegistryLong.ToString, sKeyName, sValueName, sHost)
        End If
    End Function

    Public Sub SetRegistryLong(ByVal sPath As String, ByVal sKey As String, ByVal Value As Integer, Optional ByRef sHost As String = "")
        ' A return of 0 counts as failure and is reported only with a message box; the caller gets
        ' no error back.
        If RegistryAccess.HostIsRemote(sHost) Then
            Dim lRet As Integer = SystemOption.SetRemoteRegistryWord(sHost, sPath, sKey, Value)
            If lRet = 0 Then
                MessageBox.Show("Error setting remote values", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' Local writes go under HKEY_LOCAL_MACHINE whatever sPath names.
            RegistryAccess.SetRegistryLong(sPath, sKey, Value, HKEY_LOCAL_MACHINE)
        End If

    End Sub
    Public Sub SetRegistryString(ByVal sPath As String, ByVal sKey As String, ByVal sValue As String, Optional ByRef sHost As String = "")

        If RegistryAccess.HostIsRemote(sHost) Then
            Dim lRet As Integer = SystemOption.SetRemoteRegistryString(sHost, sPath, sKey, sValue)
            If lRet = 0 Then

                MessageBox.Show("Error setting remote values", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            RegistryAccess.SetRegistryString(sPath, sKey, sValue, HKEY_LOCAL_MACHINE)
        End If
    End Sub


    Public Function GetHKCRRegistryString(ByVal sKeyName As String, ByVal szValueName As String) As String

        Dim r As Integer
        Dim hKey As Integer
        Dim szBuffer As String
        Dim lSize As Integer
        Dim lResultType As Integer


        On Error Resume Next
        r = RegOpenKeyEx(HKEY_CLASSES_ROOT, sKeyName, 0, KEY_READ, hKey)
        ' The first query passes no buffer, so lSize receives the value's byte count, including
        ' its terminating null.
        r = RegQueryValueExNULL(hKey, szValueName, 0, lResultType, 0, lSize)
        szBuffer = New String(vbNullChar, lSize)
        r = RegQueryValueExString(hKey, szValueName, 0, lResultType, szBuffer, lSize)
        ' Subtracting 1 drops that terminating null. If the key or value is absent, lSize stays 0
        ' and Left raises an error on length -1. On Error Resume Next skips that error, and the
        ' function returns Nothing.
        GetHKCRRegistryString = Left(szBuffer, lSize - 1)
        RegCloseKey(hKey)
        Exit Function

    End Function


End Module
