' Stand-in for the mail server's administration library (CylaTia.Administration.Web): the web server's sites
' that host WebMail/WebAdmin, and the per-host-header settings of those applications.
' No web server is to be had here; this stand-in keeps the web server's configuration in a store of its own,
' in the configuration directory:
'   WEBSERVER.TAB  one item a line, by kind (field 0):
'                  SITE     id, name, state, physical path, footer (1/0)
'                  BINDING  site id, protocol, IP address ("" = all unassigned), port, host header
'                  APP      site id, virtual path, physical path, pool, request length limit, default document,
'                           anonymous user
'                  POOL     name
'                  A new store starts as a fresh web server does: the site "Default Web Site" (id 1) bound to
'                  http port 80, its root in <data directory>\wwwroot.
'   WEBACCESS.TAB  folder, account: the folder access granted to an account
'   WEBSITES.TAB   host header, base, skin, postoffice, language: the settings of each host header
' A manager reads the store when instantiated and writes it back on CommitChanges.
Imports System.IO
Imports System.Net
Imports CylaTia.Administration
Imports CylaTiaAdministrationServicesStore

Namespace CylaTiaAdministrationServicesStore

    Friend Class StoredBinding
        Implements CylaTia.Administration.Web.Servers.IBinding

        Friend Protocol As String = "http"
        Public Property Host As String = "" Implements CylaTia.Administration.Web.Servers.IBinding.Host
        Public Property IPAddress As String = "" Implements CylaTia.Administration.Web.Servers.IBinding.IPAddress
        Public Property Port As Integer = 80 Implements CylaTia.Administration.Web.Servers.IBinding.Port

        Public ReadOnly Property EndPoint As IPEndPoint Implements CylaTia.Administration.Web.Servers.IBinding.EndPoint
            Get
                Dim address As Net.IPAddress = Nothing
                If String.IsNullOrEmpty(IPAddress) OrElse Not Net.IPAddress.TryParse(IPAddress, address) Then address = Net.IPAddress.Any
                Return New IPEndPoint(address, Port)
            End Get
        End Property

        Friend Shared Function SameAddress(ByVal a As String, ByVal b As String) As Boolean
            Dim x As String = If(a, "").Trim()
            Dim y As String = If(b, "").Trim()
            If x = "*" Then x = ""
            If y = "*" Then y = ""
            Return String.Equals(x, y, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    Friend Class StoredVirtualDirectory
        Implements CylaTia.Administration.Web.Servers.IApplication.IVirtualDirectory

        Public Property PhysicalPath As String = "" Implements CylaTia.Administration.Web.Servers.IApplication.IVirtualDirectory.PhysicalPath
    End Class

    Friend Class StoredApplication
        Implements CylaTia.Administration.Web.Servers.IApplication

        ''' <summary>The request length limit a new application gets (that of a fresh web server).</summary>
        Friend Const DefaultRequestLimit As Integer = 30000000

        Friend VirtualPath As String = "/"
        Friend Pool As String = ""
        Friend DefaultDocument As String = ""
        Friend AnonymousUser As String = ""
        Private ReadOnly mRoot As New StoredVirtualDirectory

        Public Property RequestContentLengthLimit As Integer = DefaultRequestLimit Implements CylaTia.Administration.Web.Servers.IApplication.RequestContentLengthLimit

        Public ReadOnly Property RootVirtualDirectory As CylaTia.Administration.Web.Servers.IApplication.IVirtualDirectory Implements CylaTia.Administration.Web.Servers.IApplication.RootVirtualDirectory
            Get
                Return mRoot
            End Get
        End Property

        Friend Property PhysicalPath As String
            Get
                Return mRoot.PhysicalPath
            End Get
            Set(ByVal value As String)
                mRoot.PhysicalPath = If(value, "")
            End Set
        End Property
    End Class

    Friend Class StoredSite
        Implements CylaTia.Administration.Web.Servers.IWebSite

        Friend Id As String
        Friend SiteName As String
        Friend Owner As StoredWebServer
        Friend SiteState As String = "Started"
        Friend Footer As Boolean = True
        Friend ReadOnly BindingList As New List(Of StoredBinding)
        Private ReadOnly mApplications As New Dictionary(Of String, CylaTia.Administration.Web.Servers.IApplication)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal id As String, ByVal name As String, ByVal physicalPath As String)
            Me.Id = id
            SiteName = name
            mApplications("/") = New StoredApplication With {.VirtualPath = "/", .PhysicalPath = physicalPath}
        End Sub

        Public ReadOnly Property Identifier As Object Implements CylaTia.Administration.Web.Servers.IWebSite.Identifier
            Get
                Return Id
            End Get
        End Property

        Public ReadOnly Property Name As String Implements CylaTia.Administration.Web.Servers.IWebSite.Name
            Get
                Return SiteName
            End Get
        End Property

        Public ReadOnly Property State As String Implements CylaTia.Administration.Web.Servers.IWebSite.State
            Get
                Return SiteState
            End Get
        End Property

        Public ReadOnly Property Applications As IDictionary(Of String, CylaTia.Administration.Web.Servers.IApplication) Implements CylaTia.Administration.Web.Servers.IWebSite.Applications
            Get
                Return mApplications
            End Get
        End Property

        Public ReadOnly Property RootApplication As CylaTia.Administration.Web.Servers.IApplication Implements CylaTia.Administration.Web.Servers.IWebSite.RootApplication
            Get
                Return mApplications("/")
            End Get
        End Property

        Public ReadOnly Property Bindings As IEnumerable(Of CylaTia.Administration.Web.Servers.IBinding) Implements CylaTia.Administration.Web.Servers.IWebSite.Bindings
            Get
                Return BindingList.Cast(Of CylaTia.Administration.Web.Servers.IBinding)().ToList()
            End Get
        End Property

        Public Sub AddBinding(ByVal protocol As String, ByVal port As Integer, ByVal ipAddress As String, ByVal hostHeader As String) Implements CylaTia.Administration.Web.Servers.IWebSite.AddBinding
            If GetHttpBinding(protocol, port, ipAddress, hostHeader) IsNot Nothing Then
                Throw New InvalidOperationException(String.Format("The site already has the binding {0}:{1}:{2}.", ipAddress, port, hostHeader))
            End If
            BindingList.Add(New StoredBinding With {.Protocol = If(protocol, "http"), .Port = port, .IPAddress = If(ipAddress, ""), .Host = If(hostHeader, "")})
        End Sub

        Public Function GetHttpBinding(ByVal protocol As String, ByVal port As Integer, ByVal ipAddress As String, ByVal hostHeader As String) As CylaTia.Administration.Web.Servers.IBinding Implements CylaTia.Administration.Web.Servers.IWebSite.GetHttpBinding
            For Each binding As StoredBinding In BindingList
                If String.Equals(binding.Protocol, If(protocol, "http"), StringComparison.OrdinalIgnoreCase) AndAlso binding.Port = port AndAlso
                    StoredBinding.SameAddress(binding.IPAddress, ipAddress) AndAlso
                    String.Equals(binding.Host, If(hostHeader, ""), StringComparison.OrdinalIgnoreCase) Then Return binding
            Next
            Return Nothing
        End Function

        Public Sub RemoveBinding(ByVal binding As CylaTia.Administration.Web.Servers.IBinding) Implements CylaTia.Administration.Web.Servers.IWebSite.RemoveBinding
            BindingList.Remove(TryCast(binding, StoredBinding))
        End Sub
    End Class

    ''' <summary>A session over the web server store: read when made, written by CommitChanges.</summary>
    Friend Class StoredWebServer
        Implements CylaTia.Administration.Web.Servers.IWebServerManager

        Private Const Width As Integer = 8

        Private ReadOnly mPath As String
        Private ReadOnly mSites As New Dictionary(Of String, CylaTia.Administration.Web.Servers.IWebSite)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly mPools As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New()
            mPath = ServicesStore.ConfigPath("", "WEBSERVER.TAB")
            If mPath.Length = 0 Then Throw New InvalidOperationException("The web server's configuration cannot be reached: the server has no configuration directory.")
            Load()
        End Sub

        Friend Shared Function DataPath(ByVal ParamArray parts() As String) As String
            Dim root As String = RegistryAccess.GetRegistryString(ServicesStore.ServerKey, "Data Directory", "", "").Trim()
            If root.Length = 0 Then root = ServicesStore.ConfigDirectory("")
            Dim result As String = root
            For Each part As String In parts
                result = Path.Combine(result, part)
            Next
            Return result
        End Function

        Private Sub Load()
            If Not File.Exists(mPath) Then
                Dim site As New StoredSite("1", "Default Web Site", DataPath("wwwroot")) With {.Owner = Me}
                site.BindingList.Add(New StoredBinding With {.Protocol = "http", .Port = 80})
                mSites.Add(site.Id, site)
                Return
            End If
            For Each row As String() In ServicesStore.ReadTable(mPath, Width)
                Select Case row(0).ToUpperInvariant()
                    Case "SITE"
                        Dim site As New StoredSite(row(1), row(2), row(4)) With {.SiteState = If(row(3).Length = 0, "Started", row(3)), .Footer = row(5) <> "0", .Owner = Me}
                        mSites(site.Id) = site
                    Case "BINDING"
                        Dim site As StoredSite = Find(row(1))
                        If site IsNot Nothing Then
                            site.BindingList.Add(New StoredBinding With {.Protocol = row(2), .IPAddress = row(3), .Port = CInt(ServicesStore.ToNumber(row(4))), .Host = row(5)})
                        End If
                    Case "APP"
                        Dim site As StoredSite = Find(row(1))
                        If site IsNot Nothing Then
                            Dim app As New StoredApplication With {.VirtualPath = row(2), .PhysicalPath = row(3), .Pool = row(4),
                                .DefaultDocument = row(6), .AnonymousUser = row(7)}
                            Dim limit As Integer
                            If Integer.TryParse(row(5), limit) Then app.RequestContentLengthLimit = limit
                            site.Applications(app.VirtualPath) = app
                        End If
                    Case "POOL"
                        mPools(row(1)) = row(1)
                End Select
            Next
        End Sub

        Private Function Find(ByVal id As String) As StoredSite
            Dim site As CylaTia.Administration.Web.Servers.IWebSite = Nothing
            If mSites.TryGetValue(id, site) Then Return CType(site, StoredSite)
            Return Nothing
        End Function

        Public ReadOnly Property Sites As IDictionary(Of String, CylaTia.Administration.Web.Servers.IWebSite) Implements CylaTia.Administration.Web.Servers.IWebServerManager.Sites
            Get
                Return mSites
            End Get
        End Property

        Public ReadOnly Property ApplicationPools As IDictionary(Of String, Object) Implements CylaTia.Administration.Web.Servers.IWebServerManager.ApplicationPools
            Get
                Return mPools
            End Get
        End Property

        Public Function GetArbitrarySiteByName(ByVal name As String) As CylaTia.Administration.Web.Servers.IWebSite Implements CylaTia.Administration.Web.Servers.IWebServerManager.GetArbitrarySiteByName
            For Each site As CylaTia.Administration.Web.Servers.IWebSite In mSites.Values
                If String.Equals(site.Name, name, StringComparison.OrdinalIgnoreCase) Then Return site
            Next
            Return Nothing
        End Function

        ''' <summary>Adds a site called name (the next free id) with its root in physicalPath.</summary>
        Friend Function AddSite(ByVal name As String, ByVal physicalPath As String) As StoredSite
            Dim id As Integer = 1
            For Each key As String In mSites.Keys
                Dim used As Integer
                If Integer.TryParse(key, used) AndAlso used >= id Then id = used + 1
            Next
            Dim site As New StoredSite(CStr(id), name, physicalPath) With {.Owner = Me}
            mSites.Add(site.Id, site)
            Return site
        End Function

        Friend Sub AddPool(ByVal name As String)
            If Not String.IsNullOrEmpty(name) AndAlso Not mPools.ContainsKey(name) Then mPools.Add(name, name)
        End Sub

        Public Sub CommitChanges() Implements CylaTia.Administration.Web.Servers.IWebServerManager.CommitChanges
            Dim rows As New List(Of String())
            For Each pool As String In mPools.Keys
                rows.Add(New String() {"POOL", pool, "", "", "", "", "", ""})
            Next
            For Each site As StoredSite In mSites.Values
                rows.Add(New String() {"SITE", site.Id, site.SiteName, site.SiteState, site.RootApplication.RootVirtualDirectory.PhysicalPath, If(site.Footer, "1", "0"), "", ""})
                For Each binding As StoredBinding In site.BindingList
                    rows.Add(New String() {"BINDING", site.Id, binding.Protocol, binding.IPAddress, CStr(binding.Port), binding.Host, "", ""})
                Next
                For Each pair As KeyValuePair(Of String, CylaTia.Administration.Web.Servers.IApplication) In site.Applications
                    Dim app As StoredApplication = CType(pair.Value, StoredApplication)
                    rows.Add(New String() {"APP", site.Id, pair.Key, app.PhysicalPath, app.Pool, CStr(app.RequestContentLengthLimit), app.DefaultDocument, app.AnonymousUser})
                Next
            Next
            SyncLock ServicesStore.Gate
                ServicesStore.WriteTable(mPath, rows)
            End SyncLock
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Friend Class StoredWebServerFactory
        Implements CylaTia.Administration.Web.Servers.IWebServerManagerFactory

        Public Function InstantiateManager() As CylaTia.Administration.Web.Servers.IWebServerManager Implements CylaTia.Administration.Web.Servers.IWebServerManagerFactory.InstantiateManager
            Return New StoredWebServer()
        End Function
    End Class

End Namespace

Namespace CylaTia.Administration.Web.Servers

    Public Interface IBinding
        ReadOnly Property EndPoint As IPEndPoint
        Property Host As String
        Property IPAddress As String
        Property Port As Integer
    End Interface

    Public Interface IApplication
        Property RequestContentLengthLimit As Integer
        ReadOnly Property RootVirtualDirectory As IVirtualDirectory

        Interface IVirtualDirectory
            Property PhysicalPath As String
        End Interface
    End Interface

    Public Interface IWebSite
        ReadOnly Property Identifier As Object
        ReadOnly Property Name As String
        ReadOnly Property State As String
        ReadOnly Property Applications As IDictionary(Of String, IApplication)
        ReadOnly Property RootApplication As IApplication
        ReadOnly Property Bindings As IEnumerable(Of IBinding)
        Sub AddBinding(ByVal protocol As String, ByVal port As Integer, ByVal ipAddress As String, ByVal hostHeader As String)
        Function GetHttpBinding(ByVal protocol As String, ByVal port As Integer, ByVal ipAddress As String, ByVal hostHeader As String) As IBinding
        Sub RemoveBinding(ByVal binding As IBinding)
    End Interface

    Public Interface IWebServerManager
        Inherits IDisposable
        ReadOnly Property Sites As IDictionary(Of String, IWebSite)
        ReadOnly Property ApplicationPools As IDictionary(Of String, Object)
        Function GetArbitrarySiteByName(ByVal name As String) As IWebSite
        Sub CommitChanges()
    End Interface

    Public Interface IWebServerManagerFactory
        Function InstantiateManager() As IWebServerManager
    End Interface

    Public Class WebServerManagement

        Public Enum WebServerType
            IIS = 0
        End Enum

        Private Sub New()
        End Sub

        ''' <summary>The stand-in web server (its store) serves as IIS.</summary>
        Public Shared Function IsServerTypeInstalled(ByVal serverType As WebServerType) As Boolean
            Return serverType = WebServerType.IIS AndAlso ServicesStore.ConfigDirectory("").Length > 0
        End Function
    End Class

    ''' <summary>Helpers over the web server that hosts the CylaTia web applications.</summary>
    Public Module Site

        Private Const WebMailKey As String = "SOFTWARE\CylaTia\CylaTia\Services\WebMail"

        Public Function GetWebServerManagerFactory() As IWebServerManagerFactory
            If Not WebServerManagement.IsServerTypeInstalled(WebServerManagement.WebServerType.IIS) Then Return Nothing
            Return New StoredWebServerFactory()
        End Function

        ''' <summary>The stand-in web server runs any number of sites.</summary>
        Public Function IISSupportMultipleSites() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' The site "CylaTia &lt;applicationName&gt;" (e.g. "CylaTia WebMail"); with create it is made when missing, its
        ''' root in &lt;application directory&gt;\NET&lt;applicationName&gt;. Nothing when missing and not created.
        ''' </summary>
        Public Function GetCylaTiaAppSite(ByVal manager As IWebServerManager, ByVal applicationName As String, ByVal create As Boolean) As IWebSite
            Dim name As String = "CylaTia " & applicationName
            Dim found As IWebSite = manager.GetArbitrarySiteByName(name)
            If found IsNot Nothing OrElse Not create Then Return found
            Dim server As StoredWebServer = CType(manager, StoredWebServer)
            Dim appDir As String = modLibrary.GetApplicationDirectory()
            Dim root As String = If(appDir.Length > 0, Path.Combine(appDir, "NET" & applicationName), StoredWebServer.DataPath("NET" & applicationName))
            Dim site As StoredSite = server.AddSite(name, root)
            server.AddPool("CylaTiaAppPool")
            CType(site.RootApplication, StoredApplication).Pool = "CylaTiaAppPool"
            Return site
        End Function

        ''' <summary>Adds (or replaces) the application virtualPath of site, run by appPool.</summary>
        Public Function CreateWebDirectory(ByVal site As IWebSite, ByVal virtualPath As String, ByVal physicalPath As String,
                                           ByVal accessFlags As Integer, ByVal appPool As String) As IApplication
            Dim app As New StoredApplication With {.VirtualPath = virtualPath, .PhysicalPath = physicalPath, .Pool = If(appPool, "")}
            site.Applications(virtualPath) = app
            CType(site, StoredSite).Owner.AddPool(appPool)
            Return app
        End Function

        ''' <summary>Removes the application virtualPath of site: 0 when removed, 1 when it had none.</summary>
        Public Function RemoveWebDirectory(ByVal site As IWebSite, ByVal virtualPath As String) As Long
            If String.IsNullOrEmpty(virtualPath) OrElse virtualPath = "/" Then Return 1
            Return If(site.Applications.Remove(virtualPath), 0, 1)
        End Function

        Public Sub SetDefaultDocument(ByVal app As IApplication, ByVal document As String)
            CType(app, StoredApplication).DefaultDocument = If(document, "")
        End Sub

        Public Sub SetDefaultFooter(ByVal site As IWebSite, ByVal enabled As Boolean)
            CType(site, StoredSite).Footer = enabled
        End Sub

        ''' <summary>Makes userName the anonymous identity the application runs under.</summary>
        Public Sub SetWebProxyUserAccount(ByVal app As IApplication, ByVal userName As String, ByVal password As String, ByVal create As Boolean)
            CType(app, StoredApplication).AnonymousUser = If(userName, "")
        End Sub

        ''' <summary>Records that account may read and write physicalPath (WEBACCESS.TAB).</summary>
        Public Sub SetWebSiteDirectoryAccess(ByVal physicalPath As String, ByVal account As String)
            Dim path As String = ServicesStore.ConfigPath("", "WEBACCESS.TAB")
            If path.Length = 0 Then Throw New InvalidOperationException("The server has no configuration directory.")
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, 2)
                If Not rows.Exists(Function(r) String.Equals(r(0), physicalPath, StringComparison.OrdinalIgnoreCase) AndAlso
                                       String.Equals(r(1), account, StringComparison.OrdinalIgnoreCase)) Then
                    rows.Add(New String() {If(physicalPath, ""), If(account, "")})
                    ServicesStore.WriteTable(path, rows)
                End If
            End SyncLock
        End Sub

        ''' <summary>The stored password of the web proxy account (Services\WebMail "Proxy Password"); "" when none.</summary>
        Public Function GetProxyPassword(ByVal host As String) As String
            Return RegistryAccess.GetRegistryString(WebMailKey, "Proxy Password", "", host)
        End Function

        Public Sub SetProxyPassword(ByVal password As String, ByVal host As String)
            If Not ServicesStore.IsLocal(host) Then Throw New InvalidOperationException("The server " & host & " cannot be reached.")
            RegistryAccess.SetRegistryString(WebMailKey, "Proxy Password", If(password, ""))
        End Sub

    End Module

End Namespace

Namespace CylaTia.Administration.Web

    Public Class WebApplication

        Private Sub New()
        End Sub

        Public Enum WebSiteType
            WebAdmin = 0
            Webmail = 1
            Mobile = 2
            MobileWebMail = 3
        End Enum

        ''' <summary>
        ''' The settings of the web applications by host header (WEBSITES.TAB): base, skin, postoffice, language.
        ''' Updates take a list of host headers as ":host1:host2:" (or one host header).
        ''' </summary>
        Public Class Settings

            Private Const Width As Integer = 5

            Private Sub New()
            End Sub

            Private Shared Function HostHeaders(ByVal filter As String) As List(Of String)
                Dim result As New List(Of String)
                For Each part As String In If(filter, "").Split(":"c)
                    If part.Trim().Length > 0 Then result.Add(part.Trim())
                Next
                Return result
            End Function

            Private Shared Function GetField(ByVal hostHeader As String, ByVal host As String, ByVal field As Integer) As String
                Dim headers As List(Of String) = HostHeaders(hostHeader)
                If headers.Count = 0 Then Return ""
                For Each row As String() In ServicesStore.ReadTable(ServicesStore.ConfigPath(host, "WEBSITES.TAB"), Width)
                    If String.Equals(row(0), headers(0), StringComparison.OrdinalIgnoreCase) Then Return row(field)
                Next
                Return ""
            End Function

            Private Shared Sub SetField(ByVal filter As String, ByVal host As String, ByVal field As Integer, ByVal value As String)
                Dim path As String = ServicesStore.ConfigPath(host, "WEBSITES.TAB")
                If path.Length = 0 Then Throw New InvalidOperationException("The site settings of " & If(String.IsNullOrEmpty(host), "this server", host) & " cannot be reached.")
                SyncLock ServicesStore.Gate
                    Dim rows As List(Of String()) = ServicesStore.ReadTable(path, Width)
                    For Each header As String In HostHeaders(filter)
                        Dim row As String() = rows.Find(Function(r) String.Equals(r(0), header, StringComparison.OrdinalIgnoreCase))
                        If row Is Nothing Then
                            row = New String() {header, "", "", "", ""}
                            rows.Add(row)
                        End If
                        row(field) = If(value, "")
                    Next
                    ServicesStore.WriteTable(path, rows)
                End SyncLock
            End Sub

            Public Shared Function GetSiteBaseName(ByVal hostHeader As String, ByVal host As String) As String
                Return GetField(hostHeader, host, 1)
            End Function

            Public Shared Function GetSiteSkinName(ByVal hostHeader As String, ByVal host As String) As String
                Return GetField(hostHeader, host, 2)
            End Function

            Public Shared Function GetSitePostoffice(ByVal hostHeader As String, ByVal host As String) As String
                Return GetField(hostHeader, host, 3)
            End Function

            Public Shared Function GetSiteLanguageName(ByVal hostHeader As String, ByVal host As String) As String
                Return GetField(hostHeader, host, 4)
            End Function

            Public Shared Sub UpdateSiteBase(ByVal hostHeader As String, ByVal baseName As String, ByVal host As String)
                SetField(hostHeader, host, 1, baseName)
            End Sub

            Public Shared Sub UpdateSiteSkin(ByVal hostHeader As String, ByVal skinName As String, ByVal host As String)
                SetField(hostHeader, host, 2, skinName)
            End Sub

            Public Shared Sub UpdateSitePostoffice(ByVal hostHeader As String, ByVal postoffice As String, ByVal host As String)
                SetField(hostHeader, host, 3, postoffice)
            End Sub

            Public Shared Sub UpdateSiteLanguage(ByVal hostHeader As String, ByVal language As String, ByVal host As String)
                SetField(hostHeader, host, 4, language)
            End Sub

            ''' <summary>
            ''' A folder can serve as a site base: not a system folder (_vti_*, bin, App_*), with a skins folder;
            ''' with checkFiles it must also hold files of its own.
            ''' </summary>
            Public Shared Function IsValidBaseFolder(ByRef folder As DirectoryInfo, ByVal checkFiles As Boolean) As Boolean
                If folder Is Nothing OrElse Not folder.Exists Then Return False
                Dim name As String = folder.Name
                If name.StartsWith("_") OrElse name.StartsWith(".") OrElse String.Equals(name, "bin", StringComparison.OrdinalIgnoreCase) OrElse
                    name.StartsWith("App_", StringComparison.OrdinalIgnoreCase) Then Return False
                If Not folder.GetDirectories().Any(Function(d) String.Equals(d.Name, "skins", StringComparison.OrdinalIgnoreCase)) Then Return False
                If checkFiles AndAlso folder.GetFiles().Length = 0 Then Return False
                Return True
            End Function

        End Class

    End Class

End Namespace
