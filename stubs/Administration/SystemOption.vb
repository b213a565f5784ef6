' Stand-in for the mail server's administration library (CylaTia.Administration): SystemOption, the
' scoped option values of the server, and the scope enumerations callers assign to its Scope.
' Options are kept in plain text files under the server's configuration directory (see OptionStore).
Namespace CylaTia.Administration

    ''' <summary>
    ''' One option value: set Host and call SetHost, then Scope (0 system, 1 postoffice, 2 mailbox),
    ''' Query (a section such as "GLOBAL" for the system scope, the postoffice name, or
    ''' "postoffice/mailbox") and ValueName; GetOption loads Value, SetOption stores it.
    ''' </summary>
    Public Class SystemOption
        Implements IDisposable

        Public Enum ConfigScope
            System = 0
            Postoffice = 1
        End Enum

        Public Enum ScopeEnum
            PostOffice = 1
            Mailbox = 2
        End Enum

        Public Enum ScopeTypes
            [Global] = 0
        End Enum

        Public Enum SystemSettingScope
            Postoffice = 1
        End Enum

        Public Enum enmReturnCodes
            OK = 1
        End Enum

        Public Enum enmScope
            Postoffice = 1
            Mailbox = 2
        End Enum

        Public Enum enumScope
            geGlobal = 0
            Provider = 0
            geHost = 1
            Postoffice = 1
        End Enum

        Private msHost As String = ""
        Private msBoundHost As String = ""
        Private mnScope As Integer = 0
        Private msQuery As String = ""
        Private msValueName As String = ""
        Private msValue As String = ""

        Public Property Host As String
            Get
                Return msHost
            End Get
            Set(ByVal value As String)
                msHost = If(value, "")
            End Set
        End Property

        ''' <summary>
        ''' Binds the option to the server named by Host; later calls use that server's store.
        ''' </summary>
        Public Sub SetHost()
            msBoundHost = msHost
        End Sub

        Public Property Scope As Integer
            Get
                Return mnScope
            End Get
            Set(ByVal value As Integer)
                mnScope = value
            End Set
        End Property

        Public Property Query As String
            Get
                Return msQuery
            End Get
            Set(ByVal value As String)
                msQuery = If(value, "")
            End Set
        End Property

        Public Property ValueName As String
            Get
                Return msValueName
            End Get
            Set(ByVal value As String)
                msValueName = If(value, "")
            End Set
        End Property

        Public Property Value As String
            Get
                Return msValue
            End Get
            Set(ByVal value As String)
                msValue = If(value, "")
            End Set
        End Property

        ''' <summary>
        ''' Loads Value for Scope, Query and ValueName. Returns 1 when the option is stored; 0, with
        ''' Value "", when it is not or the store cannot be read.
        ''' </summary>
        Public Function GetOption() As Integer
            Dim sValue As String = Nothing
            If OptionStore.TryRead(msBoundHost, mnScope, msQuery, msValueName, sValue) Then
                msValue = sValue
                Return 1
            End If
            msValue = ""
            Return 0
        End Function

        ''' <summary>
        ''' Stores Value for Scope, Query and ValueName. Returns 1 when stored, 0 when not.
        ''' </summary>
        Public Function SetOption() As Integer
            Return If(OptionStore.Write(msBoundHost, mnScope, msQuery, msValueName, msValue), 1, 0)
        End Function

        ''' <summary>
        ''' One option read: the stored value, or defaultValue when it is not stored. opt, when
        ''' given, is the option object to read with (its bound host is then used); it is returned
        ''' holding the read.
        ''' </summary>
        Public Shared Function GetSystemOption(ByVal scope As Integer, ByVal query As String, ByVal valueName As String, ByVal defaultValue As String, ByVal host As String, Optional ByRef opt As SystemOption = Nothing) As String
            If opt Is Nothing Then
                opt = New SystemOption
                opt.Host = host
                opt.SetHost()
            End If
            opt.Scope = scope
            opt.Query = query
            opt.ValueName = valueName
            If opt.GetOption() = enmReturnCodes.OK Then Return opt.Value
            Return defaultValue
        End Function

        ''' <summary>
        ''' One option write. Throws when the option cannot be stored.
        ''' </summary>
        Public Shared Sub SetSystemOption(ByVal scope As Integer, ByVal query As String, ByVal valueName As String, ByVal value As String, ByVal host As String)
            Using opt As New SystemOption
                opt.Host = host
                opt.SetHost()
                opt.Scope = scope
                opt.Query = query
                opt.ValueName = valueName
                opt.Value = value
                If opt.SetOption() <> enmReturnCodes.OK Then
                    Throw New InvalidOperationException("The option " & valueName & " of " & query & " could not be stored.")
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Writes a registry string on another server through that server's administration
        ''' service. Returns 1 when written, 0 when not: no other server can be reached from
        ''' here, so only the local machine is written.
        ''' </summary>
        Public Shared Function SetRemoteRegistryString(ByVal host As String, ByVal keyPath As String, ByVal valueName As String, ByVal value As String) As Integer
            If RegistryAccess.HostIsRemote(host) Then Return 0
            Try
                RegistryAccess.SetRegistryString(keyPath, valueName, value)
                Return 1
            Catch ex As Exception
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Writes a registry DWORD on another server; see SetRemoteRegistryString.
        ''' </summary>
        Public Shared Function SetRemoteRegistryWord(ByVal host As String, ByVal keyPath As String, ByVal valueName As String, ByVal value As Integer) As Integer
            If RegistryAccess.HostIsRemote(host) Then Return 0
            Try
                RegistryAccess.SetRegistryLong(keyPath, valueName, value)
                Return 1
            Catch ex As Exception
                Return 0
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            GC.SuppressFinalize(Me)
        End Sub

    End Class

    ''' <summary>
    ''' Subjects of CountryAuthentication's options, as SystemOption scopes.
    ''' </summary>
    Public Enum ConfigSubject
        ServerOptions = 0
        PostOfficeOptions = 1
        MailboxOptions = 2
    End Enum

    ''' <summary>
    ''' Scope of a list's options: keyed "postoffice/list" in the mailbox scope.
    ''' </summary>
    Public Enum CoreOptionScope
        List = 2
    End Enum

    Public Enum OptionScope
        [Global] = 0
    End Enum

    Public Enum SettingsScope
        Postoffice = 1
    End Enum

    ''' <summary>
    ''' Option store scope of the SMS connector: a system-scope section.
    ''' </summary>
    Public Enum eMEAOSOScope
        OS_StoreScope = 0
    End Enum

    Public Enum ScopeType
        EnumPostoffice = 1
        EnumMailbox = 2
    End Enum

End Namespace
