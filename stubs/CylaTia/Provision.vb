' Stand-in for the mail server's provisioning engine (CylaTia.Provision): the provisioning switch, the list
' of provisionable services (plug-ins) with their stored status and settings, the built-in provisioner of
' the mail server itself and the default settings applied to new postoffices and mailboxes.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports Microsoft.Win32

Namespace CylaTia.Provision

    ''' <summary>A provisioning plug-in as the configuration view handles it.</summary>
    Public Interface IProvision
        Function Get_ShortName() As String
        ReadOnly Property IsEnabled As Boolean
        ReadOnly Property IsMandatory As Boolean
        Sub SetStatus(ByVal enabled As Boolean)
        Sub SaveConfiguration()
    End Interface

    ''' <summary>
    ''' Provisioning engine. Its switch is HKLM\SOFTWARE\CylaTia\CylaTia\Provision "Enabled". The services
    ''' are the built-in provisioner of the mail server (ProvisionCylaTia, short name "CylaTia") and the
    ''' plug-ins registered as sub-keys of Provision\Services (value "Type": the assembly-qualified name of
    ''' a class derived from ProvisionBase, "Order": position). Each service keeps its status ("Enabled")
    ''' and its settings as values of Provision\Services\&lt;short name&gt;.
    ''' </summary>
    Public Module modProvision

        Friend Const ProvisionKeyPath As String = "Provision"
        Friend Const ServicesKeyPath As String = "Provision\Services"

        ''' <summary>Text log of the provisioning runs (shown in the details of the creation dialogs).</summary>
        Public Class ProvisionWriter
            Private ReadOnly Text As New StringBuilder
            Private ReadOnly SyncRoot As New Object

            Public Sub WriteLine(ByVal line As String)
                SyncLock SyncRoot
                    Text.AppendLine(line)
                End SyncLock
            End Sub

            Public Function GetText() As String
                SyncLock SyncRoot
                    Return Text.ToString()
                End SyncLock
            End Function

            Public Sub Clear()
                SyncLock SyncRoot
                    Text.Length = 0
                End SyncLock
            End Sub
        End Class

        ''' <summary>One service of the list.</summary>
        Public Class ProvisionableService
            Public Property Index As Integer
            Public Property Provisioner As ProvisionBase
        End Class

        ''' <summary>The services, loaded from the registry.</summary>
        Public Class ProvisionableServices
            Public ReadOnly Property Services As New List(Of ProvisionableService)

            ''' <summary>
            ''' Loads the services. flags 1 lists every service for configuration; flags 0 lists the services
            ''' that provision (the enabled ones, or all with includeDisabled). Plug-ins that cannot be loaded
            ''' are reported to writer and left out.
            ''' </summary>
            Public Sub Load(ByVal flags As Integer, ByVal writer As Object, ByVal postoffice As String, ByVal includeDisabled As Boolean)
                Services.Clear()
                Dim all As New List(Of ProvisionBase)
                all.Add(New ProvisionCylaTia())
                Dim registered As New List(Of KeyValuePair(Of Integer, ProvisionBase))
                Using key As RegistryKey = CylaTiaRegistry.OpenKey(ServicesKeyPath, False)
                    If key IsNot Nothing Then
                        For Each name As String In key.GetSubKeyNames()
                            If String.Equals(name, ProvisionCylaTia.BuiltInShortName, StringComparison.OrdinalIgnoreCase) Then Continue For
                            Using serviceKey As RegistryKey = key.OpenSubKey(name)
                                Dim typeName As String = CStr(serviceKey.GetValue("Type", ""))
                                Try
                                    Dim pluginType As Type = Type.GetType(typeName, True, True)
                                    Dim plugin As ProvisionBase = CType(Activator.CreateInstance(pluginType), ProvisionBase)
                                    If String.IsNullOrEmpty(plugin.ShortName()) Then plugin.Register(name)
                                    Dim order As Integer
                                    Integer.TryParse(CStr(serviceKey.GetValue("Order", 0)), order)
                                    registered.Add(New KeyValuePair(Of Integer, ProvisionBase)(order, plugin))
                                Catch ex As Exception
                                    If writer IsNot Nothing Then writer.WriteLine(String.Format("The provisioning service {0} could not be loaded: {1}", name, ex.Message))
                                End Try
                            End Using
                        Next
                    End If
                End Using
                registered.Sort(Function(a, b) a.Key.CompareTo(b.Key))
                For Each pair In registered
                    all.Add(pair.Value)
                Next
                For Each provisioner As ProvisionBase In all
                    provisioner.LoadConfiguration()
                    If flags = 1 OrElse includeDisabled OrElse provisioner.IsEnabled OrElse provisioner.IsMandatory Then
                        Services.Add(New ProvisionableService With {.Index = Services.Count, .Provisioner = provisioner})
                    End If
                Next
            End Sub

            ''' <summary>Removes a postoffice through every service (the plug-ins first, the mail server last).</summary>
            Public Sub Remove(ByVal postoffice As String)
                Load(0, Writer, postoffice, False)
                For i As Integer = Services.Count - 1 To 0 Step -1
                    Dim provisioner As ProvisionBase = Services(i).Provisioner
                    Try
                        provisioner.Deprovision(postoffice, Writer)
                    Catch ex As Exception
                        Writer.WriteLine(String.Format("{0}: removing {1} failed: {2}", provisioner.DisplayName, postoffice, ex.Message))
                        If provisioner.IsMandatory Then Throw
                    End Try
                Next
            End Sub
        End Class

        Public ReadOnly Writer As New ProvisionWriter
        Public ReadOnly ServiceList As New ProvisionableServices

        Private CachedUseProvisioning As Boolean? = Nothing

        ''' <summary>Whether postoffices are created through the provisioning services; read once unless refresh.</summary>
        Public Function UseProvisioning(Optional ByVal refresh As Boolean = False) As Boolean
            If refresh OrElse Not CachedUseProvisioning.HasValue Then
                CachedUseProvisioning = CylaTiaRegistry.GetBooleanValue(ProvisionKeyPath, "Enabled", False)
            End If
            Return CachedUseProvisioning.Value
        End Function

        ''' <summary>Stores the switch; this console uses it after a restart (or UseProvisioning(True)).</summary>
        Public Sub SetUseProvisioning(ByVal enabled As Boolean)
            CylaTiaRegistry.SetValue(ProvisionKeyPath, "Enabled", enabled)
        End Sub

        ''' <summary>Reads the switch and loads the services at snap-in start.</summary>
        Public Sub InitProvisioningEngine()
            Try
                If UseProvisioning(True) Then ServiceList.Load(0, Writer, Nothing, False)
            Catch ex As Exception
                Writer.WriteLine("The provisioning engine could not start: " & ex.Message)
            End Try
        End Sub

        ''' <summary>The domains of a postoffice.</summary>
        Public Function GetAccountDomains(ByVal postoffice As String) As String()
            Dim domains As New List(Of String)
            Dim domain As Object = AdministrationObjects.CreateBound("Domain", "")
            Try
                SetDomainSearch(domain, postoffice)
                If CInt(domain.FindFirstDomain()) = 1 Then
                    Do
                        domains.Add(CStr(domain.DomainName))
                        SetDomainSearch(domain, postoffice)
                    Loop While CInt(domain.FindNextDomain()) = 1
                End If
            Finally
                AdministrationObjects.Dispose(domain)
            End Try
            Return domains.ToArray()
        End Function

        Friend Sub SetDomainSearch(ByVal domain As Object, ByVal postoffice As String)
            domain.AccountName = postoffice
            domain.DomainName = ""
            domain.AliasName = ""
            domain.AliasMode = -1
            domain.DomainRedirectionHosts = ""
            domain.DomainRedirectionStatus = -1
            domain.UpStreamHost = ""
            domain.PollForMessages = -1
            domain.PollInterval = -1
            domain.RetainMode = -1
            domain.Status = -1
        End Sub

    End Module

    ''' <summary>
    ''' Base of the provisioning services. Public browsable properties of a derived class are its settings
    ''' (edited in a property grid) and are stored with SaveConfiguration.
    ''' </summary>
    Public MustInherit Class ProvisionBase
        Implements IProvision

        Private _ShortName As String
        Private _IsEnabled As Boolean = True

        Public Event PropertyError(ByVal Description As String, ByVal PropName As String)

        Protected Sub New(ByVal shortName As String)
            _ShortName = shortName
        End Sub

        Friend Sub Register(ByVal shortName As String)
            _ShortName = shortName
        End Sub

        Public Function ShortName() As String
            Return _ShortName
        End Function

        Public Function Get_ShortName() As String Implements IProvision.Get_ShortName
            Return _ShortName
        End Function

        <Browsable(False)> Public MustOverride ReadOnly Property Code As String
        <Browsable(False)> Public MustOverride ReadOnly Property DisplayName As String
        <Browsable(False)> Public Overridable ReadOnly Property IsInstalled As Boolean = True
        <Browsable(False)> Public Overridable ReadOnly Property IsVisible As Boolean = True
        <Browsable(False)> Public Overridable ReadOnly Property IsMandatory As Boolean Implements IProvision.IsMandatory

        <Browsable(False)> Public ReadOnly Property IsEnabled As Boolean Implements IProvision.IsEnabled
            Get
                Return _IsEnabled
            End Get
        End Property

        Public Sub SetStatus(ByVal enabled As Boolean) Implements IProvision.SetStatus
            _IsEnabled = enabled
        End Sub

        Private ReadOnly Property KeyPath As String
            Get
                Return ServicesKeyPath & "\" & _ShortName
            End Get
        End Property

        ''' <summary>Reads the stored status and settings.</summary>
        Friend Sub LoadConfiguration()
            Using key As RegistryKey = CylaTiaRegistry.OpenKey(KeyPath, False)
                If key Is Nothing Then Return
                _IsEnabled = CInt(key.GetValue("Enabled", If(_IsEnabled, 1, 0))) <> 0
                LoadSettings(key)
            End Using
        End Sub

        ''' <summary>Stores the status and settings.</summary>
        Public Sub SaveConfiguration() Implements IProvision.SaveConfiguration
            Using key As RegistryKey = CylaTiaRegistry.CreateKey(KeyPath)
                key.SetValue("Enabled", If(_IsEnabled, 1, 0), RegistryValueKind.DWord)
                SaveSettings(key)
            End Using
        End Sub

        Protected Overridable Sub LoadSettings(ByVal key As RegistryKey)
        End Sub

        Protected Overridable Sub SaveSettings(ByVal key As RegistryKey)
        End Sub

        Protected Sub ReportPropertyError(ByVal description As String, ByVal propertyName As String)
            RaiseEvent PropertyError(description, propertyName)
        End Sub

        ''' <summary>Provisions a new postoffice described by parameters (Postoffice, Domains, Quota, AdminPassword).</summary>
        Public MustOverride Sub Provision(ByVal parameters As ProvisionParameterManager, ByVal writer As Object)

        ''' <summary>Removes what the service keeps for a postoffice.</summary>
        Public MustOverride Sub Deprovision(ByVal postoffice As String, ByVal writer As Object)

        Public Overrides Function ToString() As String
            Return DisplayName
        End Function

    End Class

    ''' <summary>Named parameters of a provisioning run; each holds a list of values.</summary>
    Public Class ProvisionParameterManager

        Private ReadOnly Items As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)

        ''' <summary>Sets (replace) or extends parameter name with value split at separator (Nothing: one value); empty pieces are dropped.</summary>
        Public Sub SetItemsFromString(ByVal name As String, ByVal value As Object, ByVal separator As String, ByVal replace As Boolean)
            Dim values As List(Of String) = Nothing
            If replace OrElse Not Items.TryGetValue(name, values) Then
                values = New List(Of String)
                Items(name) = values
            End If
            Dim text As String = If(value Is Nothing, "", value.ToString())
            If String.IsNullOrEmpty(separator) Then
                If text.Length > 0 Then values.Add(text)
            Else
                values.AddRange(text.Split({separator}, StringSplitOptions.RemoveEmptyEntries))
            End If
        End Sub

        Public Function GetItems(ByVal name As String) As String()
            Dim values As List(Of String) = Nothing
            If Items.TryGetValue(name, values) Then Return values.ToArray()
            Return New String() {}
        End Function

        Public Function GetItem(ByVal name As String) As String
            Dim values() As String = GetItems(name)
            If values.Length = 0 Then Return ""
            Return values(0)
        End Function

    End Class

    ''' <summary>
    ''' The mail server's own provisioner: creates a postoffice with its folders, default settings, domains,
    ''' address mappings and postmaster mailbox, and removes it again. Works through the administration
    ''' library's records.
    ''' </summary>
    Public Class ProvisionCylaTia
        Inherits ProvisionBase

        Friend Const BuiltInShortName As String = "CylaTia"

        Private _PostmasterName As String = "postmaster"

        Public Sub New()
            MyBase.New(BuiltInShortName)
        End Sub

        ''' <summary>Target server: "" = this machine.</summary>
        <Browsable(False)> Public Property Host As String = ""

        Public Overrides ReadOnly Property Code As String
            Get
                Return "CYLATIA"
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayName As String
            Get
                Return "CylaTia postoffices, domains and mailboxes"
            End Get
        End Property

        Public Overrides ReadOnly Property IsMandatory As Boolean
            Get
                Return True
            End Get
        End Property

        <Category("Postmaster"), Description("Create a postmaster mailbox, with administrator rights and the administrator password given, in every new postoffice.")>
        Public Property CreatePostmasterMailbox As Boolean = True

        <Category("Postmaster"), Description("Name of the postmaster mailbox.")>
        Public Property PostmasterName As String
            Get
                Return _PostmasterName
            End Get
            Set(ByVal value As String)
                If String.IsNullOrEmpty(value) OrElse value.IndexOfAny({"/"c, "\"c, "@"c, " "c}) >= 0 Then
                    ReportPropertyError("The postmaster name must be a mailbox name without spaces, '/', '\' or '@'.", "PostmasterName")
                    Return
                End If
                _PostmasterName = value
            End Set
        End Property

        Protected Overrides Sub LoadSettings(ByVal key As RegistryKey)
            CreatePostmasterMailbox = CInt(key.GetValue("Create Postmaster Mailbox", If(CreatePostmasterMailbox, 1, 0))) <> 0
            _PostmasterName = CStr(key.GetValue("Postmaster Name", _PostmasterName))
        End Sub

        Protected Overrides Sub SaveSettings(ByVal key As RegistryKey)
            key.SetValue("Create Postmaster Mailbox", If(CreatePostmasterMailbox, 1, 0), RegistryValueKind.DWord)
            key.SetValue("Postmaster Name", _PostmasterName, RegistryValueKind.String)
        End Sub

        Private Shared Sub Log(ByVal writer As Object, ByVal line As String)
            If writer Is Nothing Then writer = modProvision.Writer
            writer.WriteLine(line)
        End Sub

        Public Overrides Sub Provision(ByVal parameters As ProvisionParameterManager, ByVal writer As Object)
            Dim postoffice As String = parameters.GetItem("Postoffice")
            If postoffice.Length = 0 Then Throw New ArgumentException("No postoffice was given.")

            Dim record As Object = AdministrationObjects.CreateBound("Postoffice", Host)
            Try
                record.Account = postoffice
                record.Name = postoffice
                record.Status = 1
                record.AddPostoffice()
            Finally
                AdministrationObjects.Dispose(record)
            End Try
            Log(writer, "Created postoffice " & postoffice & ".")

            If Not Administration.RegistryAccess.HostIsRemote(Host) Then
                CreatePostofficeDirectoryStructure(postoffice)
                ApplyPostofficeDefaults(postoffice)
            End If

            For Each domainName As String In parameters.GetItems("Domains")
                Dim domain As Object = AdministrationObjects.CreateBound("Domain", Host)
                Try
                    SetDomainSearch(domain, postoffice)
                    domain.DomainName = domainName
                    domain.Status = 1
                    domain.DomainRedirectionStatus = 0
                    If CInt(domain.AddDomain()) = 0 Then Throw New InvalidOperationException("The domain " & domainName & " could not be created.")
                Finally
                    AdministrationObjects.Dispose(domain)
                End Try
                Log(writer, String.Format("Added domain {0} to {1}.", domainName, postoffice))
            Next

            Dim password As String = parameters.GetItem("AdminPassword")
            If CreatePostmasterMailbox AndAlso password.Length > 0 Then
                Dim quota As Integer = -1
                If Integer.TryParse(parameters.GetItem("Quota"), quota) = False OrElse quota <= 0 Then quota = -1
                CreateMailboxes(parameters, {_PostmasterName}, password, "ADMIN", quota, postoffice, True, False)
                Log(writer, String.Format("Created mailbox {0} in {1}.", _PostmasterName, postoffice))
            End If
        End Sub

        Public Overrides Sub Deprovision(ByVal postoffice As String, ByVal writer As Object)
            If String.IsNullOrEmpty(postoffice) Then Return

            Dim map As Object = AdministrationObjects.CreateBound("AddressMap", Host)
            Try
                Do
                    map.Account = postoffice
                    map.SourceAddress = ""
                    map.DestinationAddress = ""
                    map.Scope = ""
                    map.Status = -1
                    If CInt(map.FindFirstAddressMap()) <> 1 Then Exit Do
                    map.RemoveAddressMap(False)
                Loop
            Finally
                AdministrationObjects.Dispose(map)
            End Try

            Dim login As Object = AdministrationObjects.CreateBound("Login", Host)
            Try
                Do
                    login.UserName = ""
                    login.Password = ""
                    login.Account = postoffice
                    login.Description = ""
                    login.Rights = ""
                    login.Status = -1
                    If CInt(login.FindFirstLogin()) <> 1 Then Exit Do
                    login.RemoveLogin()
                Loop
            Finally
                AdministrationObjects.Dispose(login)
            End Try

            For Each domainName As String In GetAccountDomains(postoffice)
                Dim domain As Object = AdministrationObjects.CreateBound("Domain", Host)
                Try
                    SetDomainSearch(domain, postoffice)
                    domain.DomainName = domainName
                    domain.RemoveDomain()
                Finally
                    AdministrationObjects.Dispose(domain)
                End Try
            Next

            Dim record As Object = AdministrationObjects.CreateBound("Postoffice", Host)
            Try
                record.Account = ""
                record.Name = postoffice
                record.Status = -1
                record.RemovePostoffice()
            Finally
                AdministrationObjects.Dispose(record)
            End Try

            If Not Administration.RegistryAccess.HostIsRemote(Host) Then
                For Each folder As String In {ServerPaths.PostofficeConfigDirectory(postoffice), Path.Combine(ServerPaths.MailRoot(), postoffice)}
                    If Directory.Exists(folder) Then Directory.Delete(folder, True)
                Next
            End If
            Log(writer, "Removed postoffice " & postoffice & ".")
        End Sub

        ''' <summary>
        ''' Creates mailboxes with their logins (rights logonType), folders and default settings; optionally
        ''' maps mailbox@domain for each domain of the postoffice and adds directory entries.
        ''' </summary>
        Public Sub CreateMailboxes(ByVal parameters As Object, ByVal mailboxes() As String, ByVal password As String, ByVal logonType As String,
                                   ByVal quota As Integer, ByVal postoffice As String, ByVal createDomainEmails As Boolean, ByVal createDirectoryEntries As Boolean)
            Dim created As New List(Of String)
            For Each mailboxName As String In mailboxes
                If String.IsNullOrEmpty(mailboxName) Then Continue For

                Dim mailbox As Object = AdministrationObjects.CreateBound("Mailbox", Host)
                Try
                    mailbox.Postoffice = postoffice
                    mailbox.MailboxName = mailboxName
                    mailbox.Limit = quota
                    mailbox.RedirectAddress = ""
                    mailbox.RedirectStatus = 0
                    mailbox.Status = 1
                    mailbox.AddMailbox()
                Finally
                    AdministrationObjects.Dispose(mailbox)
                End Try

                Dim login As Object = AdministrationObjects.CreateBound("Login", Host)
                Try
                    login.Account = postoffice
                    login.Description = ""
                    login.Password = If(password, "")
                    login.Rights = If(String.IsNullOrEmpty(logonType), "USER", logonType)
                    login.Status = 1
                    login.UserName = mailboxName & "@" & postoffice
                    login.AddLogin()
                Finally
                    AdministrationObjects.Dispose(login)
                End Try

                If Not Administration.RegistryAccess.HostIsRemote(Host) Then
                    Directory.CreateDirectory(Path.Combine(ServerPaths.MailboxDirectory(postoffice, mailboxName), "inbox"))
                End If
                For Each setting In CylaTiaHelper.GetDefaultMailboxSettings(postoffice, False)
                    AdministrationObjects.SetOption(2, postoffice & "/" & mailboxName, setting.Key, setting.Value, Host)
                Next

                If createDomainEmails Then
                    For Each domainName As String In GetAccountDomains(postoffice)
                        Dim address As String = mailboxName & "@" & domainName
                        If Not MappingExists("[SMTP:" & address & "]") Then
                            AddMapping(postoffice, "[SMTP:" & address & "]", "[SF:" & postoffice & "/" & mailboxName & "]")
                        End If
                    Next
                End If
                created.Add(mailboxName)
            Next

            If createDirectoryEntries AndAlso created.Count > 0 Then
                Dim domains() As String = GetAccountDomains(postoffice)
                AddDirectoryEntries(If(domains.Length > 0, domains(0), postoffice), created.ToArray(), postoffice)
            End If
        End Sub

        Private Function MappingExists(ByVal source As String) As Boolean
            Dim map As Object = AdministrationObjects.CreateBound("AddressMap", Host)
            Try
                map.Account = ""
                map.SourceAddress = source
                map.DestinationAddress = ""
                map.Scope = ""
                map.Status = -1
                Return CInt(map.GetAddressMap()) = 1
            Finally
                AdministrationObjects.Dispose(map)
            End Try
        End Function

        Private Sub AddMapping(ByVal postoffice As String, ByVal source As String, ByVal destination As String)
            Dim map As Object = AdministrationObjects.CreateBound("AddressMap", Host)
            Try
                map.Account = postoffice
                map.SourceAddress = source
                map.DestinationAddress = destination
                map.Scope = ""
                map.Status = 1
                map.AddAddressMap()
            Finally
                AdministrationObjects.Dispose(map)
            End Try
        End Sub

        ''' <summary>
        ''' Adds a directory entry (store entry and global directory record) for each mailbox, with its display
        ''' name and the address mailbox@domain.
        ''' </summary>
        Public Sub AddDirectoryEntries(ByVal domain As String, ByVal mailboxes() As String, ByVal postoffice As String)
            For Each mailboxName As String In mailboxes
                If String.IsNullOrEmpty(mailboxName) Then Continue For
                Dim entryId As String = "[" & mailboxName & "]"
                Dim locator As String = String.Format("VCF://{0}/{1}/$VCFROOT/{2}", postoffice, mailboxName, entryId)
                Dim address As String = Mailbox.GetDefaultSender(postoffice, mailboxName, 0)
                If String.IsNullOrEmpty(address) Then address = mailboxName & "@" & domain
                Dim displayName As String = New Mailbox With {.Postoffice = postoffice, .Mailbox = mailboxName}.GetDisplayName()
                If String.IsNullOrEmpty(displayName) Then displayName = mailboxName
                Dim encodedName As String = PriraTo.TransferEncoding.EncodeMIMEHeader(displayName, "UTF-8", False, False)

                StoreLibrary.Directory_OpenEntry(locator, "")
                SetEntryProperty("POSTOFFICE", postoffice)
                SetEntryProperty("MAILBOX", mailboxName)
                SetEntryProperty("DIRECTORYID", entryId)
                SetEntryProperty("DISPLAYNAME", encodedName)
                SetEntryProperty("PR_DISPLAY_NAME", encodedName)
                SetEntryProperty("EMAIL", address)
                SetEntryProperty("PR_EMAIL_ADDRESS", address)
                StoreLibrary.DirectoryEntry_Commit()

                Dim record As Object = AdministrationObjects.CreateBound("Directory", Host)
                Try
                    record.Account = postoffice
                    record.DirectoryEntryID = entryId
                    record.DirectoryLocatorID = locator
                    record.DisplayName = encodedName
                    record.MailAddress = "[SMTP:" & address & "]"
                    record.EntryType = 0
                    record.AddDirectory()
                Finally
                    AdministrationObjects.Dispose(record)
                End Try
            Next
        End Sub

        Private Shared Sub SetEntryProperty(ByVal name As String, ByVal value As String)
            StoreLibrary.SetEntryProperty(name, value)
        End Sub

        ''' <summary>Creates the configuration and mail folders of a postoffice on this machine.</summary>
        Public Shared Sub CreatePostofficeDirectoryStructure(ByVal postoffice As String)
            Dim configFolder As String = ServerPaths.PostofficeConfigDirectory(postoffice)
            For Each folder As String In {configFolder, Path.Combine(configFolder, "mailboxes"), Path.Combine(configFolder, "GROUPS"),
                                          Path.Combine(configFolder, "LISTS"), Path.Combine(configFolder, "rules"),
                                          Path.Combine(Path.Combine(ServerPaths.MailRoot(), postoffice), "mailroot"),
                                          Path.Combine(Path.Combine(ServerPaths.MailRoot(), postoffice), "VCFROOT")}
                Directory.CreateDirectory(folder)
            Next
            ' Callers spell the mail folder "mailroot" and "MAILROOT", one folder on Windows; elsewhere a link joins them.
            Dim upper As String = Path.Combine(Path.Combine(ServerPaths.MailRoot(), postoffice), "MAILROOT")
            If Environment.OSVersion.Platform = PlatformID.Unix AndAlso Not Directory.Exists(upper) Then symlink("mailroot", upper)
        End Sub

        Private Declare Function symlink Lib "libc" (ByVal target As String, ByVal linkPath As String) As Integer

        ''' <summary>Writes the stored postoffice defaults as options of the postoffice.</summary>
        Public Shared Sub ApplyPostofficeDefaults(ByVal postoffice As String)
            For Each setting In CylaTiaHelper.GetDefaultPostofficeSettings(False)
                AdministrationObjects.SetOption(Core.MEConstants.MEScope.KeyPostoffice, postoffice, setting.Key, setting.Value, "")
            Next
        End Sub

        ''' <summary>
        ''' Deletes a group of this machine: its mappings, its line in the postoffice's GROUPS.TAB and its member
        ''' file GROUPS\&lt;group&gt;.TAB. False when that fails or the group is on another host.
        ''' </summary>
        Public Shared Function DeleteGroup(ByVal group As String, ByVal postoffice As String, ByVal host As String) As Boolean
            If String.IsNullOrEmpty(group) OrElse Administration.RegistryAccess.HostIsRemote(host) Then Return False
            Try
                RemoveMappingsTo(postoffice, group, host)
                Dim folder As String = ServerPaths.PostofficeConfigDirectory(postoffice)
                Dim table As String = Path.Combine(folder, "GROUPS.TAB")
                If File.Exists(table) Then
                    Dim lines As New List(Of String)(File.ReadAllLines(table, Encoding.UTF8))
                    If lines.RemoveAll(Function(line) String.Equals(line.Split(ControlChars.Tab)(0), group, StringComparison.OrdinalIgnoreCase)) > 0 Then
                        File.WriteAllLines(table, lines.ToArray(), New UTF8Encoding(False))
                    End If
                End If
                Dim memberFile As String = Path.Combine(Path.Combine(folder, "GROUPS"), group & ".TAB")
                If File.Exists(memberFile) Then File.Delete(memberFile)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deletes a mailing list of this machine: its mappings, its settings LISTS\&lt;list&gt;.CFG and its members
        ''' LISTS\&lt;list&gt;.TAB. False when that fails or the list is on another host.
        ''' </summary>
        Public Shared Function DeleteList(ByVal list As String, ByVal postoffice As String, ByVal host As String) As Boolean
            If String.IsNullOrEmpty(list) OrElse Administration.RegistryAccess.HostIsRemote(host) Then Return False
            Try
                RemoveMappingsTo(postoffice, list, host)
                Dim folder As String = Path.Combine(ServerPaths.PostofficeConfigDirectory(postoffice), "LISTS")
                For Each extension As String In {".CFG", ".TAB"}
                    Dim listFile As String = Path.Combine(folder, list & extension)
                    If File.Exists(listFile) Then File.Delete(listFile)
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ' Mappings whose destination is [<connector>:postoffice/name].
        Private Shared Sub RemoveMappingsTo(ByVal postoffice As String, ByVal name As String, ByVal host As String)
            Dim suffix As String = ":" & postoffice & "/" & name & "]"
            Dim targets As New List(Of String())
            Dim map As Object = AdministrationObjects.CreateBound("AddressMap", host)
            Try
                map.Account = postoffice
                map.SourceAddress = ""
                map.DestinationAddress = ""
                map.Scope = ""
                map.Status = -1
                If CInt(map.FindFirstAddressMap()) = 1 Then
                    Do
                        If CStr(map.DestinationAddress).EndsWith(suffix, StringComparison.OrdinalIgnoreCase) Then
                            targets.Add({CStr(map.SourceAddress), CStr(map.DestinationAddress)})
                        End If
                        map.Account = postoffice
                        map.SourceAddress = ""
                        map.DestinationAddress = ""
                        map.Scope = ""
                        map.Status = -1
                    Loop While CInt(map.FindNextAddressMap()) = 1
                End If
                For Each target In targets
                    map.Account = postoffice
                    map.SourceAddress = target(0)
                    map.DestinationAddress = target(1)
                    map.Scope = ""
                    map.Status = -1
                    If CInt(map.GetAddressMap()) = 1 Then map.RemoveAddressMap(False)
                Next
            Finally
                AdministrationObjects.Dispose(map)
            End Try
        End Sub

        ''' <summary>
        ''' The address inside "[TYPE:address]" when TYPE is addressType ("" for another type); an address
        ''' without brackets is returned as it is.
        ''' </summary>
        Public Shared Function GetAddressMapAddress(ByVal address As String, ByVal addressType As String) As String
            If String.IsNullOrEmpty(address) Then Return ""
            Dim text As String = address.Trim()
            If Not (text.StartsWith("[") AndAlso text.EndsWith("]")) Then Return text
            Dim colon As Integer = text.IndexOf(":"c)
            If colon < 0 Then Return ""
            If Not String.Equals(text.Substring(1, colon - 1), addressType, StringComparison.OrdinalIgnoreCase) Then Return ""
            Return text.Substring(colon + 1, text.Length - colon - 2)
        End Function

        ''' <summary>
        ''' Makes the mailbox's first mapped SMTP address its default sender and reply address, where they
        ''' are not set yet.
        ''' </summary>
        Public Shared Sub SetDefaultAndReturnAddress(ByVal postoffice As String, ByVal mailbox As String, ByVal host As String)
            Dim address As String = CylaTia.Mailbox.FirstMappedAddress(postoffice, mailbox, host)
            If String.IsNullOrEmpty(address) Then Return
            Dim query As String = postoffice & "/" & mailbox
            For Each valueName As String In {"DefaultAddress", "ReplyAddress"}
                If String.IsNullOrEmpty(AdministrationObjects.GetOption(2, query, valueName, host)) Then
                    AdministrationObjects.SetOption(2, query, valueName, address, host)
                End If
            Next
        End Sub

    End Class

    ''' <summary>
    ''' Default settings applied to new postoffices (POSTOFFICE.DEF in the configuration directory) and to new
    ''' mailboxes of a postoffice (postoffices\&lt;po&gt;\MAILBOX.DEF): lines "name=value".
    ''' </summary>
    Public NotInheritable Class CylaTiaHelper

        ''' <summary>The settings offered for editing even while they have no value.</summary>
        Private Shared ReadOnly PostofficeSettingNames() As String = {"WebMail-FileStoreEnabled", "WebMail-Shares", "WebMail-SpellcheckEmailsBeforeSending",
            "WebMail-MessageSpamAction", "Outbound-Recipient-Policy", "LocalDeliveryRequiresAuthentication", "Postoffice-Quota-Limit-Enabled", "Geo-Login-Mode", "WebAdmin-Enabled"}
        Private Shared ReadOnly MailboxSettingNames() As String = {"Outbound-Recipient-Policy", "SMTP-Inbound-Message-UsageRestrictionEnabled", "WebMail-MessageSpamAction"}

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property DefaultPostofficeSettingsAvailable As Boolean
            Get
                Return CylaTiaRegistry.GetString("", "Configuration Directory").Length > 0
            End Get
        End Property

        Public Shared ReadOnly Property DefaultMailboxSettingsAvailable As Boolean
            Get
                Return DefaultPostofficeSettingsAvailable
            End Get
        End Property

        Private Shared Function PostofficeDefaultsFile() As String
            Return Path.Combine(ServerPaths.ConfigDirectory(), "POSTOFFICE.DEF")
        End Function

        Private Shared Function MailboxDefaultsFile(ByVal postoffice As String) As String
            Return Path.Combine(ServerPaths.PostofficeConfigDirectory(postoffice), "MAILBOX.DEF")
        End Function

        Public Shared Function GetDefaultPostofficeSettings(ByVal includeEmpty As Boolean) As Dictionary(Of String, String)
            Return ReadSettings(PostofficeDefaultsFile(), PostofficeSettingNames, includeEmpty)
        End Function

        Public Shared Function GetDefaultMailboxSettings(ByVal postoffice As String, ByVal includeEmpty As Boolean) As Dictionary(Of String, String)
            Return ReadSettings(MailboxDefaultsFile(postoffice), MailboxSettingNames, includeEmpty)
        End Function

        Public Shared Sub SetDefaultPostofficeSettings(ByVal settings As Dictionary(Of String, String))
            WriteSettings(PostofficeDefaultsFile(), settings)
        End Sub

        Public Shared Sub SetDefaultMailboxSettings(ByVal postoffice As String, ByVal settings As Dictionary(Of String, String))
            WriteSettings(MailboxDefaultsFile(postoffice), settings)
        End Sub

        Private Shared Function ReadSettings(ByVal fileName As String, ByVal knownNames() As String, ByVal includeEmpty As Boolean) As Dictionary(Of String, String)
            Dim settings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            If includeEmpty Then
                For Each name As String In knownNames
                    settings(name) = ""
                Next
            End If
            If File.Exists(fileName) Then
                For Each line As String In File.ReadAllLines(fileName)
                    Dim equals As Integer = line.IndexOf("="c)
                    If equals <= 0 Then Continue For
                    Dim value As String = line.Substring(equals + 1)
                    If includeEmpty OrElse value.Length > 0 Then settings(line.Substring(0, equals)) = value
                Next
            End If
            Return settings
        End Function

        Private Shared Sub WriteSettings(ByVal fileName As String, ByVal settings As Dictionary(Of String, String))
            Dim lines As New List(Of String)
            For Each setting In settings
                lines.Add(setting.Key & "=" & If(setting.Value, "").Replace(ControlChars.Cr, " ").Replace(ControlChars.Lf, " "))
            Next
            Directory.CreateDirectory(Path.GetDirectoryName(fileName))
            File.WriteAllLines(fileName, lines.ToArray())
        End Sub

    End Class

    ''' <summary>Domain-name validation.</summary>
    Public NotInheritable Class Domain

        Private Sub New()
        End Sub

        ''' <summary>
        ''' True for a host name of dot-separated labels (letters, digits, hyphens; international names in
        ''' their Unicode form too), or an IPv4 address, or an IPv6 address when allowIPv6.
        ''' </summary>
        Public Shared Function ValidDomain(ByVal name As String, ByVal allowIPv6 As Boolean) As Boolean
            If String.IsNullOrEmpty(name) Then Return False
            Dim text As String = name.Trim()
            If text.StartsWith("[") AndAlso text.EndsWith("]") Then text = text.Substring(1, text.Length - 2)
            Dim address As Net.IPAddress = Nothing
            If Net.IPAddress.TryParse(text, address) Then
                If address.AddressFamily = Net.Sockets.AddressFamily.InterNetworkV6 Then Return allowIPv6
                Return text.Split("."c).Length = 4
            End If
            Try
                text = New Globalization.IdnMapping().GetAscii(text.TrimEnd("."c))
            Catch ex As ArgumentException
                Return False
            End Try
            If text.Length > 253 Then Return False
            Dim labels() As String = text.Split("."c)
            If labels.Length < 2 Then Return False
            For Each label As String In labels
                If label.Length = 0 OrElse label.Length > 63 OrElse label.StartsWith("-") OrElse label.EndsWith("-") Then Return False
                For Each c As Char In label
                    If Not (Char.IsLetterOrDigit(c) AndAlso c < ChrW(128) OrElse c = "-"c) Then Return False
                Next
            Next
            Return True
        End Function

    End Class

End Namespace
