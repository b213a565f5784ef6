' Stand-in for the mail server's administration library (CylaTia.Administration): Settings, the
' catalogue of named settings that property pages read and write by name. Each setting knows its
' store: a registry value of the server (HKLM\SOFTWARE\CylaTia\CylaTia\...), a postoffice or mailbox
' option (the SystemOption files), or, for webmailBindings, the WebMail host headers recorded under
' HKLM\SOFTWARE\CylaTia\CylaTia\Services\WebMail\Sites\<host header> (value "Postoffice").
' Parameters: "Host" (server, else the connected server), "Postoffice", "Mailbox", "Filter-Postoffice".
Imports System.Data
Imports Microsoft.Win32

Namespace CylaTia.Administration

    Public Class Settings

        Private Const Root As String = "SOFTWARE\CylaTia\CylaTia"
        Private Const SitesKey As String = Root & "\Services\WebMail\Sites"

        Friend Enum SettingStore
            RegistryNumber
            RegistryText
            PostofficeOption
            MailboxOption
            WebMailBindings
        End Enum

        Private Shared ReadOnly CatalogueLock As New Object
        Private Shared Catalogue As Dictionary(Of String, Setting)

        ''' <summary>
        ''' One allowed value of a setting: sKey is the stored (numeric) value, sValue its text.
        ''' </summary>
        Public Class SettingKeyValuePair
            Private ReadOnly msKey As String
            Private ReadOnly msValue As String

            Friend Sub New(ByVal key As String, ByVal text As String)
                msKey = key
                msValue = text
            End Sub

            Public ReadOnly Property sKey As String
                Get
                    Return msKey
                End Get
            End Property

            Public ReadOnly Property sValue As String
                Get
                    Return msValue
                End Get
            End Property
        End Class

        ''' <summary>
        ''' A named setting: where it is stored, its label, default and allowed values.
        ''' </summary>
        Public Class Setting
            Friend Name As String
            Friend Label As String
            Friend Store As SettingStore
            Friend KeyPath As String
            Friend ValueName As String
            Friend DefaultValue As String
            Friend Choices As List(Of SettingKeyValuePair)

            Private msValue As String = ""
            Private mValueSets As List(Of SettingKeyValuePair)
            Private mValueTable As DataTable

            Friend Sub New(ByVal name As String, ByVal label As String, ByVal store As SettingStore, ByVal keyPath As String, ByVal valueName As String, ByVal defaultValue As String, Optional ByVal choices As List(Of SettingKeyValuePair) = Nothing)
                Me.Name = name
                Me.Label = label
                Me.Store = store
                Me.KeyPath = keyPath
                Me.ValueName = valueName
                Me.DefaultValue = defaultValue
                Me.Choices = choices
            End Sub

            Friend Function Copy() As Setting
                Dim o As New Setting(Name, Label, Store, KeyPath, ValueName, DefaultValue, Choices)
                If Choices IsNot Nothing AndAlso Not HasReferences(Choices) Then o.mValueSets = Choices
                Return o
            End Function

            ''' <summary>
            ''' The value to store with SetValue; GetSettingValue and FetchControlValue fill it.
            ''' </summary>
            Public Property value As String
                Get
                    Return msValue
                End Get
                Set(ByVal v As String)
                    msValue = If(v, "")
                End Set
            End Property

            ''' <summary>
            ''' The allowed values, or Nothing when the setting takes free text or its values still
            ''' refer to the system (see Settings.ExpandSystemReferences).
            ''' </summary>
            Public ReadOnly Property valuesets As IEnumerable(Of SettingKeyValuePair)
                Get
                    Return mValueSets
                End Get
            End Property

            Friend Sub SetValueSets(ByVal sets As List(Of SettingKeyValuePair))
                mValueSets = sets
            End Sub

            ''' <summary>
            ''' The rows of a table setting, loaded by FetchControlValue; Nothing before that.
            ''' </summary>
            Public ReadOnly Property valuetable As DataTable
                Get
                    Return mValueTable
                End Get
            End Property

            Public Function GetLocalizedLabel(ByVal language As String) As String
                Return Label
            End Function

            ''' <summary>
            ''' The stored value for params, or the default when none is stored. For a table
            ''' setting, the number of rows.
            ''' </summary>
            Public Function GetSettingValue(ByVal params As Dictionary(Of String, String)) As String
                Dim sHost As String = Param(params, "Host", modRemoteAdmin.gHost)
                Select Case Store
                    Case SettingStore.RegistryNumber
                        Dim sText As String = RegistryAccess.GetRegistryString(KeyPath, ValueName, Nothing, sHost)
                        If sText Is Nothing Then Return DefaultValue
                        Return CStr(RegistryAccess.GetRegistryLong(KeyPath, ValueName, CInt(Val(DefaultValue)), sHost))
                    Case SettingStore.RegistryText
                        Return RegistryAccess.GetRegistryString(KeyPath, ValueName, DefaultValue, sHost)
                    Case SettingStore.PostofficeOption, SettingStore.MailboxOption
                        Dim sValue As String = Nothing
                        If OptionStore.TryRead(sHost, OptionScope(), OptionQuery(params), ValueName, sValue) Then Return sValue
                        Return DefaultValue
                    Case Else
                        Return CStr(LoadBindings(params).Rows.Count)
                End Select
            End Function

            ''' <summary>
            ''' Loads value (and, for a table setting, valuetable) for params.
            ''' </summary>
            Public Sub FetchControlValue(ByVal params As Dictionary(Of String, String))
                If Store = SettingStore.WebMailBindings Then
                    mValueTable = LoadBindings(params)
                    msValue = CStr(mValueTable.Rows.Count)
                Else
                    msValue = GetSettingValue(params)
                End If
            End Sub

            ''' <summary>
            ''' Stores value for params. A numeric setting takes a whole number, or "" to go back to
            ''' its default. Throws when the value cannot be stored.
            ''' </summary>
            Public Sub SetValue(ByVal params As Dictionary(Of String, String))
                Dim sHost As String = Param(params, "Host", modRemoteAdmin.gHost)
                Select Case Store
                    Case SettingStore.RegistryNumber
                        Dim sText As String = msValue.Trim()
                        If sText.Length = 0 Then
                            If RegistryAccess.HostIsRemote(sHost) Then Throw New InvalidOperationException("The settings of server " & sHost & " cannot be changed from here.")
                            RegistryAccess.DeleteRegistryValue(KeyPath, ValueName)
                            Exit Sub
                        End If
                        Dim nValue As Integer
                        If Not Integer.TryParse(sText, nValue) Then
                            Throw New FormatException(Label & ": """ & msValue & """ is not a whole number.")
                        End If
                        If RegistryAccess.HostIsRemote(sHost) Then
                            If SystemOption.SetRemoteRegistryWord(sHost, KeyPath, ValueName, nValue) = 0 Then
                                Throw New InvalidOperationException("The settings of server " & sHost & " cannot be changed from here.")
                            End If
                        Else
                            RegistryAccess.SetRegistryLong(KeyPath, ValueName, nValue)
                        End If
                    Case SettingStore.RegistryText
                        If RegistryAccess.HostIsRemote(sHost) Then
                            If SystemOption.SetRemoteRegistryString(sHost, KeyPath, ValueName, msValue) = 0 Then
                                Throw New InvalidOperationException("The settings of server " & sHost & " cannot be changed from here.")
                            End If
                        Else
                            RegistryAccess.SetRegistryString(KeyPath, ValueName, msValue)
                        End If
                    Case SettingStore.PostofficeOption, SettingStore.MailboxOption
                        If Not OptionStore.Write(sHost, OptionScope(), OptionQuery(params), ValueName, msValue) Then
                            Throw New InvalidOperationException(Label & " could not be stored for " & OptionQuery(params) & ".")
                        End If
                    Case Else
                        Throw New NotSupportedException(Name & " is read from the WebMail site settings and is not set here.")
                End Select
            End Sub

            Private Function OptionScope() As Integer
                Return If(Store = SettingStore.PostofficeOption, SystemOption.ScopeEnum.PostOffice, SystemOption.ScopeEnum.Mailbox)
            End Function

            Private Function OptionQuery(ByVal params As Dictionary(Of String, String)) As String
                Dim sPostoffice As String = Param(params, "Postoffice", "")
                If Store = SettingStore.PostofficeOption Then Return sPostoffice
                Return sPostoffice & "/" & Param(params, "Mailbox", "")
            End Function

            ''' <summary>
            ''' WebMail host headers (columns Host, Postoffice), only those of "Filter-Postoffice"
            ''' when that parameter is given.
            ''' </summary>
            Private Function LoadBindings(ByVal params As Dictionary(Of String, String)) As DataTable
                Dim table As New DataTable(Name)
                table.Columns.Add("Host", GetType(String))
                table.Columns.Add("Postoffice", GetType(String))
                Dim sHost As String = Param(params, "Host", modRemoteAdmin.gHost)
                If RegistryAccess.HostIsRemote(sHost) Then Return table
                Dim sFilter As String = Param(params, "Filter-Postoffice", "")
                Using sites As RegistryKey = Registry.LocalMachine.OpenSubKey(KeyPath, False)
                    If sites Is Nothing Then Return table
                    For Each sSite As String In sites.GetSubKeyNames()
                        Dim sPostoffice As String = RegistryAccess.GetRegistryString(KeyPath & "\" & sSite, ValueName, "", "")
                        If sFilter.Length = 0 OrElse String.Equals(sPostoffice, sFilter, StringComparison.OrdinalIgnoreCase) Then
                            table.Rows.Add(sSite, sPostoffice)
                        End If
                    Next
                End Using
                Return table
            End Function
        End Class

        ''' <summary>
        ''' A registry value of the server, read again on every GetValue so a change shows at once.
        ''' </summary>
        Public Class MonitoredRegistryValue
            Private ReadOnly msKeyPath As String
            Private ReadOnly msValueName As String
            Private ReadOnly mnDefault As Integer

            Public Sub New(ByVal keyPath As String, ByVal valueName As String, ByVal defaultValue As Integer)
                msKeyPath = keyPath
                msValueName = valueName
                mnDefault = defaultValue
            End Sub

            Public Function GetValue() As Integer
                Return RegistryAccess.GetRegistryLong(msKeyPath, msValueName, mnDefault, modRemoteAdmin.gHost)
            End Function
        End Class

        Private Shared Function Param(ByVal params As Dictionary(Of String, String), ByVal name As String, ByVal defaultValue As String) As String
            Dim s As String = Nothing
            If params IsNot Nothing AndAlso params.TryGetValue(name, s) AndAlso s IsNot Nothing Then Return s
            Return If(defaultValue, "")
        End Function

        Private Shared Function HasReferences(ByVal sets As List(Of SettingKeyValuePair)) As Boolean
            For Each p As SettingKeyValuePair In sets
                If p.sValue.Contains("{") Then Return True
            Next
            Return False
        End Function

        Private Shared Function Choices(ByVal ParamArray keysAndTexts() As String) As List(Of SettingKeyValuePair)
            Dim l As New List(Of SettingKeyValuePair)
            For i As Integer = 0 To keysAndTexts.Length - 2 Step 2
                l.Add(New SettingKeyValuePair(keysAndTexts(i), keysAndTexts(i + 1)))
            Next
            Return l
        End Function

        ''' <summary>
        ''' Loads the setting catalogue (once per process).
        ''' </summary>
        Public Shared Sub GetSettingList(ByVal params As Dictionary(Of String, String))
            SyncLock CatalogueLock
                If Catalogue IsNot Nothing Then Exit Sub
                Dim c As New Dictionary(Of String, Setting)(StringComparer.OrdinalIgnoreCase)
                Dim add = Sub(o As Setting) c(o.Name) = o
                Const XMPP As String = Root & "\Services\XMPP"
                Const SMTP As String = Root & "\Connectors\SMTP"
                Const WebMail As String = Root & "\Services\WebMail\Options"
                Const N As SettingStore = SettingStore.RegistryNumber
                Const T As SettingStore = SettingStore.RegistryText

                add(New Setting("sysChatStatus", "Chat status", N, XMPP, "Status", "0",
                                Choices("0", "Disabled", "1", "Enabled for Everyone", "2", "Configured per Postoffice")))
                add(New Setting("sysChatBOSHStatus", "Enable XMPP BOSH connections", N, XMPP, "BOSH Status", "0"))
                add(New Setting("sysProxyStatus", "Enable SOCKS5 / bytestream proxy", N, XMPP, "Proxy Status", "0"))
                add(New Setting("sysChatXMPPStatus", "Enable XMPP socket connections", N, XMPP, "XMPP Status", "0"))
                add(New Setting("sysChatAdvertiseTLS", "Advertise TLS support", N, XMPP, "Advertise TLS", "0"))
                add(New Setting("sysChatRequireTLS", "Require TLS support", N, XMPP, "Require TLS", "0"))
                add(New Setting("sysChatCarbons", "Message carbons (copies to every connected client)", N, XMPP, "Carbons", "0"))
                add(New Setting("sysChatTime", "Entity time (clients may ask for the server time)", N, XMPP, "Entity Time", "0"))
                add(New Setting("sysChatStreamManagement", "Stream management (resume dropped connections)", N, XMPP, "Stream Management", "0"))
                add(New Setting("sysChatCSIStatus", "Client state indication", N, XMPP, "CSI Status", "0"))
                add(New Setting("sysChatMAMStatus", "Message archive management", N, XMPP, "MAM Status", "0"))
                add(New Setting("sysChatBlockingStatus", "Blocking command (users may block contacts)", N, XMPP, "Blocking Status", "0"))
                add(New Setting("sysChatPubSubStatus", "Publish-subscribe", N, XMPP, "PubSub Status", "0"))
                add(New Setting("sysChatPEPStatus", "Personal eventing protocol", N, XMPP, "PEP Status", "0"))
                add(New Setting("sysChatPEPNotifyPresence", "Personal eventing notifies on presence", N, XMPP, "PEP Notify Presence", "0"))
                add(New Setting("sysChatAdvertiseOMEMO", "Advertise OMEMO encryption", N, XMPP, "Advertise OMEMO", "0"))
                add(New Setting("sysChatGuestHost", "Guest chat host", T, XMPP, "Guest Host", ""))
                add(New Setting("sysChatGuestPort", "Guest chat port", N, XMPP, "Guest Port", ""))
                add(New Setting("sysChatGuestSSL", "Guest chat uses SSL", N, XMPP, "Guest SSL", "0"))
                add(New Setting("sysChatAllowGuests", "Allow invitations to be sent to external chat users", N, XMPP, "Allow Guests", "0"))
                add(New Setting("sysChatSMTPHost", "SMTP host for chat invitations", T, XMPP, "SMTP Host", ""))
                add(New Setting("sysChatSMTPPort", "SMTP port for chat invitations", N, XMPP, "SMTP Port", ""))
                add(New Setting("sysHTTPUploadHost", "HTTP upload host", T, XMPP, "HTTP Upload Host", ""))
                add(New Setting("sysHTTPUploadPort", "HTTP upload port", N, XMPP, "HTTP Upload Port", ""))
                add(New Setting("sysHTTPUploadSSL", "HTTP upload uses SSL", N, XMPP, "HTTP Upload SSL", "0"))
                add(New Setting("sysRosterSource", "Roster source", N, XMPP, "Roster Source", "0",
                                Choices("0", "Users' own contacts", "1", "Everyone in the user's postoffice", "2", "The postoffice's address directory")))
                add(New Setting("poRosterSource", "Roster source of {Postoffice}", SettingStore.PostofficeOption, "", "XMPP-RosterSource", "-1",
                                Choices("-1", "As set for the server", "0", "Users' own contacts", "1", "Everyone in {Postoffice}", "2", "The address directory of {Postoffice}")))

                add(New Setting("sysLoginAuditing", "Audit logins", N, Root & "\Auditing", "Login Auditing", "0"))
                add(New Setting("sysMailboxAuditing", "Audit mailbox changes", N, Root & "\Auditing", "Mailbox Auditing", "0"))

                add(New Setting("smtpBypassGreylistingOnSPF", "Do not greylist senders that pass an SPF check", N, SMTP, "Greylist Bypass On SPF", "0"))
                add(New Setting("smtpBypassGreylistingOnIPv6", "Do not greylist connections over IPv6", N, SMTP, "Greylist Bypass On IPv6", "0"))
                add(New Setting("smtpOutboundFailedRecipientLimitThresholdEnabled", "Log if failed recipients exceeds", N, SMTP, "Outbound Failed Recipient Limit Threshold Enabled", "0"))
                add(New Setting("smtpOutboundFailedRecipientLimitThreshold", "Failed recipients per hour", N, SMTP, "Outbound Failed Recipient Limit Threshold", "0"))

                add(New Setting("webmailSMS", "Users can send SMS messages via EAS", N, WebMail, "SMS Enabled", "0"))
                add(New Setting("sysSignUpStatus", "Anonymous users can access WebMail /SignUp URL", N, WebMail, "SignUp Status", "0"))
                add(New Setting("webmailBindings", "WebMail host headers", SettingStore.WebMailBindings, SitesKey, "Postoffice", ""))

                add(New Setting("poFacebookStatus", "Facebook logins", SettingStore.PostofficeOption, "", "Facebook-Status", "0"))
                add(New Setting("poFacebookAppID", "Facebook application ID", SettingStore.PostofficeOption, "", "Facebook-AppID", ""))
                add(New Setting("poFacebookAppSecret", "Facebook application secret", SettingStore.PostofficeOption, "", "Facebook-AppSecret", ""))

                add(New Setting("mailboxMustChangePassword", "User must change password at next login", SettingStore.MailboxOption, "", "Mailbox-MustChangePassword", "0"))

                Catalogue = c
            End SyncLock
        End Sub

        ''' <summary>
        ''' The setting of that name, or Nothing when the catalogue has none. Each call gives a
        ''' fresh Setting, so values set on one do not leak into another.
        ''' </summary>
        Public Shared Function GetControl(ByVal name As String, ByVal params As Dictionary(Of String, String)) As Setting
            GetSettingList(params)
            Dim o As Setting = Nothing
            If String.IsNullOrEmpty(name) OrElse Not Catalogue.TryGetValue(name, o) Then Return Nothing
            Return o.Copy()
        End Function

        ''' <summary>
        ''' Resolves the system references {Postoffice}, {Mailbox} and {Host} in the setting's label
        ''' and allowed values from params, and makes those values the setting's valuesets.
        ''' </summary>
        Public Shared Sub ExpandSystemReferences(ByRef setting As Setting, ByVal params As Dictionary(Of String, String))
            If setting Is Nothing Then Exit Sub
            Dim sHost As String = Param(params, "Host", modRemoteAdmin.gHost)
            If sHost.Length = 0 Then sHost = "this server"
            Dim expand = Function(s As String) s.Replace("{Postoffice}", Param(params, "Postoffice", "the postoffice")) _
                                                .Replace("{Mailbox}", Param(params, "Mailbox", "the mailbox")) _
                                                .Replace("{Host}", sHost)
            setting.Label = expand(setting.Label)
            If setting.Choices IsNot Nothing Then
                Dim sets As New List(Of SettingKeyValuePair)
                For Each p As SettingKeyValuePair In setting.Choices
                    sets.Add(New SettingKeyValuePair(p.sKey, expand(p.sValue)))
                Next
                setting.SetValueSets(sets)
            End If
        End Sub

        ''' <summary>
        ''' Authentication required of inbound deliveries to local mailboxes: 0 none, 1 for every
        ''' connection, 2 as each postoffice decides.
        ''' </summary>
        Public Shared Function GetForceAuthenticationForLocalDelivery(ByVal host As String) As Integer
            Return RegistryAccess.GetRegistryLong(Root & "\Connectors\SMTP", "Force Authentication For Local Delivery", 0, host)
        End Function

        Public Shared Sub SetForceAuthenticationForLocalDelivery(ByVal mode As Integer, ByVal host As String)
            If RegistryAccess.HostIsRemote(host) Then
                If SystemOption.SetRemoteRegistryWord(host, Root & "\Connectors\SMTP", "Force Authentication For Local Delivery", mode) = 0 Then
                    Throw New InvalidOperationException("The settings of server " & host & " cannot be changed from here.")
                End If
            Else
                RegistryAccess.SetRegistryLong(Root & "\Connectors\SMTP", "Force Authentication For Local Delivery", mode)
            End If
        End Sub

    End Class

End Namespace
