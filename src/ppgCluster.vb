' A property page that shows the config and data store roots, says whether both are shared (UNC)
' paths, and lets an administrator test write access to them under the account the services run
' as. ServiceUserIsSame reads one registry group of services and finds the Windows account each
' runs under; ServicesRunningAs and AreServiceUsernamesTheSame run it over three groups.
' cmdTest_Click chooses the account, asks for its password and hands both to TestRemoteShare.
' TestRemoteShare logs on, impersonates, writes and deletes a test file, checks for auth.tab and
' then reverts. cmdSetServiceUser_Click gathers new credentials and passes them to
' ChangeUsernameofServices.
Imports System.IO
Imports System.Management
Imports System.Data.SqlClient
Imports CylaTia.Administration
Friend Class ppgCluster
    Inherits GenericPropertyPageControl

    Private mnMode As Short
    Private msServer As String
    Private mnOriginalMode As Short

    ''' <summary>
    ''' Used only to release the logon token once impersonation has started.
    ''' </summary>
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer


    ''' <summary>
    ''' Check if the services (agents, connectors, core) are running as the same user.
    ''' </summary>
    ''' <returns>the service username is set, or empty if for some reason the services have different usernames.</returns>
    Private Function ServiceUserIsSame(ByRef sSubKey As String) As String

        ' Holds the first non-empty account seen. Accounts are compared case-insensitively:
        ' "DOM\svc" then "dom\SVC" match and "DOM\svc" is returned, but a later ".\other" sets
        ' bMismatch.
        Dim sUser As String = ""
        Dim sSvcUser As String = ""

        Dim sSvcName As String

        Dim oAgents As Microsoft.Win32.RegistryKey
        Dim sAgentName As String
        Dim oAgentName As Object

        Dim bMismatch As Boolean

        ' Each child key is one service, and its ServiceName value names the Windows service whose
        ' logon account is read.
        Using oServices As Microsoft.Win32.RegistryKey = CylaTiaRegistry.OpenKey(sSubKey, False)
            For Each sAgentName In oServices.GetSubKeyNames()
                ' An exception on one child key skips only that service, so an unreadable key
                ' never counts as a mismatch.
                Try
                    oAgents = oServices.OpenSubKey(sAgentName)
                    oAgentName = oAgents.GetValue("ServiceName")

                    If Not oAgentName Is Nothing Then
                        sSvcName = oAgentName.ToString()

                        If Not String.IsNullOrEmpty(sSvcName) Then
                            sSvcUser = GetUsernameOfService(sSvcName)
                            If sUser = "" Then
                                sUser = sSvcUser
                            Else
                                If sUser.ToUpper() <> sSvcUser.ToUpper() Then
                                    bMismatch = True
                                End If
                            End If
                        End If
                    End If

                    oAgents.Close()
                Catch

                End Try
            Next

            oServices.Close()
        End Using

        ' A mismatch gives the same empty result as a group with no services, so callers cannot
        ' tell the two apart.
        If bMismatch Then
            Return ""
        End If

        Return sUser

    End Function

    ''' <summary>
    ''' Stops at the first of Agents, Connectors and Services that gives an empty result. Otherwise
    ''' it returns the Services group's account; the three groups' accounts are not compared with
    ''' each other.
    ''' </summary>
    Public Function ServicesRunningAs() As String

        Dim sUserName As String = ""

        sUserName = ServiceUserIsSame("Agents")
        If sUserName = "" Then
            Return ""
        End If


        sUserName = ServiceUserIsSame("Connectors")
        If sUserName = "" Then
            Return ""
        End If


        sUserName = ServiceUserIsSame("Services")
        If sUserName = "" Then
            Return ""
        End If

        Return sUserName


    End Function

    ''' <summary>
    ''' True only when each of the three groups has one non-empty account of its own; it does not
    ''' check that the groups share the same account.
    ''' </summary>
    Public Function AreServiceUsernamesTheSame() As Boolean

        Dim sUserName As String = ""

        sUserName = ServiceUserIsSame("Agents")
        If sUserName = "" Then
            Return False
        End If


        sUserName = ServiceUserIsSame("Connectors")
        If sUserName = "" Then
            Return False
        End If


        sUserName = ServiceUserIsSame("Services")
        If sUserName = "" Then
            Return False
        End If

        Return True

    End Function


    Private Sub cmdTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTest.Click
        Dim sUser As String = ""
        Dim sPassword As String = ""
        Dim sConfigRoot As String
        Dim sDataRoot As String
        Dim sServiceUser As String = ""

        sDataRoot = GetMailRoot(gHost)
        sConfigRoot = Common.GetConfigRoot(gHost)

        ' An empty result means mixed or missing accounts, so the test falls back to the account
        ' of the MEPOPS service.
        sUser = ServicesRunningAs()
        If sUser.Length = 0 Then
            sServiceUser = GetUsernameOfService("MEPOPS")

            '' If running as local system, we may have permissions/access problems
            If sServiceUser.ToUpper().Contains("SYSTEM") Then
                ShowMessageboxForPropertyPage(Page, "The services are running under different Windows accounts, and at least one as Local System. Please run services under an account that has access to the share.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            If ShowMessageboxForPropertyPage(Page, "The services are running under different Windows accounts. Normally all services run under the one Windows account to access the share. You can continue this test but it will test with the " & sServiceUser & " account. Do you want to proceed?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Return
            End If

            sUser = sServiceUser
        End If


        ' Warns if either root lacks a leading "\\", so a data root of "D:\Mail" still warns when
        ' the config root is "\\srv\cfg".
        If (Not (sDataRoot.StartsWith("\\")) Or Not (sConfigRoot.StartsWith("\\"))) Then
            If ShowMessageboxForPropertyPage(Page, "The config and data store path do not appear to be shared paths. Do you still wish to test?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Return
            End If
        End If

        ' Drops the domain part, for example "DOM\svc" becomes "svc", because TestRemoteShare logs
        ' on with an empty domain.
        sUser = GetUserFromFullUsername(sUser)


        sPassword = Interaction.InputBox("Please enter the password for the " & sUser & " user so that a test can be done", "Password")

        ' InputBox returns an empty string on Cancel, so both Cancel and a blank password end the
        ' test.
        If String.IsNullOrEmpty(sPassword) Then
            Return
        End If

        TestRemoteShare(sUser, sPassword)

    End Sub


    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ConfigureScreen()
    End Sub
    Private Sub ConfigureScreen()
        Dim sDataRoot As String
        Dim sConfigRoot As String

        sDataRoot = GetMailRoot(gHost)
        sConfigRoot = Common.GetConfigRoot(gHost)

        lblConfigStore.Text = sConfigRoot
        lblDataStore.Text = sDataRoot

        ' "Shared location" needs both roots to be UNC paths; one local root is enough for "Local
        ' location".
        If sDataRoot.StartsWith("\\") And sConfigRoot.StartsWith("\\") Then
            lblClusterMode.Text = "Shared location"
        Else
            lblClusterMode.Text = "Local location"
        End If

        cmdTest.Enabled = True

    End Sub

    ''' <summary>
    ''' Nothing is saved; the page only reports settings and runs tests.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

    End Sub
    Private Sub TestRemoteShare(ByRef sUser As String, ByRef sPassword As String)
        Dim hToken As Integer
        Dim lRet As Integer
        Dim oCookieInfo As FileInfo
        Dim oConfig As FileInfo

        ' Uses a network cleartext logon with the bare user name and an empty domain. A zero
        ' return is an error code read from LastDllError; the bad-credentials case gets its own
        ' message.
        lRet = LogonUser(CString(sUser), "", CString(sPassword), LOGON32_LOGON_NETWORK_CLEARTEXT, LOGON32_PROVIDER_DEFAULT, hToken)
        If lRet = 0 Then
            Select Case Err.LastDllError
                Case 1326
                    ShowMessageboxForPropertyPage(Page, "Unknown user or bad password for " & sUser & ". Error " & Err.LastDllError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub

                Case Else
                    ShowMessageboxForPropertyPage(Page, "Cannot logon as user " & sUser & ". Error " & Err.LastDllError, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
            End Select
        End If

        ' Closing the token handle does not end the impersonation, so every Exit Sub after this
        ' point calls RevertToSelf.
        lRet = ImpersonateLoggedOnUser(hToken)
        CloseHandle(hToken)

        ' From here, failures set Err instead of throwing, and the Err.Number checks below depend
        ' on that.
        On Error Resume Next
        ' FileMode.Create overwrites any __TEST.MAI left behind in the queue's SF\Inbound\Messages
        ' folder.
        oCookieInfo = New FileInfo(GetQueueDirectory(gHost) & "\SF\Inbound\Messages\__TEST.MAI")
        Using oStream As StreamWriter = New StreamWriter(oCookieInfo.Open(System.IO.FileMode.Create))
            If Err.Number = 70 Then
                ShowMessageboxForPropertyPage(Page, "Permission denied error when writing test file into cluster. Permissions do not appear to be configured correctly. Please" & vbCrLf & "see the clustering documentation for details.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                lRet = RevertToSelf()
                Exit Sub
            End If

            oStream.Write("test")
        End Using
        ' Catches any other error raised while opening, writing or closing the test file.
        If Err.Number <> 0 Then
            Err.Clear()
            ShowMessageboxForPropertyPage(Page, "Error writing test file into cluster. Permissions do not appear to be configured correctly. Please" & vbCrLf & "see the clustering documentation for details.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lRet = RevertToSelf()
            Exit Sub
        End If

        ' The auth.tab check runs after the success message, so the user can see a success
        ' followed by a config error.
        oCookieInfo.Delete()
        ShowMessageboxForPropertyPage(Page, "Permissions appear valid.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)

        oConfig = New FileInfo(Common.GetConfigRoot(gHost) & "\auth.tab")
        If Not oConfig.Exists Then
            ShowMessageboxForPropertyPage(Page, "Error when checking Config directory (authentication configuration file missing). Please" & vbCrLf & "see the clustering documentation for details.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        lRet = RevertToSelf()
        Exit Sub
    End Sub

    Private Function GetUserFromFullUsername(ByRef sUser As String) As String

        Dim nLoc As Integer
        Dim szUser As String

        ' nLoc > 0 leaves a name with a leading backslash such as "\svc" unchanged, while ".\svc"
        ' becomes "svc".
        nLoc = sUser.IndexOf("\")
        If nLoc > 0 Then
            szUser = sUser.Substring(nLoc + 1)

        Else
            szUser = sUser
        End If

        Return szUser
    End Function

    Private Sub ppgCluster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdSetServiceUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetServiceUser.Click
        Dim szUsername As String = ""
        Dim szPassword As String = ""


        ' A False result ends the handler with nothing changed, whether or not a user name came
        ' back.
        If frmClusterLogon.GetUsernamePassword(szUsername, szPassword) = False Then
            If String.IsNullOrEmpty(szUsername) = True Then
                Return
            End If
        Else
            ' A bare name gets the ".\" prefix, the form for a local machine account.
            If szUsername.Contains("\") = False Then
                szUsername = ".\" & szUsername
            End If

            ChangeUsernameofServices(szUsername, szPassword)
        End If


    End Sub
End Class
