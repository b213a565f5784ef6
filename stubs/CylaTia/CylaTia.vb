' Stand-in for the mail server's core library (namespace CylaTia): registry access under the product key,
' the folders of the installed server, the edition of the local install and small shared helpers.
Imports System.IO
Imports Microsoft.Win32

Namespace CylaTia

    ''' <summary>Edition of the install; the values are the product code rounded to hundreds.</summary>
    Public Enum CylaTiaEdition
        Trial = 0
        Standard = 100
        CylaTiaStandard = 100
        WinNTPerpetualStandard = 100
        Professional = 200
        Pro = 200
        Enterprise = 300
        Gold = 300
        MEES = 400
    End Enum

    Public Enum PlatformBitDepth
        [Default] = 0
    End Enum

    ''' <summary>Kind of a mailbox black/white-list entry.</summary>
    Public Enum BlacklistMode
        Domain = 1
    End Enum

    ''' <summary>Registry values relative to HKLM\SOFTWARE\CylaTia\CylaTia of this machine.</summary>
    Public NotInheritable Class CylaTiaRegistry

        Friend Const RootPath As String = "SOFTWARE\CylaTia\CylaTia"

        ''' <summary>The lock RegistryAccess holds while a key is open (Mono's registry loses values when two threads hold one key).</summary>
        Private Shared ReadOnly KeyLock As Object = GetType(RegistryKey)

        Private Sub New()
        End Sub

        Friend Shared Function FullPath(ByVal subPath As String) As String
            If String.IsNullOrEmpty(subPath) Then Return RootPath
            Return RootPath & "\" & subPath.Trim("\"c)
        End Function

        Public Shared Function OpenKey(ByVal subPath As String, ByVal writable As Boolean) As RegistryKey
            Return Registry.LocalMachine.OpenSubKey(FullPath(subPath), writable)
        End Function

        Public Shared Function CreateKey(ByVal subPath As String) As RegistryKey
            Return Registry.LocalMachine.CreateSubKey(FullPath(subPath))
        End Function

        Public Shared Function GetValue(ByVal subPath As String, ByVal valueName As String, ByVal defaultValue As Object) As Object
            SyncLock KeyLock
                Using key As RegistryKey = OpenKey(subPath, False)
                    If key Is Nothing Then Return defaultValue
                    Dim value As Object = key.GetValue(valueName)
                    If value Is Nothing Then Return defaultValue
                    Return value
                End Using
            End SyncLock
        End Function

        Public Shared Function GetBooleanValue(ByVal subPath As String, ByVal valueName As String, ByVal defaultValue As Boolean) As Boolean
            Dim value As Object = GetValue(subPath, valueName, Nothing)
            If value Is Nothing Then Return defaultValue
            Dim number As Integer
            If Integer.TryParse(CStr(value), number) Then Return number <> 0
            Dim flag As Boolean
            If Boolean.TryParse(CStr(value), flag) Then Return flag
            Return defaultValue
        End Function

        Public Shared Sub SetValue(ByVal subPath As String, ByVal valueName As String, ByVal value As Object)
            SyncLock KeyLock
                Using key As RegistryKey = CreateKey(subPath)
                    If TypeOf value Is Boolean Then
                        key.SetValue(valueName, If(CBool(value), 1, 0), RegistryValueKind.DWord)
                    ElseIf TypeOf value Is Integer OrElse TypeOf value Is Short OrElse TypeOf value Is Byte Then
                        key.SetValue(valueName, CInt(value), RegistryValueKind.DWord)
                    Else
                        key.SetValue(valueName, If(value Is Nothing, "", value.ToString()), RegistryValueKind.String)
                    End If
                End Using
            End SyncLock
        End Sub

        Friend Shared Function GetString(ByVal subPath As String, ByVal valueName As String) As String
            Dim value As Object = GetValue(subPath, valueName, Nothing)
            If value Is Nothing Then Return ""
            Return CStr(value)
        End Function

    End Class

    ''' <summary>Folders of the installed server, as its installer recorded them in the registry.</summary>
    Public NotInheritable Class CylaTiaConfiguration

        Private Sub New()
        End Sub

        Private Shared Function Folder(ByVal valueName As String) As DirectoryInfo
            Dim path As String = CylaTiaRegistry.GetString("", valueName)
            If String.IsNullOrEmpty(path) Then
                Throw New DirectoryNotFoundException(String.Format("The server's ""{0}"" is not set under HKLM\{1}.", valueName, CylaTiaRegistry.RootPath))
            End If
            Return New DirectoryInfo(path)
        End Function

        ''' <summary>Install folder of the server (binaries, tools, web mail skins).</summary>
        Public Shared ReadOnly Property ApplicationDirectory As DirectoryInfo
            Get
                Return Folder("Data Directory")
            End Get
        End Property

        Public Shared ReadOnly Property ProgramDirectory As DirectoryInfo
            Get
                Return ApplicationDirectory
            End Get
        End Property

        Public Shared ReadOnly Property ConfigurationDirectory As DirectoryInfo
            Get
                Return Folder("Configuration Directory")
            End Get
        End Property

        ''' <summary>The server's activity log folder; without one, Logs under the install folder.</summary>
        Public Shared ReadOnly Property LoggingDirectory As DirectoryInfo
            Get
                Dim path As String = CylaTiaRegistry.GetString("", "Activity Log Directory")
                If String.IsNullOrEmpty(path) Then Return New DirectoryInfo(IO.Path.Combine(ApplicationDirectory.FullName, "Logs"))
                Return New DirectoryInfo(path)
            End Get
        End Property

        Public Shared Function GetApplicationDirectory(ByVal bitDepth As PlatformBitDepth) As DirectoryInfo
            Return ApplicationDirectory
        End Function

    End Class

    ''' <summary>Facts about the local install.</summary>
    Public NotInheritable Class CylaTiaEnvironment

        Private Sub New()
        End Sub

        ''' <summary>The edition the registry records (Registration\Product Code rounded to hundreds); Standard when none.</summary>
        Public Shared ReadOnly Property Edition As CylaTiaEdition
            Get
                Dim code As Integer
                If Not Integer.TryParse(CylaTiaRegistry.GetString("Registration", "Product Code"), code) Then code = CylaTiaEdition.Standard
                Return CType(CInt(code / 100) * 100, CylaTiaEdition)
            End Get
        End Property

    End Class

    ''' <summary>General helpers.</summary>
    Public NotInheritable Class Common

        Private Sub New()
        End Sub

        ''' <summary>Date in the RFC 822 form of a mail header, e.g. "Tue, 03 Feb 2015 10:04:05 +0100".</summary>
        Public Shared Function FormatMailTime(ByVal value As Date) As String
            Dim offset As TimeSpan = TimeZoneInfo.Local.GetUtcOffset(value)
            Dim sign As String = If(offset < TimeSpan.Zero, "-", "+")
            offset = offset.Duration()
            Return value.ToString("ddd, dd MMM yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) &
                String.Format(" {0}{1:00}{2:00}", sign, offset.Hours, offset.Minutes)
        End Function

        ''' <summary>Configuration folder of the server; another host is not to be had and gives "".</summary>
        Public Shared Function GetConfigRoot(ByVal host As String) As String
            If Administration.RegistryAccess.HostIsRemote(host) Then Return ""
            Return CylaTiaRegistry.GetString("", "Configuration Directory")
        End Function

    End Class

    ''' <summary>Paths of the local server's stores.</summary>
    Friend NotInheritable Class ServerPaths

        Private Sub New()
        End Sub

        Friend Shared Function ConfigDirectory() As String
            Return CylaTiaConfiguration.ConfigurationDirectory.FullName
        End Function

        Friend Shared Function MailRoot() As String
            Dim path As String = CylaTiaRegistry.GetString("", "Mail Root")
            If String.IsNullOrEmpty(path) Then path = CylaTiaRegistry.GetString("connectors\sf", "Mail Root Directory")
            If String.IsNullOrEmpty(path) Then Throw New DirectoryNotFoundException("The server's Mail Root is not set.")
            Return path
        End Function

        Friend Shared Function MailboxDirectory(ByVal postoffice As String, ByVal mailbox As String) As String
            Return Path.Combine(Path.Combine(Path.Combine(MailRoot(), postoffice), "mailroot"), mailbox)
        End Function

        Friend Shared Function PostofficeConfigDirectory(ByVal postoffice As String) As String
            Return Path.Combine(Path.Combine(ConfigDirectory(), "postoffices"), postoffice)
        End Function

        ''' <summary>A name made safe for a file name.</summary>
        Friend Shared Function SafeFileName(ByVal name As String) As String
            Dim result As New Text.StringBuilder
            For Each c As Char In If(name, "")
                If Array.IndexOf(Path.GetInvalidFileNameChars(), c) >= 0 OrElse c = "\"c OrElse c = "/"c OrElse c = ":"c Then
                    result.Append("_"c)
                Else
                    result.Append(c)
                End If
            Next
            Return result.ToString()
        End Function

    End Class

    ''' <summary>
    ''' The administration library's record classes (Postoffice, Mailbox, Domain, AddressMap, Login, Directory,
    ''' Group, List, SystemOption ...), created by name from whichever of its assemblies holds them.
    ''' </summary>
    Friend NotInheritable Class AdministrationObjects

        Private Shared ReadOnly AssemblyNames() As String = {"CylaTia.Administration", "CylaTia.Administration.Records", "CylaTia.Administration.Services"}

        Private Sub New()
        End Sub

        Friend Shared Function Create(ByVal typeName As String) As Object
            For Each assemblyName As String In AssemblyNames
                Dim t As Type = Nothing
                Try
                    t = Type.GetType("CylaTia.Administration." & typeName & ", " & assemblyName, False, True)
                Catch ex As IOException
                End Try
                If t IsNot Nothing Then Return Activator.CreateInstance(t)
            Next
            Throw New InvalidOperationException("The administration library has no " & typeName & ".")
        End Function

        ''' <summary>A record object bound to the host ("" = local), as its callers always do first.</summary>
        Friend Shared Function CreateBound(ByVal typeName As String, ByVal host As String) As Object
            Dim record As Object = Create(typeName)
            record.Host = If(host, "")
            record.SetHost()
            Return record
        End Function

        Friend Shared Sub Dispose(ByVal record As Object)
            Dim disposable As IDisposable = TryCast(record, IDisposable)
            If disposable IsNot Nothing Then disposable.Dispose()
        End Sub

        ''' <summary>Reads one option (scope 0 system, 1 postoffice, 2 "po/mailbox") through the library's SystemOption.</summary>
        Friend Shared Function GetOption(ByVal scope As Integer, ByVal query As String, ByVal valueName As String, ByVal host As String) As String
            Dim opt As Object = CreateBound("SystemOption", host)
            Try
                opt.Scope = scope
                opt.Query = query
                opt.ValueName = valueName
                opt.Value = ""
                If CInt(opt.GetOption()) <> 1 Then Return ""
                Return If(CStr(opt.Value), "")
            Finally
                Dispose(opt)
            End Try
        End Function

        Friend Shared Sub SetOption(ByVal scope As Integer, ByVal query As String, ByVal valueName As String, ByVal value As String, ByVal host As String)
            Dim opt As Object = CreateBound("SystemOption", host)
            Try
                opt.Scope = scope
                opt.Query = query
                opt.ValueName = valueName
                opt.Value = If(value, "")
                opt.SetOption()
            Finally
                Dispose(opt)
            End Try
        End Sub

    End Class

End Namespace
