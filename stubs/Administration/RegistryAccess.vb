' Stand-in for the mail server's administration library (CylaTia.Administration): registry access.
' Reads and writes HKLM\<key path> of the local machine through Microsoft.Win32.Registry. The server's keys
' are in the 32-bit view (SOFTWARE\Wow6432Node\CylaTia\CylaTia); the installer links SOFTWARE\CylaTia to them.
' A remote host is not to be had: reads for another host give the default, writes fail.
Imports Microsoft.Win32

Namespace CylaTia.Administration

    Public Module RegistryAccess

        Private Const HKEY_LOCAL_MACHINE As Integer = &H80000002
        Private Const REG_SZ As Integer = 1
        Private Const REG_DWORD As Integer = 4

        Private _SettingsCache As New RegistrySettingsCache

        ''' <summary>
        ''' Held while a key is open. Mono's file-backed registry drops a key's values for every holder
        ''' when one of two threads holding the same key closes it (the Windows registry does not), so
        ''' opening, using and closing a key is one step; CylaTiaRegistry takes the same lock.
        ''' </summary>
        Private ReadOnly KeyLock As Object = GetType(RegistryKey)

        ''' <summary>
        ''' Read-through cache of registry values, keyed by key path, value name and host. Writes
        ''' made through this module drop the cached copy of the value they change.
        ''' </summary>
        Public ReadOnly Property SettingsCache As RegistrySettingsCache
            Get
                Return _SettingsCache
            End Get
        End Property

        Public Function HostIsRemote(ByVal host As String) As Boolean
            If String.IsNullOrEmpty(host) Then Return False
            Dim h As String = host.Trim().ToLowerInvariant()
            If h.Length = 0 Then Return False
            If h = "localhost" OrElse h = "127.0.0.1" OrElse h = "." OrElse h = "::1" OrElse
               h = Environment.MachineName.ToLowerInvariant() Then Return False
            Try
                Return h <> Net.Dns.GetHostName().ToLowerInvariant()
            Catch ex As Net.Sockets.SocketException
                Return True
            End Try
        End Function

        Private Function OpenKey(ByVal hive As Integer, ByVal keyPath As String, ByVal writable As Boolean) As RegistryKey
            Dim root As RegistryKey = HiveKey(hive)
            If root Is Nothing Then Return Nothing
            If writable Then Return root.CreateSubKey(keyPath)
            Return root.OpenSubKey(keyPath, False)
        End Function

        Private Function HiveKey(ByVal hive As Integer) As RegistryKey
            Select Case hive
                Case HKEY_LOCAL_MACHINE : Return Registry.LocalMachine
                Case &H80000001 : Return Registry.CurrentUser
                Case &H80000000 : Return Registry.ClassesRoot
                Case &H80000003 : Return Registry.Users
                Case Else : Return Nothing
            End Select
        End Function

        Private Function ReadValue(ByVal keyPath As String, ByVal valueName As String, ByVal host As String) As Object
            If HostIsRemote(host) Then Return Nothing
            SyncLock KeyLock
                Using key As RegistryKey = OpenKey(HKEY_LOCAL_MACHINE, keyPath, False)
                    If key Is Nothing Then Return Nothing
                    Return key.GetValue(valueName)
                End Using
            End SyncLock
        End Function

        Public Function GetRegistryString(ByVal keyPath As String, ByVal valueName As String, ByVal defaultValue As String, Optional ByVal host As String = "") As String
            Dim value As Object = ReadValue(keyPath, valueName, host)
            If value Is Nothing Then Return defaultValue
            If TypeOf value Is String() Then Return String.Join(vbCrLf, DirectCast(value, String()))
            Return CStr(value)
        End Function

        Public Function GetRegistryLong(ByVal keyPath As String, ByVal valueName As String, ByVal defaultValue As Integer, Optional ByVal host As String = "") As Integer
            Dim value As Object = ReadValue(keyPath, valueName, host)
            If value Is Nothing Then Return defaultValue
            If TypeOf value Is Integer Then Return CInt(value)
            If TypeOf value Is Long Then
                Dim wide As Long = CLng(value)
                If wide >= Integer.MinValue AndAlso wide <= Integer.MaxValue Then Return CInt(wide)
                Return defaultValue
            End If
            Dim result As Integer
            If Integer.TryParse(CStr(value).Trim(), result) Then Return result
            Return defaultValue
        End Function

        Public Sub SetRegistryString(ByVal keyPath As String, ByVal valueName As String, ByVal value As String, Optional ByVal hive As Integer = HKEY_LOCAL_MACHINE)
            SyncLock KeyLock
                Using key As RegistryKey = OpenKey(hive, keyPath, True)
                    key.SetValue(valueName, If(value, ""), RegistryValueKind.String)
                End Using
            End SyncLock
            _SettingsCache.Forget(keyPath, valueName)
        End Sub

        Public Sub SetRegistryLong(ByVal keyPath As String, ByVal valueName As String, ByVal value As Integer, Optional ByVal hive As Integer = HKEY_LOCAL_MACHINE)
            SyncLock KeyLock
                Using key As RegistryKey = OpenKey(hive, keyPath, True)
                    key.SetValue(valueName, value, RegistryValueKind.DWord)
                End Using
            End SyncLock
            _SettingsCache.Forget(keyPath, valueName)
        End Sub

        ''' <summary>
        ''' Deletes one value. A missing key or value is not an error.
        ''' </summary>
        Public Sub DeleteRegistryValue(ByVal keyPath As String, ByVal valueName As String, Optional ByVal hive As Integer = HKEY_LOCAL_MACHINE)
            Dim root As RegistryKey = HiveKey(hive)
            If root Is Nothing Then Exit Sub
            SyncLock KeyLock
                Using key As RegistryKey = root.OpenSubKey(keyPath, True)
                    If key IsNot Nothing Then key.DeleteValue(valueName, False)
                End Using
            End SyncLock
            _SettingsCache.Forget(keyPath, valueName)
        End Sub

        ''' <summary>
        ''' Writes a value, creating the key when it is missing. valueType is the registry type
        ''' code: 1 (REG_SZ) stores text, 4 (REG_DWORD) stores the number the text holds. Returns
        ''' False when the hive is unknown, the type is not one of these, or the write fails.
        ''' </summary>
        Public Function UpdateKey(ByVal hive As Integer, ByVal keyPath As String, ByVal valueName As String, ByVal value As String, ByVal valueType As Integer) As Boolean
            Try
                If HiveKey(hive) Is Nothing Then Return False
                Select Case valueType
                    Case REG_SZ
                        SetRegistryString(keyPath, valueName, value, hive)
                    Case REG_DWORD
                        Dim number As Integer
                        If Not Integer.TryParse(If(value, "").Trim(), number) Then Return False
                        SetRegistryLong(keyPath, valueName, number, hive)
                    Case Else
                        Return False
                End Select
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Module

    ''' <summary>
    ''' Values read from the registry, held by (key path, value name, host); names compare without
    ''' regard to case, as registry names do.
    ''' </summary>
    Public Class RegistrySettingsCache

        Private ReadOnly _Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _Lock As New Object

        Private Shared Function MakeKey(ByVal keyPath As String, ByVal valueName As String, ByVal host As String) As String
            Return If(keyPath, "").Trim("\"c) & "|" & If(valueName, "") & "|" & If(host, "").Trim()
        End Function

        Public Function TryGet(ByRef value As String, ByVal keyPath As String, ByVal valueName As String, ByVal host As String) As Boolean
            SyncLock _Lock
                Return _Values.TryGetValue(MakeKey(keyPath, valueName, host), value)
            End SyncLock
        End Function

        Public Sub AddValue(ByVal value As String, ByVal keyPath As String, ByVal valueName As String, ByVal host As String)
            SyncLock _Lock
                _Values(MakeKey(keyPath, valueName, host)) = value
            End SyncLock
        End Sub

        ''' <summary>
        ''' Drops every cached copy of one value, whatever host it was read for.
        ''' </summary>
        Friend Sub Forget(ByVal keyPath As String, ByVal valueName As String)
            Dim prefix As String = MakeKey(keyPath, valueName, "")
            SyncLock _Lock
                Dim stale As New List(Of String)
                For Each k As String In _Values.Keys
                    If k.StartsWith(prefix, StringComparison.OrdinalIgnoreCase) Then stale.Add(k)
                Next
                For Each k As String In stale
                    _Values.Remove(k)
                Next
            End SyncLock
        End Sub

    End Class

End Namespace
