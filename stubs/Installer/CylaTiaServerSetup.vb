' Stand-in for the mail server's installer: leaves behind what an installed local server has for the console
' to read, the registry values under HKLM\SOFTWARE\CylaTia\CylaTia and the folders they name, all under the
' root folder given on the command line. The server's keys are in the 32-bit view, where Windows keeps them for
' a 64-bit process (SOFTWARE\Wow6432Node); Mono's registry does not redirect, so the plain spelling is linked
' to them. It writes no licence key, product code or name, Platform value or registration: editions and
' licences stay as the code has them without those.
Imports System.IO
Imports Microsoft.Win32

Module CylaTiaServerSetup

    Private Const SERVER_KEY As String = "SOFTWARE\Wow6432Node\CylaTia\CylaTia"

    ' Installed major version, read as Registration\Product Version (modLicense, modConfig).
    Private Const PRODUCT_VERSION As Integer = 11

    ''' <summary>
    ''' A service or connector of the server: its key under the server key, the service name and
    ''' display name recorded there, and the log folder (under Logs) its log directory values name.
    ''' W3C is True where the node also lists W3C logs; Queue names the connector's folder under the
    ''' connector root that holds its inbound queue ("" for none), and an outgoing one where Outgoing.
    ''' </summary>
    Private Class Component
        Public Key As String
        Public ServiceName As String
        Public DisplayName As String
        Public LogFolder As String
        Public Activity As Boolean
        Public Debug As Boolean
        Public W3C As Boolean
        Public Queue As String
        Public Outgoing As Boolean

        Public Sub New(ByVal sKey As String, ByVal sServiceName As String, ByVal sDisplayName As String, ByVal sLogFolder As String,
                       ByVal bActivity As Boolean, ByVal bDebug As Boolean, ByVal bW3C As Boolean, ByVal sQueue As String,
                       Optional ByVal bOutgoing As Boolean = True)
            Key = sKey
            ServiceName = sServiceName
            DisplayName = sDisplayName
            LogFolder = sLogFolder
            Activity = bActivity
            Debug = bDebug
            W3C = bW3C
            Queue = sQueue
            Outgoing = bOutgoing
        End Sub
    End Class

    ' The service and connector nodes (ConnectorsNode and the *ServiceNode/*ConnectorNode files) with the
    ' keys modConfig reads their log directories from, and the queue folders they list.
    Private ReadOnly Components As Component() = {
        New Component("Connectors\LS", "MELCS", "List Server", "LS", True, True, False, "LS"),
        New Component("Connectors\POP", "MEPOPCS", "POP Retrieval Connector", "POPC", True, True, True, "POP", False),
        New Component("Connectors\SF", "MEPOCS", "Postoffice Connector", "SF", True, True, False, "SF"),
        New Component("Connectors\SMS", "MESMSCS", "SMS Connector", "SMS", True, True, True, "SMS"),
        New Component("Connectors\SMTP", "MESMTPCS", "SMTP Connector", "SMTP", True, True, True, "smtp"),
        New Component("Agents\MTA", "MEMTAS", "Mail Transfer Agent", "MTA", True, True, False, ""),
        New Component("Services\Administration", "MERADMS", "Management Service", "Admin", False, True, False, ""),
        New Component("Services\HTTPMail", "MEHTTPS", "Synchronization Service", "HTTPMail", True, True, True, ""),
        New Component("Services\IMAP", "MEIMAPS", "IMAP Service", "IMAP", True, True, True, ""),
        New Component("Services\LDAP", "MELDAPS", "LDAP Service", "", False, False, False, ""),
        New Component("Services\Migration", "MEDMS", "Migration Service", "", False, False, False, ""),
        New Component("Services\POP", "MEPOPS", "POP Service", "POP", True, True, True, ""),
        New Component("Services\XMPP", "MEXMPPS", "XMPP Service", "XMPP", False, True, False, "")
    }

    Private ReadOnly Folders As New List(Of String)
    Private ReadOnly Links As New List(Of String())

    Private Declare Function symlink Lib "libc" (ByVal target As String, ByVal linkPath As String) As Integer

    Function Main(ByVal args As String()) As Integer
        If args.Length <> 1 OrElse String.IsNullOrEmpty(args(0).Trim()) Then
            Console.Error.WriteLine("Usage: CylaTiaServerSetup <root folder>")
            Return 2
        End If

        Try
            Dim sRoot As String = Path.GetFullPath(args(0))
            Dim sLogs As String = Folder(sRoot, "Logs")
            Dim sQueues As String = Folder(sRoot, "Queues")
            Dim sMailRoot As String = Folder(sRoot, "MailRoot")
            Dim sData As String = Folder(sRoot, "Data")
            Dim sWebMailBase As String = Folder(Folder(sData, "NETWebMail"), "WebClassic")

            Using oServer As RegistryKey = Registry.LocalMachine.CreateSubKey(SERVER_KEY)
                ' Folders of the server (modConfig, CylaTiaConfiguration); a non-empty Bad Mail Directory
                ' is what modLicense.ServerComponentIsInstalled takes for an installed server.
                SetString(oServer, "Data Directory", sData)
                ' The programs' folder (modLibrary.GetApplicationDirectory): the web applications' NET<name> folders.
                SetString(oServer, "Application Directory", sData)
                ' Under the data folder, as the General page sets them from it (ppgGeneralOptionsV2).
                SetString(oServer, "Configuration Directory", Folder(sData, "Config"))
                SetString(oServer, "Mail Root", sMailRoot)
                SetString(oServer, "Bad Mail Directory", Folder(sData, "Bad Mail"))
                SetString(oServer, "Quarantine Directory", Folder(sData, "Quarantine"))
                ' Base log folders, which the per-service values fall back to.
                SetString(oServer, "Activity Log Directory", sLogs)
                SetString(oServer, "Debug Log File Directory", Folder(sLogs, "Debug"))
                SetString(oServer, "W3C Logging Directory", Folder(sLogs, "W3C"))
                ' Logs that take a fixed folder under the base activity log folder (GetWebLogDirectory,
                ' GetMEMISLogPath).
                Folder(sLogs, "WebMail")
                Folder(sLogs, "MailboxSearchIndexing")

                Using oRegistration As RegistryKey = oServer.CreateSubKey("Registration")
                    oRegistration.SetValue("Product Version", PRODUCT_VERSION, RegistryValueKind.DWord)
                End Using

                Using oConnectors As RegistryKey = oServer.CreateSubKey("Connectors")
                    SetString(oConnectors, "Connector Root Directory", sQueues)
                End Using
                Using oStore As RegistryKey = oServer.CreateSubKey("Connectors\SF")
                    SetString(oStore, "Mail Root Directory", sMailRoot)
                End Using

                For Each oComponent As Component In Components
                    Using oKey As RegistryKey = oServer.CreateSubKey(oComponent.Key)
                        SetString(oKey, "ServiceName", oComponent.ServiceName)
                        SetString(oKey, "DisplayName", oComponent.DisplayName)
                        If oComponent.LogFolder.Length > 0 Then
                            Dim sLogFolder As String = Folder(sLogs, oComponent.LogFolder)
                            If oComponent.Activity Then SetString(oKey, "Activity Log Directory", sLogFolder)
                            If oComponent.Debug Then SetString(oKey, "Debug Log File Directory", sLogFolder)
                            If oComponent.W3C Then SetString(oKey, "W3C Logging Directory", Folder(sLogFolder, "W3C"))
                        End If
                    End Using
                    If oComponent.Queue.Length > 0 Then
                        Dim sQueue As String = Folder(sQueues, oComponent.Queue)
                        ' Each queue keeps its message bodies in a Messages folder beside the command files.
                        ' src spells these folders in either case (Windows paths ignore it); links join the spellings.
                        For Each sSide As String In If(oComponent.Outgoing, {"inbound", "outgoing"}, {"inbound"})
                            Dim sSideFolder As String = Folder(sQueue, sSide)
                            Folder(sSideFolder, "Messages")
                            Links.Add({Path.Combine(sQueue, Char.ToUpper(sSide(0)) & sSide.Substring(1)), sSide})
                            Links.Add({Path.Combine(sSideFolder, "messages"), "Messages"})
                        Next
                    End If
                Next

                ' The message filters of the MTA: the antivirus filters' log (GetAVActivityLogPath) and the
                ' built-in filter MTAFILTER (GetFilterActivityLogPath); ppgAV lists the keys under Filters.
                Using oFilters As RegistryKey = oServer.CreateSubKey("Agents\MTA\Filters")
                    SetString(oFilters, "Activity Log Directory", Folder(sLogs, "AV"))
                End Using
                Using oFilter As RegistryKey = oServer.CreateSubKey("Agents\MTA\Filters\MTAFILTER")
                    SetString(oFilter, "Activity Log Directory", Folder(sLogs, "Filters"))
                End Using

                ' The DNS blacklist services the server ships (frmBlacklistSelection.LoadBLItems): key, name, zone
                ' and description; not custom, so the editor keeps them, and disabled until the DNS Blacklisting
                ' page chooses them. Zone lookups (Type 0) of address records answered with 127.0.0.2.
                For Each asService As String() In {
                    New String() {"SPAMHAUS", "Spamhaus ZEN", "zen.spamhaus.org", "Spamhaus' combined list of spam sources, exploited hosts and dynamic addresses."},
                    New String() {"SPAMCOP", "SpamCop", "bl.spamcop.net", "Addresses that SpamCop users have reported sending spam."}}
                    Using oKey As RegistryKey = oServer.CreateSubKey("Connectors\SMTP\Reverse DNS Blacklist\" & asService(0))
                        SetString(oKey, "Name", asService(1))
                        SetString(oKey, "Name Server", asService(2))
                        SetString(oKey, "Description", asService(3))
                        SetString(oKey, "Response", "127.0.0.2")
                        For Each sValue As String In {"Custom", "Status", "Type"}
                            oKey.SetValue(sValue, 0, RegistryValueKind.DWord)
                        Next
                        oKey.SetValue("Record Type", 1, RegistryValueKind.DWord)
                    End Using
                Next

                ' The web applications, installed as ASP.NET ones (WebMailIsInstalled, WebAdminIsInstalled,
                ' GetWebAppBaseRoot: <application folder>\NET<name>), each with one base: <base>\skins\<skin>
                ' (WebMail's with one skin and a page, as IsValidBaseFolder asks).
                For Each sApplication As String In {"WebMail", "WebAdmin"}
                    Using oKey As RegistryKey = oServer.CreateSubKey("Services\" & sApplication)
                        SetString(oKey, "ApplicationType", "ASPX")
                    End Using
                    Folder(Folder(Folder(sData, "NET" & sApplication), "WebClassic"), "skins")
                Next
                Folder(Path.Combine(sWebMailBase, "skins"), "Blue")

                ' The address map provider (ListNode, GroupNode), the tab-delimited files of the stores.
                Using oProvider As RegistryKey = oServer.CreateSubKey("Providers\Address Map")
                    SetString(oProvider, "Current Provider", "Tab Delimited Files")
                End Using
            End Using

            For Each sFolder As String In Folders
                Directory.CreateDirectory(sFolder)
            Next
            File.WriteAllText(Path.Combine(sWebMailBase, "default.aspx"), "")
            ' The languages WebMail offers (modSkins.LoadLanguageList): code and name, tab-separated.
            File.WriteAllText(Path.Combine(sData, "LANGUAGES.TAB"), "en" & vbTab & "English" & vbCrLf)
            ' Mono keeps HKLM in folders under MONO_REGISTRY_PATH, key names in lower case.
            Dim sRegistry As String = Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH")
            If Not String.IsNullOrEmpty(sRegistry) Then Links.Add({Path.Combine(sRegistry, "LocalMachine", "software", "cylatia"), Path.Combine("wow6432node", "cylatia")})
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                For Each oLink As String() In Links
                    If Not Directory.Exists(oLink(0)) Then symlink(oLink(1), oLink(0))
                Next
            End If

            Console.WriteLine("CylaTia server set up under " & sRoot)
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("CylaTiaServerSetup: " & ex.Message)
            Return 1
        End Try
    End Function

    ''' <summary>The folder name under parent; it is created when the registry has been written.</summary>
    Private Function Folder(ByVal sParent As String, ByVal sName As String) As String
        Dim sPath As String = Path.Combine(sParent, sName)
        If Not Folders.Contains(sPath) Then Folders.Add(sPath)
        Return sPath
    End Function

    Private Sub SetString(ByVal oKey As RegistryKey, ByVal sName As String, ByVal sValue As String)
        oKey.SetValue(sName, sValue, RegistryValueKind.String)
    End Sub

End Module
