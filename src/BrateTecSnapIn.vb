' The management console snap-in. Its constructor starts two background threads: one initialises
' provisioning and the other checks the licence, possibly showing a tray balloon. It then loads
' the embedded images into the small and large image lists, keyed through a shared name-to-index
' map, and decides whether a connection prompt is needed before building the root node. If a
' prompt is pending, OnInitialize later shows the login dialog and calls PromptForConnection to
' log in and configure that root node. Shared helpers serve icon lookup, exception reports and
' log-file viewing to the rest of the program.
Imports System.Threading
Imports Microsoft.ManagementConsole
Imports System.Drawing
Imports Microsoft.ManagementConsole.Advanced
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Imports CylaTia.Administration

<SnapInSettings("{0927B2F8-AFE5-43dd-B7D8-B1D832E3FD0B}", DisplayName:="CylaTia Management", Description:="CylaTia server configuration and administration", Vendor:="CylaTia Pty Ltd")> _
<SnapInLinkedHelpTopic("mehelp.chm", ApplicationBaseRelative:=True)> _
<SnapInHelpTopic("mehelp.chm", ApplicationBaseRelative:=True)> _
Public Class BrateTecSnapIn : Inherits SnapIn

    Public PromptThread As Threading.Thread = Nothing
    ''' <summary>
    ''' Set by the constructor only when the server component is not installed. It is read twice:
    ''' once to build the root node with False, and again in OnInitialize to show the login prompt.
    ''' </summary>
    Private bPromptForConnection As Boolean = False

    ''' <summary>
    ''' The most recently constructed snap-in. GetIcon reads its SmallImages, so icons can be
    ''' fetched only after a snap-in exists.
    ''' </summary>
    Private Shared Instance As BrateTecSnapIn = Nothing
    ''' <summary>
    ''' A case-insensitive map from icon key to an index that is valid in both SmallImages and
    ''' LargeImages. Each call to LoadIcons rebuilds it.
    ''' </summary>
    Private Shared IconIndexMap As Dictionary(Of String, Integer)

    Private ProvisioningInitialisationThread As Threading.Thread = Nothing
    Private RegistrationInitialisationThread As Threading.Thread = Nothing

    Protected Overrides Sub OnInitialize()
        MyBase.OnInitialize()

        ' The constructor has already set this flag, so the login dialog appears only on hosts
        ' without the server component.
        If bPromptForConnection Then
            Dim dlg As frmLogin = New frmLogin
            Try
                ' Any exception from the dialog is discarded, so the connection attempt below
                ' still runs.
                Me.Console.ShowDialog(dlg)
            Catch ex As Exception

            End Try

            ' This runs whatever the dialog returned.
            Me.PromptForConnection(Me)
        End If
    End Sub


    ''' <summary>
    ''' The order of steps matters. The mailbox display method and Instance are set before the
    ''' threads start and before anything else. The two threads run alongside the rest of the
    ''' constructor and are not joined here. Icons are loaded before the root node is created.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        modMain.gMailboxDisplayMethod = modConfig.GetMailboxDisplayMethod()

        Instance = Me

        ProvisioningInitialisationThread = New Threading.Thread(AddressOf Me.InitialiseProvisioning)
        ProvisioningInitialisationThread.Start()


        RegistrationInitialisationThread = New Threading.Thread(AddressOf Me.InitialiseRegistration)
        RegistrationInitialisationThread.Start()

        LoadIcons()

        ' If the server component is installed, a modal registration form may appear when this
        ' version needs registration. If it is not installed, connection is deferred to
        ' OnInitialize.
        If (modLicense.ServerComponentIsInstalled) Then
            If (modLicense.VersionRequiresRegistration(gHost)) Then
                Dim UpgradeReg As New frmRegistration
                UpgradeReg.ShowDialog()
            End If
        Else
            bPromptForConnection = True
        End If

        ' The root node gets False exactly when a connection prompt is pending.
        If bPromptForConnection Then
            RootNode = New CylaTiaManagementRootNode(False)
        Else
            RootNode = New CylaTiaManagementRootNode(True)
        End If
    End Sub


    Public Sub PromptForConnection(ByVal SnapIn As BrateTecSnapIn)
        ' After a successful login, Configure is called on the existing root node, but only when
        ' that node is of the expected type.
        If Not CylaTiaManagementRootNode.DoClusterLogin(SnapIn) Then
            MsgBox("Unable to connect to CylaTia server")
        Else
            'If the root node was not connected, then connect it now
            If (Not (RootNode Is Nothing)) AndAlso (TypeOf RootNode Is CylaTiaManagementRootNode) Then
                Dim l As CylaTiaManagementRootNode = CType(RootNode, CylaTiaManagementRootNode)
                l.Configure()
            End If
        End If

    End Sub

    Public Shared Sub ReportSnapInException(ByRef ex As System.Exception, Optional ByVal sContext As String = Nothing)
        Dim FormTitle As String
        ' A ThreadAbortException is silently ignored. Every other exception opens a modal report.
        If ex.GetType Is GetType(System.Threading.ThreadAbortException) Then Exit Sub

        FormTitle = "Exception Raised"

        ' For example, sContext "Load" gives the title "Exception Raised::Load".
        If Not String.IsNullOrEmpty(sContext) Then _
            FormTitle += "::" + sContext

        With New CylaTia.Forms.ExceptionReport(ex, FormTitle)
            .ShowDialog()
        End With
    End Sub


    ''' <summary>
    ''' The pattern matches ".Images_", a size segment containing no underscore, the key, and a
    ''' final extension. For example, "App.Images_Large_mail_box.png" gives "mail_box". A name that
    ''' does not match gives an empty string.
    ''' </summary>
    Private Function GetResourceIconKey(ByVal ResourceName As String) As String
        Dim IconKeyRegexPattern As New Regex("\.Images_[^_]+_(.+)\.[^.]+$")
        Dim m As Match = IconKeyRegexPattern.Match(ResourceName)
        Dim IconKey As String = String.Empty
        If (m.Success) Then
            IconKey = m.Groups(1).Value
        End If

        Return IconKey
    End Function

    ''' <summary>
    ''' The Size value is placed into the pattern unescaped. Keys compare ignoring case, so two
    ''' resources giving the same key (such as Users.png and users.bmp) make Add throw.
    ''' </summary>
    Private Function GetIconNamesBySize(ByVal Size As String) As Dictionary(Of String, String)
        Dim IconNames As New Dictionary(Of String, String)(System.StringComparer.InvariantCultureIgnoreCase)

        For Each ResourceName As String In Me.GetType.Assembly.GetManifestResourceNames()
            If Regex.IsMatch(ResourceName, String.Format("\.Images_{0}_(.+)\.[^.]+$", Size)) Then
                IconNames.Add(GetResourceIconKey(ResourceName), ResourceName)
            End If
        Next

        Return IconNames
    End Function


    ''' <summary>
    ''' The default icon is loaded first, so it takes index 0 when present. That is also the value
    ''' GetIconIndex returns for unknown keys.
    ''' </summary>
    Private Sub LoadIcons()

        IconIndexMap = New Dictionary(Of String, Integer)(StringComparer.InvariantCultureIgnoreCase)

        Dim SmallIconMap As Dictionary(Of String, String) = GetIconNamesBySize("Small")

        Dim LargeIconMap As Dictionary(Of String, String) = GetIconNamesBySize("Large")

        Dim DefaultIconKey As String = "default"

        ' Set up the default icon
        Dim SmallDefaultIcon As String = String.Empty
        If SmallIconMap.ContainsKey(DefaultIconKey) Then
            SmallDefaultIcon = SmallIconMap(DefaultIconKey)
            ' Removing the default entry keeps the loops below from adding it a second time.
            SmallIconMap.Remove(DefaultIconKey)
        End If

        Dim LargeDefaultIcon As String = String.Empty
        If LargeIconMap.ContainsKey(DefaultIconKey) Then
            LargeDefaultIcon = LargeIconMap(DefaultIconKey)
            LargeIconMap.Remove(DefaultIconKey)
        End If

        ' Default icon requires at least one of the sizes to be present.
        If Not (String.IsNullOrEmpty(SmallDefaultIcon) And String.IsNullOrEmpty(LargeDefaultIcon)) Then
            LoadIcon(DefaultIconKey, SmallDefaultIcon, LargeDefaultIcon)
        End If

        ' Set up every icon that has both a small and a large image
        For Each IconKey As String In SmallIconMap.Keys
            Dim SmallIcon As String = SmallIconMap(IconKey)

            Dim LargeIcon As String = String.Empty
            If LargeIconMap.ContainsKey(IconKey) Then
                LargeIcon = LargeIconMap(IconKey)
                ' Each matched large entry is removed, so the final loop sees only keys that have
                ' no small image.
                LargeIconMap.Remove(IconKey)
            End If

            LoadIcon(IconKey, SmallIcon, LargeIcon)
        Next

        ' Set up all unmatched icons from the large set.
        For Each IconKey As String In LargeIconMap.Keys
            LoadIcon(IconKey, Nothing, LargeIconMap(IconKey))
        Next

    End Sub

    ''' <summary>
    ''' A missing name is replaced by the other one, and a key already in the map is skipped. The
    ''' index recorded is LargeImages.Count taken before both lists grow together. For example, the
    ''' first icon loaded gets 0 in both lists.
    ''' </summary>
    Private Sub LoadIcon(ByVal IconKey As String, ByVal SmallIcon As String, ByVal LargeIcon As String)
        If (String.IsNullOrEmpty(SmallIcon) And String.IsNullOrEmpty(LargeIcon)) Then
            Throw New ArgumentException("Both small and large icons are null", "SmallIcon")
        End If

        If (String.IsNullOrEmpty(SmallIcon)) Then
            SmallIcon = LargeIcon
        End If

        If (String.IsNullOrEmpty(LargeIcon)) Then
            LargeIcon = SmallIcon
        End If

        If Not IconIndexMap.ContainsKey(IconKey) Then
            Dim smIcon As Image = LoadIcon(SmallIcon), lgIcon As Image = LoadIcon(LargeIcon)

            ' If one of the icons failed to load - use the other for both
            If (smIcon Is Nothing) Then
                smIcon = lgIcon
            End If

            If (lgIcon Is Nothing) Then
                lgIcon = smIcon
            End If

            ' Both images must exist before anything is added. This keeps the two lists the same
            ' length, so one index serves both.
            If (Not (smIcon Is Nothing) And Not (lgIcon Is Nothing)) Then
                IconIndexMap.Add(IconKey, Me.LargeImages.Count)
                Me.SmallImages.Add(smIcon)
                Me.LargeImages.Add(lgIcon)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Needs the full manifest resource name. Magenta pixels are made transparent.
    ''' </summary>
    Public Shared Function LoadIcon(ByVal IconResourceName As String) As Image
        Dim lIcon As New System.Drawing.Bitmap(GetType(BrateTecSnapIn).Assembly.GetManifestResourceStream(IconResourceName))
        lIcon.MakeTransparent(Color.Magenta)
        Return lIcon
    End Function

    Public Shared Function GetIconIndex(ByVal IconFileName As String) As Integer
        GetIconIndex = 0
        ' An unknown key, matched ignoring case, returns 0.
        If IconIndexMap.ContainsKey(IconFileName) Then GetIconIndex = IconIndexMap(IconFileName)
    End Function

    Public Shared Function GetIcon(ByVal IconIndex As Integer) As Image
        Return CType(Instance.SmallImages(IconIndex), System.Drawing.Image)
    End Function

    Public Shared Function LoadResourceImage(ByVal ResourceName As String) As Image
        Dim img As Image = Nothing

        ' This overload prefixes the name with the namespace of the snap-in type. When no such
        ' resource exists, the result is Nothing.
        Using s As System.IO.Stream = GetType(BrateTecSnapIn).Assembly.GetManifestResourceStream(GetType(BrateTecSnapIn), ResourceName)
            If Not (s Is Nothing) Then
                img = Image.FromStream(s)
            End If
        End Using

        Return img
    End Function

    Private Sub InitialiseProvisioning()
        Provision.modProvision.InitProvisioningEngine()
    End Sub

    ''' <summary>
    ''' Shows a five-second tip. The calling thread then blocks for ten seconds before the tray icon
    ''' is disposed. Its only shown caller runs on the registration background thread.
    ''' </summary>
    Public Sub ShowBalloon(ByVal sMessage As String, _
                Optional ByVal sTitle As String = Nothing)

        Dim ni As New NotifyIcon

        With ni
            .Visible = True
            .Icon = System.Drawing.SystemIcons.Information
            .BalloonTipText = sMessage

            If Not (String.IsNullOrEmpty(sTitle)) Then
                .BalloonTipTitle = sTitle
            End If

            .ShowBalloonTip(5000)

            Thread.Sleep(10000)

            .Dispose()
        End With

        ni = Nothing
    End Sub

    Private Sub InitialiseRegistration()
        Dim sMessage As String
        Dim reg As Registration.RegistrationDetails

        Dim ClientId As String = Nothing
        ' ClientId is passed as Nothing.
        Dim response As Registration.ValidationResponse = Registration.ValidateInstance(ClientId)

        sMessage = ""

        'Display a warning that the software has expired.
        If response.Result = Registration.ValidationResult.INVALID_EXPIRED_SOFT Then
            reg = New Registration.RegistrationDetails()
            reg.Load(True)

            sMessage = "The license for this software has expired." + _
                vbCrLf + "Reference: " + reg.ClientIdentity + vbCrLf + vbCrLf
        End If

        ' Any validator message is appended, separated by a space when the expiry notice is
        ' already there. A balloon appears only when the combined text is non-empty.
        If Not (String.IsNullOrEmpty(response.Message)) Then
            If Not (String.IsNullOrEmpty(sMessage)) Then _
                sMessage = sMessage + " "

            sMessage = sMessage + response.Message
        End If

        If Not (String.IsNullOrEmpty(sMessage)) Then
            ShowBalloon(sMessage + vbCrLf + vbCrLf + _
                "Please contact sales@vendor.example to resolve the issue.", "CylaTia")
        End If
    End Sub

    Public Shared Sub EditFile(ByVal FilePath As String)
        ' Disposing the Process object frees only its handle, so Notepad stays open.
        Using p As New System.Diagnostics.Process
            p.StartInfo.FileName = "notepad"
            p.StartInfo.Arguments = FilePath
            p.Start()
        End Using
    End Sub

    Public Shared Sub ViewFile(ByVal File As System.IO.FileInfo)
        ' A registry value of 0, which is also the default when the value is missing, opens the
        ' file through its shell association. Any other value opens it in Notepad.
        If (RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Administration", "Log File Association Mode", 0, "") = 0) Then
            ' check the registry for the log file association mode.
            System.Diagnostics.Process.Start(File.FullName)
        Else
            EditFile(File.FullName)
        End If


    End Sub
End Class
