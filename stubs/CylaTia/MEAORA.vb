' Stand-in for the mail server's remote-administration client (CylaTia.MEAORA): the saved server list of
' the login dialog, their credentials, the session journal and the session itself. A remote server is not
' to be had here: a session to any host but this machine fails to connect; one to this machine checks the
' saved credentials against the server's logins.
Imports System.IO
Imports Microsoft.Win32

Namespace CylaTia.MEAORA

    Public Module modMEAORA

        ''' <summary>The server's logging folder.</summary>
        Public Function GetLoggingDirectory() As String
            Return CylaTiaConfiguration.LoggingDirectory.FullName
        End Function

    End Module

    ''' <summary>
    ''' Saved servers, one sub-key per address under HKLM\SOFTWARE\CylaTia\CylaTia\Remote Administration\Hosts
    ''' (values Host Name, User Name, Password, Port). The fields are the record and, for FindFirstHost /
    ''' FindNextHost, the search ("" and 0 = any).
    ''' </summary>
    Public Class Hosts

        Friend Const HostsKeyPath As String = "Remote Administration\Hosts"

        Public Property HostName As String = ""
        Public Property Address As String = ""
        Public Property UserName As String = ""
        Public Property Password As String = ""
        Public Property Port As Integer = 0

        Private Found As List(Of String) = Nothing
        Private Position As Integer = -1

        ''' <summary>Saves this entry under its Address (an existing entry is replaced).</summary>
        Public Sub AddHost()
            If String.IsNullOrEmpty(Address) Then Throw New ArgumentException("A host needs an address.")
            Using key As RegistryKey = CylaTiaRegistry.CreateKey(HostsKeyPath & "\" & ServerPaths.SafeFileName(Address))
                key.SetValue("Address", Address, RegistryValueKind.String)
                key.SetValue("Host Name", If(HostName, ""), RegistryValueKind.String)
                key.SetValue("User Name", If(UserName, ""), RegistryValueKind.String)
                key.SetValue("Password", If(Password, ""), RegistryValueKind.String)
                key.SetValue("Port", Port, RegistryValueKind.DWord)
            End Using
        End Sub

        Public Function FindFirstHost() As Boolean
            Found = New List(Of String)
            Using key As RegistryKey = CylaTiaRegistry.OpenKey(HostsKeyPath, False)
                If key IsNot Nothing Then Found.AddRange(key.GetSubKeyNames())
            End Using
            Found.Sort(StringComparer.OrdinalIgnoreCase)
            Position = -1
            Return FindNextHost()
        End Function

        Public Function FindNextHost() As Boolean
            If Found Is Nothing Then Return False
            Dim hostNameFilter As String = HostName, addressFilter As String = Address, userFilter As String = UserName
            While Position + 1 < Found.Count
                Position += 1
                If LoadEntry(Found(Position)) AndAlso Matches(HostName, hostNameFilter) AndAlso Matches(Address, addressFilter) AndAlso Matches(UserName, userFilter) Then Return True
            End While
            Return False
        End Function

        Private Shared Function Matches(ByVal value As String, ByVal filter As String) As Boolean
            Return String.IsNullOrEmpty(filter) OrElse String.Equals(value, filter, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function LoadEntry(ByVal subKeyName As String) As Boolean
            Using key As RegistryKey = CylaTiaRegistry.OpenKey(HostsKeyPath & "\" & subKeyName, False)
                If key Is Nothing Then Return False
                Address = CStr(key.GetValue("Address", subKeyName))
                HostName = CStr(key.GetValue("Host Name", ""))
                UserName = CStr(key.GetValue("User Name", ""))
                Password = CStr(key.GetValue("Password", ""))
                Port = CInt(key.GetValue("Port", 0))
                Return True
            End Using
        End Function

        ''' <summary>The saved entry of address, Nothing when there is none.</summary>
        Friend Shared Function Lookup(ByVal address As String) As Hosts
            Dim entry As New Hosts
            If String.IsNullOrEmpty(address) OrElse Not entry.LoadEntry(ServerPaths.SafeFileName(address)) Then Return Nothing
            Return entry
        End Function

    End Class

    ''' <summary>Reads the credentials saved for a remote host.</summary>
    Public Class RemoteAdapter

        Public Property HostPort As Integer
        Public Property UserName As String = ""
        Public Property Password As String = ""

        ''' <summary>Fills HostPort, UserName and Password from the saved entry of address (port: the remote administration listen port when none).</summary>
        Public Sub GetHostCredentials(ByVal address As String)
            Dim saved As Hosts = Hosts.Lookup(address)
            HostPort = CInt(CylaTiaRegistry.GetValue("Agents\Remote Admin", "Listen Port", 8081))
            UserName = ""
            Password = ""
            If saved IsNot Nothing Then
                If saved.Port > 0 Then HostPort = saved.Port
                UserName = saved.UserName
                Password = saved.Password
            End If
        End Sub

    End Class

    Public Class ProviderBase

        ''' <summary>Whether remote-administration traffic is journalled (Providers "Provider Logging" = 1).</summary>
        Public Shared Function ProviderLoggingEnabled() As Boolean
            Return CylaTiaRegistry.GetBooleanValue("Providers", "Provider Logging", False)
        End Function

    End Class

    Public Class AdapterBase

        ''' <summary>Journal of a session: time-stamped lines written to a stream.</summary>
        Public Class ActivityWriter

            Private ReadOnly Writer As StreamWriter

            Public Sub New(ByVal stream As Stream)
                Writer = New StreamWriter(stream) With {.AutoFlush = True}
            End Sub

            Public Sub WriteActivity(ByVal text As String)
                SyncLock Writer
                    Writer.WriteLine(Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & text)
                End SyncLock
            End Sub

            Public Sub CloseWriter()
                Writer.Close()
            End Sub

        End Class

    End Class

    ''' <summary>A remote-administration session to the server at Address ("host" or "host:port").</summary>
    Public Class Session

        Public Property Address As String = ""
        Public Property Journal As AdapterBase.ActivityWriter

        Private Sub Record(ByVal text As String)
            If Journal IsNot Nothing Then Journal.WriteActivity(text)
        End Sub

        ''' <summary>
        ''' Signs in with the credentials saved for Address. Another host cannot be reached
        ''' (STS_CONNECT_FAILURE). On this machine the user must be a login of the server with the password
        ''' saved and SYSADMIN rights (STS_AUTH_SUCCESS, otherwise STS_AUTH_DENIED); STS_COM_FAILURE when the
        ''' server's logins cannot be read.
        ''' </summary>
        Public Function Authenticate() As ARPDev.Core.Constants.MessageType
            Dim hostPart As String = If(Address, "").Trim()
            Dim colon As Integer = hostPart.LastIndexOf(":"c)
            If colon > 0 AndAlso hostPart.IndexOf(":"c) = colon Then hostPart = hostPart.Substring(0, colon)
            Record("Connecting to " & Address)

            If hostPart.Length = 0 OrElse Administration.RegistryAccess.HostIsRemote(hostPart) Then
                Record("The remote administration service of " & Address & " cannot be reached.")
                Return ARPDev.Core.Constants.MessageType.STS_CONNECT_FAILURE
            End If

            Dim saved As Hosts = Hosts.Lookup(Address)
            If saved Is Nothing OrElse String.IsNullOrEmpty(saved.UserName) Then
                Record("No credentials are saved for " & Address & ".")
                Return ARPDev.Core.Constants.MessageType.STS_AUTH_DENIED
            End If

            Try
                Dim login As Object = AdministrationObjects.CreateBound("Login", "")
                Try
                    login.UserName = saved.UserName
                    If CInt(login.GetLogin()) <> 1 OrElse CStr(login.Password) <> saved.Password OrElse CInt(login.Status) = 0 OrElse
                        Not String.Equals(CStr(login.Rights), "SYSADMIN", StringComparison.OrdinalIgnoreCase) Then
                        Record("Authentication of " & saved.UserName & " was denied.")
                        Return ARPDev.Core.Constants.MessageType.STS_AUTH_DENIED
                    End If
                Finally
                    AdministrationObjects.Dispose(login)
                End Try
            Catch ex As Exception
                Record("The server's logins could not be read: " & ex.Message)
                Return ARPDev.Core.Constants.MessageType.STS_COM_FAILURE
            End Try

            Record("Authenticated " & saved.UserName & ".")
            Return ARPDev.Core.Constants.MessageType.STS_AUTH_SUCCESS
        End Function

    End Class

End Namespace
