' Builds the top-level messaging manager node. Configure adds three action-pane commands and the
' children for postoffices, bad mail, quarantine and filters. It also adds optional nodes gated by
' product version, registry flags and plugin registry entries. The constructor sets the name and
' icon and runs Configure unless told not to. OnAction routes the registered command tags to
' postoffice creation, bulk mail and quota forms, and OnAddPropertyPages adds cluster, licensing
' and footer pages only when license checks pass.
Imports Microsoft.ManagementConsole

Public Class MessagingManagerNode
    Inherits ScopeNodeBase

    ''' <summary>
    ''' Set by Configure and passed to postoffice creation in OnAction; it stays Nothing if
    ''' Configure has not run.
    ''' </summary>
    Private m_PostofficesNode As PostOfficesNode = Nothing

    Sub Configure()
        ' With any child already present, Configure adds no verbs, actions or children, so calling
        ' it again adds nothing twice.
        If Me.Children.Count = 0 Then
            Me.EnabledStandardVerbs = Me.EnabledStandardVerbs Or StandardVerbs.Refresh Or StandardVerbs.Properties

            ' The last argument of each action is the tag that OnAction matches, so a tag changed
            ' here must change there too.
            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Create Postoffice", "Create a new postoffice", -1, "CreatePostoffice"))
            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Email All Users", "Deliver and email message to all mailboxes on the server", -1, "EmailAllUsers"))
            ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Set Quota", "Batch quota configuration for all mailboxes on the server", -1, "SetQuota"))

            m_PostofficesNode = New PostOfficesNode
            Children.Add(m_PostofficesNode)

            Children.Add(New BadMailNode)
            Children.Add(New QuarantineNode)
            Children.Add(New FiltersNode)

            ' Example: a product version of 5 adds the spam protection node, but it adds the black
            ' and white lists only if the SMTP connector's global whitelisting registry value is
            ' 1.
            If (CylaTia.Administration.modConfig.GetProductVersion("") >= 3) Then
                Children.Add(New SpamProtectionNode)
            End If

            If ((CylaTia.Administration.modConfig.GetProductVersion("") >= 11) Or (CylaTia.Administration.RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Connectors\SMTP", "Global whitelisting", 0, "") = 1)) Then
                Children.Add(New BlacklistNode)
                Children.Add(New WhitelistNode)
            End If

            '''' Configure MagicSpam
            If ShowSMTPPlugIn() Then
                If (MagicSpamIsInstalled()) Then
                    Children.Add(New WebPageNode("MagicSpam", MagicSpamURL(), "MagicSpam", "MagicSpam"))
                Else
                    If (GetSMTPPluginState() = SMTPPluginDLLState.None) Then
                        Children.Add(New WebPageNode("MagicSpam", "https://www.vendor.example/magicspam/?Context=MMC", "MagicSpam", "MagicSpam"))
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Passing False builds the node without children or actions, so Configure must be called later
    ''' to populate it.
    ''' </summary>
    Public Sub New(Optional ByVal bConfigure As Boolean = True)
        ' HostAddress comes from the base class; when it is empty, the bracketed host suffix is
        ' left off.
        If Not String.IsNullOrEmpty(HostAddress) Then
            DisplayName = "Messaging Manager " & "[" & HostAddress & "]"
        Else
            DisplayName = "Messaging Manager"
        End If


        Try
            ImageIndex = BrateTecSnapIn.GetIconIndex("MessagingManager")
            SelectedImageIndex = ImageIndex

            HelpTopic = "mehelp.chm::/generaloptions.htm"

            '''' Configure messaging manager 
            If bConfigure Then Configure()

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Any nonzero registry value, not just 1, turns the plugin entry on, and a missing value reads
    ''' as the default 0.
    ''' </summary>
    Private Function ShowSMTPPlugIn() As Boolean
        '''' Check the local machine to see whether we would like to show magic spam or not.
        '''' This is added to avoid accidental installation, which usually occurs with novice users
        '''' or people who are just "playing around" with CylaTia.
        Dim ShowPlugin As Boolean = False

        If CylaTia.Administration.RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Administration", "Show SMTP PlugIn", 0, "") = 0 Then
            ShowPlugin = False
        Else
            ShowPlugin = True
        End If

        Return ShowPlugin

    End Function


    ''' <summary>
    ''' Classifies the configured plugin DLL string: an empty string gives None, a string containing
    ''' "magicspam" in any letter case gives MagicSpam, and anything else gives Other.
    ''' </summary>
    Private Function GetSMTPPluginState() As SMTPPluginDLLState
        '''' Check which DLL is compatible with this build of CylaTia
        '''' as DLLs are built from different editions of CylaTia

        Dim PluginDLL As String
        Dim MyPluginDLLState As SMTPPluginDLLState

        PluginDLL = CylaTia.Administration.RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "Plugin DLL", "", "")
        MyPluginDLLState = SMTPPluginDLLState.None

        If Not String.IsNullOrEmpty(PluginDLL) Then

            '''''''' ASSESS THE SMTP PLUGIN REGISTRY STRING
            If PluginDLL.ToLower.Contains("magicspam") Then
                MyPluginDLLState = SMTPPluginDLLState.MagicSpam
            Else
                MyPluginDLLState = SMTPPluginDLLState.Other
            End If

        End If

        Return MyPluginDLLState

    End Function

    ''' <summary>
    ''' Installation is judged only by a non-empty DisplayName under the plugin's uninstall registry
    ''' key.
    ''' </summary>
    Private Function MagicSpamIsInstalled() As Boolean
        Dim RegKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\MagicSpam for CylaTia"
        Dim MagicSpamInstallationName As String

        MagicSpamInstallationName = CylaTia.Administration.RegistryAccess.GetRegistryString(RegKey, "DisplayName", "", "")

        Return Not String.IsNullOrEmpty(MagicSpamInstallationName)

    End Function

    Private Function MagicSpamURL() As String
        Dim RegKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\MagicSpam for CylaTia"
        Dim MagicSpamWebInterfaceURL As String

        MagicSpamWebInterfaceURL = CylaTia.Administration.RegistryAccess.GetRegistryString(RegKey, "InterfaceURL", "", "")

        ' A missing InterfaceURL value falls back to a fixed local address.
        If String.IsNullOrEmpty(MagicSpamWebInterfaceURL) Then
            MagicSpamWebInterfaceURL = "http://127.0.0.1:6242"
        End If

        Return MagicSpamWebInterfaceURL

    End Function


    ''' <summary>
    ''' Returns True only when the request succeeds and the final response URI equals the input
    ''' string exactly. A redirect or Uri normalisation, such as an added trailing slash, gives
    ''' False. A malformed string throws from the Uri constructor before the Try block, while
    ''' request failures are caught and give False.
    ''' </summary>
    Function WebURLExists(ByVal HostAddress As String) As Boolean
        Dim MyURL As Uri = New Uri(HostAddress)
        WebURLExists = False    ' Default value.

        ' Get a WebRequest object for the Web site whose 
        ' home page you wish to display. 
        Dim wr As System.Net.WebRequest = System.Net.WebRequest.Create(MyURL)
        Try
            Dim wrsp As System.Net.WebResponse = wr.GetResponse()
            ' Get the source stream.
            If wrsp.ResponseUri.AbsoluteUri.ToString() = HostAddress Then
                WebURLExists = True
            End If
            wrsp.Close()
            wr = Nothing
        Catch ex As System.Exception
            wr = Nothing
        End Try

    End Function

    Protected Overrides Sub OnAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        Try

            ' Tags that match no case are ignored.
            Select Case action.Tag

                '''' GENERAL OPTIONS MAIN INTERFACE
                Case "CreatePostoffice"
                    PostOfficesNode.CreatePostoffice(m_PostofficesNode, Me.HostAddress)

                Case "EmailAllUsers"
                    frmEmailUsers.SendMail("", "")

                Case "SetQuota"
                    frmSetQuota.SetQuotas("", Me.HostAddress)

            End Select


        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub


    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Try
            '''''''''''' ADMIN PROPERTIES
            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgGeneralOptionsV2, Nothing, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Administration", New ppgAdminOptions, Nothing, Nothing, Nothing))
            propertyPageCollection.Add(New GenericPropertyPage("Security", New ppgServer, Nothing, Nothing, Nothing))

            ' The Cluster page needs an enterprise installation on a host that IsRemote reports as
            ' not remote.
            If modLicense.IsEnterpriseInstalled(Me.HostAddress) And Not IsRemote(Me.HostAddress) Then
                propertyPageCollection.Add(New GenericPropertyPage("Cluster", New ppgCluster, Nothing, Nothing, Nothing))
            End If

            Dim ProductVersion As Integer = CylaTia.Administration.modConfig.GetProductVersion("")
            ' Both branches require enterprise without premium; the version only selects which
            ' licensing page control is used.
            If ProductVersion >= 8 Then
                ' CylaTia 8 and later contains a new License UI
                If modLicense.IsEnterpriseInstalled(Me.HostAddress) And Not modLicense.IsPremiumInstalled(Me.HostAddress) Then
                    propertyPageCollection.Add(New GenericPropertyPage("Licensing", New ppgLicensingV8, Nothing, Nothing, Nothing))
                End If
            Else
                If modLicense.IsEnterpriseInstalled(Me.HostAddress) And Not modLicense.IsPremiumInstalled(Me.HostAddress) Then
                    propertyPageCollection.Add(New GenericPropertyPage("Licensing", New ppgLicensing, Nothing, Nothing, Nothing))
                End If
            End If

            ' Only add the Footers tab if the global footer license is granted
            If CylaTia.Administration.modLicense.GrantedLicense(13107) = 1 Then
                propertyPageCollection.Add(New GenericPropertyPage("Footers", New ppgGlobalFooter, Nothing, Nothing, Nothing))
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub

End Class
