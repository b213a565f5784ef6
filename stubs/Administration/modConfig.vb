' Stand-in for the mail server's administration library (CylaTia.Administration): modConfig, the
' library's server-wide configuration helpers. Values live in the registry under
' HKLM\SOFTWARE\CylaTia\CylaTia of the server; a remote host is not to be had, so reads for another
' host give the default and writes for another host fail.
Imports System.Reflection
Imports System.Text.RegularExpressions

Namespace CylaTia.Administration

    Public Module modConfig

        Private Const CylaTia_RegRoot As String = "SOFTWARE\CylaTia\CylaTia"
        Private Const SMTP_RegRoot As String = "SOFTWARE\CylaTia\CylaTia\Connectors\SMTP"
        Private Const POP_RegRoot As String = "SOFTWARE\CylaTia\CylaTia\Services\POP"
        Private Const IMAP_RegRoot As String = "SOFTWARE\CylaTia\CylaTia\Services\IMAP"
        Private Const Registration_RegRoot As String = "SOFTWARE\CylaTia\CylaTia\Registration"
        Private Const Authentication_RegRoot As String = "SOFTWARE\CylaTia\CylaTia\Providers\Authentication"

        ''' <summary>
        ''' How the store connector sends on a redirected message: stored as "Force Remailing" under
        ''' Connectors\SF (0 keeps the original sender in a VERP envelope).
        ''' </summary>
        Public Enum RedirectionHandling
            VERP = 0
            MailboxAddressForRedirect = 1
            AttachmentMode = 2
        End Enum

#Region "Registry writes"
        Private Sub WriteString(ByVal keyPath As String, ByVal valueName As String, ByVal value As String, ByVal host As String)
            If RegistryAccess.HostIsRemote(host) Then
                If SystemOption.SetRemoteRegistryString(host, keyPath, valueName, value) = 0 Then
                    Throw New InvalidOperationException("The settings of server " & host & " cannot be changed from here.")
                End If
            Else
                RegistryAccess.SetRegistryString(keyPath, valueName, value)
            End If
        End Sub

        Private Sub WriteLong(ByVal keyPath As String, ByVal valueName As String, ByVal value As Integer, ByVal host As String)
            If RegistryAccess.HostIsRemote(host) Then
                If SystemOption.SetRemoteRegistryWord(host, keyPath, valueName, value) = 0 Then
                    Throw New InvalidOperationException("The settings of server " & host & " cannot be changed from here.")
                End If
            Else
                RegistryAccess.SetRegistryLong(keyPath, valueName, value)
            End If
        End Sub
#End Region

#Region "Directories"
        Public Sub SetMailConfigDirectory(ByVal path As String, ByVal host As String)
            WriteString(CylaTia_RegRoot, "Configuration Directory", path, host)
        End Sub

        Public Sub SetBadMailDirectory(ByVal path As String, ByVal host As String)
            WriteString(CylaTia_RegRoot, "Bad Mail Directory", path, host)
        End Sub

        Public Sub SetCylaTiaDirectory(ByVal path As String, ByVal host As String)
            WriteString(CylaTia_RegRoot, "Data Directory", path, host)
        End Sub

        Public Sub SetQueueDirectory(ByVal path As String, ByVal host As String)
            WriteString(CylaTia_RegRoot & "\Connectors", "Connector Root Directory", path, host)
        End Sub

        Public Sub SetQuarantineDirectory(ByVal path As String, ByVal host As String)
            WriteString(CylaTia_RegRoot, "Quarantine Directory", path, host)
        End Sub

        ''' <summary>
        ''' Writes the general mail root and the store connector's copy, so both agree.
        ''' </summary>
        Public Sub SetMailRoot(ByVal path As String, ByVal host As String)
            WriteString(CylaTia_RegRoot, "Mail Root", path, host)
            WriteString(CylaTia_RegRoot & "\Connectors\SF", "Mail Root Directory", path, host)
        End Sub

        ''' <summary>
        ''' The general mail root; when it is empty, the store connector's mail root directory.
        ''' </summary>
        Public Function GetMailRoot(Optional ByVal host As String = "") As String
            Dim sValue As String = RegistryAccess.GetRegistryString(CylaTia_RegRoot, "Mail Root", "", host)
            If String.IsNullOrEmpty(sValue) Then
                sValue = RegistryAccess.GetRegistryString(CylaTia_RegRoot & "\Connectors\SF", "Mail Root Directory", "", host)
            End If
            Return sValue
        End Function

        ''' <summary>
        ''' With no connector, the server's base logging directory ("Activity Log Directory" of the
        ''' product key). With a connector code ("SMTP", "POP", "SF", "LS", "SMS") the connector's
        ''' directory for that log type: "Debug" gives "Debug Log File Directory", "W3C" gives
        ''' "W3C Logging Directory", anything else the activity log directory. A connector without a
        ''' directory of its own falls back to the base directory plus the connector code.
        ''' </summary>
        Public Function GetLoggingDirectory(Optional ByVal connector As String = "", Optional ByVal logType As String = "") As String
            Dim sHost As String = modRemoteAdmin.gHost
            Dim sBase As String = RegistryAccess.GetRegistryString(CylaTia_RegRoot, "Activity Log Directory", "", sHost)
            If String.IsNullOrEmpty(connector) Then Return sBase

            Dim sValueName As String
            Select Case UCase(If(logType, ""))
                Case "DEBUG" : sValueName = "Debug Log File Directory"
                Case "W3C" : sValueName = "W3C Logging Directory"
                Case Else : sValueName = "Activity Log Directory"
            End Select

            Dim sDir As String = RegistryAccess.GetRegistryString(CylaTia_RegRoot & "\Connectors\" & connector, sValueName, "", sHost)
            If String.IsNullOrEmpty(sDir) AndAlso Not String.IsNullOrEmpty(sBase) Then
                sDir = sBase.TrimEnd("\"c) & "\" & connector
            End If
            Return sDir
        End Function

        ''' <summary>
        ''' Scratch directory of a filter component, e.g. "MTAFILTER".
        ''' </summary>
        Public Function GetScratchDir(ByVal component As String) As String
            Return RegistryAccess.GetRegistryString(CylaTia_RegRoot & "\Agents\MTA\Filters\" & component, "Antivirus Scratch Directory", "", modRemoteAdmin.gHost)
        End Function
#End Region

#Region "Product"
        ''' <summary>
        ''' Major version of the installed server; 0 when none is recorded.
        ''' </summary>
        Public Function GetProductVersion(Optional ByVal host As String = "") As Integer
            Return RegistryAccess.GetRegistryLong(Registration_RegRoot, "Product Version", 0, host)
        End Function

        ''' <summary>
        ''' Full version text of the installed server ("Version" of the product key); when that is
        ''' missing, the major version alone, or "" when no version is recorded.
        ''' </summary>
        Public Function GetProductVersionString() As String
            Dim sVersion As String = RegistryAccess.GetRegistryString(CylaTia_RegRoot, "Version", "", modRemoteAdmin.gHost)
            If String.IsNullOrEmpty(sVersion) Then
                Dim nMajor As Integer = GetProductVersion(modRemoteAdmin.gHost)
                If nMajor > 0 Then sVersion = CStr(nMajor)
            End If
            Return sVersion
        End Function

        Public Function GetProductName(ByVal host As String) As String
            Return RegistryAccess.GetRegistryString(Registration_RegRoot, "Product Name", "", host)
        End Function

        ''' <summary>
        ''' Product code recorded by the installation; 0 when none is recorded.
        ''' </summary>
        Public Function GetInstalledProductCode(ByVal host As String) As Integer
            Return RegistryAccess.GetRegistryLong(Registration_RegRoot, "Product Code", 0, host)
        End Function

        ''' <summary>
        ''' Processors of this machine. physical asks for processor cores rather than logical
        ''' processors, where the machine tells them apart (/proc/cpuinfo); otherwise the logical
        ''' count is returned.
        ''' </summary>
        Public Function GetProcessorCount(ByVal physical As Boolean) As Integer
            If physical Then
                Try
                    If IO.File.Exists("/proc/cpuinfo") Then
                        Dim cores As New HashSet(Of String)
                        Dim sPhysical As String = "0"
                        For Each sLine As String In IO.File.ReadAllLines("/proc/cpuinfo")
                            Dim nColon As Integer = sLine.IndexOf(":"c)
                            If nColon < 0 Then Continue For
                            Dim sName As String = sLine.Substring(0, nColon).Trim()
                            Dim sValue As String = sLine.Substring(nColon + 1).Trim()
                            If sName = "physical id" Then
                                sPhysical = sValue
                            ElseIf sName = "core id" Then
                                cores.Add(sPhysical & "/" & sValue)
                            End If
                        Next
                        If cores.Count > 0 Then Return cores.Count
                    End If
                Catch ex As Exception
                End Try
            End If
            Return Environment.ProcessorCount
        End Function

        ''' <summary>
        ''' WebAdmin is installed when its service key records the application type it was set up as.
        ''' </summary>
        Public Function WebAdminIsInstalled() As Boolean
            Return RegistryAccess.GetRegistryString(CylaTia_RegRoot & "\Services\WebAdmin", "ApplicationType", "", modRemoteAdmin.gHost) <> ""
        End Function

        ''' <summary>
        ''' WebMail is installed when its service key records the application type it was set up as.
        ''' </summary>
        Public Function WebMailIsInstalled() As Boolean
            Return RegistryAccess.GetRegistryString(CylaTia_RegRoot & "\Services\WebMail", "ApplicationType", "", modRemoteAdmin.gHost) <> ""
        End Function
#End Region

#Region "Password policy"
        ''' <summary>
        ''' A missing value reads as 66 (Asc("B")), which callers take as "not configured".
        ''' </summary>
        Public Function GetPasswordPolicy_MiminumLength(ByVal host As String) As Integer
            Return RegistryAccess.GetRegistryLong(Authentication_RegRoot, "Minimum Password Length", 66, host)
        End Function

        Public Function GetPasswordPolicy_MixedCase(ByVal host As String) As Integer
            Return RegistryAccess.GetRegistryLong(Authentication_RegRoot, "Password Policy Mixed Case", 0, host)
        End Function

        Public Function GetPasswordPolicy_HasNumeric(ByVal host As String) As Integer
            Return RegistryAccess.GetRegistryLong(Authentication_RegRoot, "Password Policy Contains Numeric", 0, host)
        End Function

        Public Function GetPasswordPolicy_HasLetter(ByVal host As String) As Integer
            Return RegistryAccess.GetRegistryLong(Authentication_RegRoot, "Password Policy Contains Letter", 0, host)
        End Function

        Public Function GetPasswordPolicy_HasSymbol(ByVal host As String) As Integer
            Return RegistryAccess.GetRegistryLong(Authentication_RegRoot, "Password Policy Contains Symbol", 0, host)
        End Function
#End Region

#Region "Protocol extensions and authentication mechanisms"
        ' Each extension or mechanism is a key of its own under the service's Extensions key, with
        ' a Status value of 1 (enabled) or 0, as the SMTP connector keeps STARTTLS and XCLIENT.

        Private Function ExtensionEnabled(ByVal keyPath As String) As Boolean
            Return RegistryAccess.GetRegistryLong(keyPath, "Status", 0, modRemoteAdmin.gHost) <> 0
        End Function

        Private Sub SetExtensionEnabled(ByVal keyPath As String, ByVal enabled As Boolean)
            WriteLong(keyPath, "Status", If(enabled, 1, 0), modRemoteAdmin.gHost)
        End Sub

        Public Function IMAPExtension_Enabled(ByVal extension As String) As Boolean
            Return ExtensionEnabled(IMAP_RegRoot & "\Extensions\" & extension)
        End Function

        Public Sub SetIMAPExtensionEnabled(ByVal extension As String, ByVal enabled As Boolean)
            SetExtensionEnabled(IMAP_RegRoot & "\Extensions\" & extension, enabled)
        End Sub

        Public Function IMAPAuthenticationExtension_Enabled(ByVal mechanism As String) As Boolean
            Return ExtensionEnabled(IMAP_RegRoot & "\Extensions\AUTH\" & mechanism)
        End Function

        Public Sub SetIMAPAuthenticationExtensionEnabled(ByVal mechanism As String, ByVal enabled As Boolean)
            SetExtensionEnabled(IMAP_RegRoot & "\Extensions\AUTH\" & mechanism, enabled)
        End Sub

        Public Function POPExtensionEnabled(ByVal mechanism As String) As Boolean
            Return ExtensionEnabled(POP_RegRoot & "\Extensions\AUTH\" & mechanism)
        End Function

        Public Sub SetPOPExtensionEnabled(ByVal mechanism As String, ByVal enabled As Boolean)
            SetExtensionEnabled(POP_RegRoot & "\Extensions\AUTH\" & mechanism, enabled)
        End Sub

        Public Function SMTPProtocol_Enabled(ByVal mechanism As String) As Boolean
            Return ExtensionEnabled(SMTP_RegRoot & "\Extensions\AUTH\" & mechanism)
        End Function

        Public Sub SetSMTPProtocolEnabled(ByVal mechanism As String, ByVal enabled As Boolean)
            SetExtensionEnabled(SMTP_RegRoot & "\Extensions\AUTH\" & mechanism, enabled)
        End Sub

        ''' <summary>
        ''' IPv6 for one protocol: the product's "IPv6 Status" 0 turns it off everywhere, 1 on
        ''' everywhere, 2 leaves it to the protocol's own "IPv6 Status" (1 = on).
        ''' </summary>
        Public Function GetIPv6SupportEnabled(ByVal protocol As String) As Boolean
            Dim sHost As String = modRemoteAdmin.gHost
            Select Case RegistryAccess.GetRegistryLong(CylaTia_RegRoot, "IPv6 Status", 0, sHost)
                Case 1
                    Return True
                Case 2
                    Dim sKey As String
                    Select Case UCase(If(protocol, ""))
                        Case "LS" : sKey = "Connectors\LS"
                        Case "POPC" : sKey = "Connectors\POP"
                        Case "SF" : sKey = "Connectors\SF"
                        Case "SMS" : sKey = "Connectors\SMS"
                        Case "SMTP" : sKey = "Connectors\SMTP"
                        Case "HTTPMAIL" : sKey = "Services\HTTPMAIL"
                        Case "IMAPS", "IMAP" : sKey = "Services\IMAP"
                        Case "LDAP" : sKey = "Services\LDAP"
                        Case "POPS", "POP" : sKey = "Services\POP"
                        Case Else : Return False
                    End Select
                    Return RegistryAccess.GetRegistryLong(CylaTia_RegRoot & "\" & sKey, "IPv6 Status", 0, sHost) = 1
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region "SMTP connector"
        Public Function GetSMTPLong(ByVal host As String, ByVal valueName As String, ByVal defaultValue As Integer) As Integer
            Return RegistryAccess.GetRegistryLong(SMTP_RegRoot, valueName, defaultValue, host)
        End Function

        Public Function GetSMTPBadMailAddress(ByVal host As String) As String
            Return RegistryAccess.GetRegistryString(SMTP_RegRoot, "Bad Mail Notification Sender Address", "", host)
        End Function
#End Region

#Region "Access control"
        ' The default for each access type is 1 (grant every address) or 0 (deny every address);
        ' the stored access entries are the exceptions to it.

        Private Function DefaultAccessLocation(ByVal accessType As String, ByRef valueName As String, ByRef defaultMode As Integer) As String
            Select Case UCase(If(accessType, ""))
                Case "POP"
                    valueName = "Default Access Authorization"
                    defaultMode = 1
                    Return POP_RegRoot
                Case "RELAY"
                    valueName = "Default Relay Authorization"
                    defaultMode = 0
                    Return SMTP_RegRoot
                Case Else
                    valueName = "Default Access Authorization"
                    defaultMode = 1
                    Return SMTP_RegRoot
            End Select
        End Function

        Public Function GetDefaultAccessAuthorization(ByVal accessType As String, ByVal host As String) As Integer
            Dim sValueName As String = "", nDefault As Integer
            Dim sKey As String = DefaultAccessLocation(accessType, sValueName, nDefault)
            Return RegistryAccess.GetRegistryLong(sKey, sValueName, nDefault, host)
        End Function

        Public Sub SetDefaultAccessAuthorization(ByVal mode As Integer, ByVal accessType As String, ByVal host As String)
            Dim sValueName As String = "", nDefault As Integer
            Dim sKey As String = DefaultAccessLocation(accessType, sValueName, nDefault)
            WriteLong(sKey, sValueName, mode, host)
        End Sub

        Public Function GetDefaultRelayAccessAuthorization(ByVal host As String) As Integer
            Return GetDefaultAccessAuthorization("RELAY", host)
        End Function

        ''' <summary>
        ''' The right an access entry of this type carries: the access type itself ("SMTP", "POP",
        ''' "RELAY"), so entries of one type are told from the others.
        ''' </summary>
        Public Function GetRight(ByVal accessType As String) As String
            Return UCase(Trim(If(accessType, "")))
        End Function
#End Region

#Region "Addresses and text"
        ''' <summary>
        ''' The index-th (1-based) item of a delimited list; "" when there is no such item.
        ''' </summary>
        Public Function GetListItem(ByVal list As String, ByVal delimiter As String, ByVal index As Integer) As String
            If String.IsNullOrEmpty(list) OrElse index < 1 Then Return ""
            If String.IsNullOrEmpty(delimiter) Then Return If(index = 1, list, "")
            Dim items() As String = list.Split(New String() {delimiter}, StringSplitOptions.None)
            If index > items.Length Then Return ""
            Return items(index - 1)
        End Function

        Private ReadOnly EmailPattern As New Regex("^[^@\s<>\[\]""(),;:\\]+@([A-Za-z0-9\-_]+\.)*[A-Za-z0-9\-_]+$|^[^@\s<>\[\]""(),;:\\]+@\[[0-9A-Fa-f:.]+\]$")

        Public Function IsValidEmail(ByVal address As String) As Boolean
            If String.IsNullOrEmpty(address) Then Return False
            Dim s As String = address.Trim()
            If s.Length > 254 Then Return False
            If Not EmailPattern.IsMatch(s) Then Return False
            Dim sLocal As String = s.Substring(0, s.LastIndexOf("@"c))
            Return Not (sLocal.StartsWith(".") OrElse sLocal.EndsWith(".") OrElse sLocal.Contains(".."))
        End Function

        ''' <summary>
        ''' Removes an address type wrapper: "[SMTP:user@domain]" gives "user@domain",
        ''' "[SF:po/mailbox]" gives "po/mailbox". Anything else is returned trimmed.
        ''' </summary>
        Public Function StripAddress(ByVal address As String) As String
            If address Is Nothing Then Return ""
            Dim s As String = address.Trim()
            If s.StartsWith("[") AndAlso s.EndsWith("]") Then
                Dim nColon As Integer = s.IndexOf(":"c)
                If nColon > 0 Then Return s.Substring(nColon + 1, s.Length - nColon - 2).Trim()
                Return s.Substring(1, s.Length - 2).Trim()
            End If
            Return s
        End Function

        ''' <summary>
        ''' The plain user@domain of an address written as "[SMTP:user@domain]",
        ''' "Name &lt;user@domain&gt;" or "mailto:user@domain".
        ''' </summary>
        Public Function GetSMTPAddress(ByVal address As String) As String
            Dim s As String = StripAddress(address)
            Dim nOpen As Integer = s.LastIndexOf("<"c)
            Dim nClose As Integer = s.LastIndexOf(">"c)
            If nOpen >= 0 AndAlso nClose > nOpen Then s = s.Substring(nOpen + 1, nClose - nOpen - 1).Trim()
            If s.StartsWith("mailto:", StringComparison.OrdinalIgnoreCase) Then s = s.Substring(7).Trim()
            If s.StartsWith("SMTP:", StringComparison.OrdinalIgnoreCase) Then s = s.Substring(5).Trim()
            Return s
        End Function

        ''' <summary>
        ''' True when an [SMTP:address] mapping exists. The address map belongs to the record part of
        ''' the library (CylaTia.Administration.AddressMap); its shared SMTPMappingExists answers,
        ''' and postoffice/destination come back from it.
        ''' </summary>
        Public Function SMTPMappingExists(ByVal address As String, ByRef postoffice As String, ByRef destination As String, ByVal host As String) As Boolean
            Dim tMap As Type = Type.GetType("CylaTia.Administration.AddressMap, CylaTia.Administration.Records", False, True)
            If tMap Is Nothing Then
                For Each a As Assembly In AppDomain.CurrentDomain.GetAssemblies()
                    tMap = a.GetType("CylaTia.Administration.AddressMap", False, True)
                    If tMap IsNot Nothing Then Exit For
                Next
            End If
            If tMap Is Nothing Then Throw New InvalidOperationException("The address map is not available.")

            Dim args() As Object = {address, postoffice, destination, host}
            Dim result As Object = tMap.InvokeMember("SMTPMappingExists", BindingFlags.InvokeMethod Or BindingFlags.Public Or BindingFlags.Static, Nothing, Nothing, args)
            postoffice = CStr(args(1))
            destination = CStr(args(2))
            Return CBool(result)
        End Function

        ''' <summary>
        ''' A vCalendar date-time "yyyyMMddTHHmmss" (optionally ending in Z, or a date alone).
        ''' </summary>
        Public Function VCalDateToVBDate(ByVal vcalDate As String) As Date
            Dim s As String = If(vcalDate, "").Trim().TrimEnd("Z"c, "z"c)
            Dim formats() As String = {"yyyyMMdd'T'HHmmss", "yyyyMMdd'T'HHmm", "yyyyMMdd"}
            Return Date.ParseExact(s, formats, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None)
        End Function

        Public Function FileExists(ByVal path As String) As Boolean
            If String.IsNullOrEmpty(path) Then Return False
            Return IO.File.Exists(path)
        End Function
#End Region

    End Module

End Namespace
