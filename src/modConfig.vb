Option Explicit On

Imports System.IO

Imports ARPDev.NET.Security.Core
Imports CylaTia.Administration

''' <summary>
''' These are registry-backed settings for the administration console. Each getter reads one named
''' value and passes the value to fall back on when it is absent, and each setter writes one value.
''' sHost picks the server, and this module uses an empty host for the local machine. Key paths
''' differ only in letter case in places, but registry key names are not case-sensitive, so they
''' address the same keys.
''' </summary>
Module modConfig
    ''' <summary>
    ''' Many members spell these same paths inline instead of using the constants. Changing a
    ''' constant does not move those members.
    ''' </summary>
    Private Const IMAP_RegRoot As String = "SOFTWARE\cylatia\cylatia\services\IMAP"
    ''' <summary>
    ''' The IMAP readers and writers further down go through IMAP_RegRoot, so editing it moves all
    ''' of them at once. XMPP_RegRoot feeds only GetXMPPDebugLogPath. The POP, SMTP and HTTPMail
    ''' members spell their keys inline instead, so they do not follow any change made here.
    ''' </summary>
    Private Const XMPP_RegRoot As String = "SOFTWARE\cylatia\cylatia\services\XMPP"
    ''' <summary>
    ''' Settings that belong to no single service sit directly on this key: the mail root, the
    ''' directory values, the global IPv6 switch, the drop folder path and the queue flags. Subkey
    ''' paths elsewhere are built from string literals, not from this constant, so renaming the root
    ''' means editing both the constant and every literal.
    ''' </summary>
    Private Const CylaTia_RegRoot As String = "SOFTWARE\cylatia\cylatia"

    ''' <summary>
    ''' Cache for GetCylaTiaProductVersion. -1 means the value has not been read yet. Any other
    ''' value is returned as it stands, without touching the registry.
    ''' </summary>
    Public _CylaTiaProductVersion As Integer = -1

    ''' <summary>
    ''' The name comes from the process environment, not from the registry, and there is no host
    ''' parameter. It therefore always names the machine the console runs on, even while another
    ''' server is being managed through an sHost argument elsewhere.
    ''' </summary>
    Public Function GetNodeName() As String
        Return Environment.MachineName
    End Function


    ''' <summary>
    ''' Only the local machine is handled. An empty host, or LOCALHOST in any letter case, creates
    ''' the folder, and any other host does nothing at all. The Integer result is never assigned, so
    ''' every call returns 0 and the caller cannot tell from it whether the folder now exists.
    ''' </summary>
    Public Function CreateFolderPath(ByRef sFolderPath As String, _
        ByRef shost As String) As Integer

        ' VB string equality treats Nothing as an empty string, so a Nothing host passes the first
        ' test and counts as local. UCase makes the LOCALHOST match ignore letter case, so
        ' localhost and LocalHost qualify too.
        If shost = "" Or UCase(shost) = "LOCALHOST" Then
            ' Errors are skipped, so an existing folder or a bad path is ignored without any
            ' report.
            On Error Resume Next
            MkDir(sFolderPath)
            On Error Resume Next
        End If
    End Function

    ''' <summary>
    ''' This uses the same local-only test as CreateFolderPath, so a remote host gets no folders at
    ''' all. Paths are joined with +, so a root that already ends in a backslash gives a doubled
    ''' separator, such as D:\Queue\\Inbound. The result is never assigned and stays 0.
    ''' </summary>
    Public Function CreateQueuePaths(ByRef sQueueRoot As String, _
                                      ByRef shost As String) As Integer

        If shost = "" Or UCase(shost) = "LOCALHOST" Then

            ' Parents are created before their children. Because errors are skipped, a folder that
            ' already exists does not stop the rest, and running this again on an existing queue
            ' root is harmless. For root D:\Queue the result is D:\Queue\Inbound\Messages and
            ' D:\Queue\Outgoing\Messages, plus their parents.
            On Error Resume Next
            MkDir(sQueueRoot)
            MkDir(sQueueRoot + "\Inbound")
            MkDir(sQueueRoot + "\Inbound\Messages")
            MkDir(sQueueRoot + "\Outgoing")
            MkDir(sQueueRoot + "\Outgoing\Messages")
            On Error Resume Next

        End If

    End Function

    ''' <summary>
    ''' The value lives on the product root key of shost, the same place SetDefaultMailboxQuota
    ''' writes, so a quota set there reads back here when the same host is passed.
    ''' </summary>
    Public Function GetDefaultMailboxQuota(ByRef shost As String) As Integer
        ' -1 is returned when no default quota is stored.
        Return RegistryAccess.GetRegistryLong(CylaTia_RegRoot, "Default Mailbox Quota", -1, shost)
    End Function

    ''' <summary>
    ''' lQuota is written as given, with no range check. Zero or a negative number is stored as it
    ''' stands, and GetDefaultMailboxQuota returns it unchanged, so a stored -1 cannot be told apart
    ''' from an unset value.
    ''' </summary>
    Public Sub SetDefaultMailboxQuota(ByRef lQuota As Integer, ByRef shost As String)

        ' Write failures are caught and ignored, so this never throws.
        Try
            SetRegistryLong(CylaTia_RegRoot, "Default Mailbox Quota", lQuota, shost)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' lEnabled is stored unchanged under the product root. GetCreateDomainEmails reads the same
    ''' value and reports the setting as on until this has been called at least once on that host.
    ''' </summary>
    Public Sub SetCreateDomainEmails(ByRef lEnabled As Integer, ByRef shost As String)
        ' Write failures are caught and ignored, so this never throws.
        Try
            SetRegistryLong(CylaTia_RegRoot, "Create Emails for All Domains", lEnabled, shost)
        Catch ex As Exception

        End Try
    End Sub
    Public Function GetCreateDomainEmails(ByRef shost As String) As Integer
        ' A missing value reads as 1.
        Return RegistryAccess.GetRegistryLong(CylaTia_RegRoot, "Create Emails for All Domains", 1, shost)
    End Function
    ''' <summary>
    ''' Reads the Address List Entry Creation flag from the product root of sHost. There is no
    ''' handler, so a failed read reaches the caller, and a missing value gives 0.
    ''' </summary>
    Public Function GetDirectoryEntryCreation(ByRef sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(CylaTia_RegRoot, "Address List Entry Creation", 0, sHost)
    End Function
    ''' <summary>
    ''' The other Data Directory reader further down returns Nothing on a failed read, while this
    ''' one returns the fixed install path, so the two agree except when the read throws.
    ''' </summary>
    Public Function GetDataDirectory(ByRef shost As String) As String
        On Error GoTo OnErrorTrap
        Return RegistryAccess.GetRegistryString(CylaTia_RegRoot, "Data Directory", "", shost)
' The Return above leaves the function before this label. The fixed install path is therefore used
' only when the registry read throws. A missing or empty "Data Directory" value returns ""
' instead.
OnErrorTrap:
        ' Clearing the error here means the caller does not inherit the Err state of the failed
        ' read along with the fixed path.
        Err.Clear()
        Return "C:\Program Files\CylaTia"
    End Function

    ''' <summary>
    ''' Mailbox paths are built on this value by GetMailboxDirectory, so the connector fallback
    ''' below also decides where mailbox folders are expected to be.
    ''' </summary>
    Public Function GetMailRoot(ByRef shost As String) As String
        Dim sValue As String

        ' Len returns 0 for Nothing as well as for "", so a Nothing from the reader takes the same
        ' connector fallback as an unset value.
        sValue = RegistryAccess.GetRegistryString(CylaTia_RegRoot, "Mail Root", "", shost)

        'c compliant code
        If Len(sValue) = 0 Then

            ' An empty Mail Root falls back to the store connector's Mail Root Directory.
            ' SetMailRoot writes both values, so after a set they agree. An empty result means
            ' neither value is configured.
            Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\sf", "Mail Root Directory", "", shost)

        End If

        Return sValue

    End Function
    ''' <summary>
    ''' There is no handler, so if the first write throws, the second one is never reached and the
    ''' two values can differ. GetMailRoot still prefers the first one whenever it is non-empty.
    ''' </summary>
    Public Sub SetMailRoot(ByRef sPath As String, ByRef shost As String)
        ' Both values are written so the general key and the store connector key hold the same
        ' mail root. GetMailRoot reads this one first and only uses the connector value when this
        ' one is empty.
        SetRegistryString(CylaTia_RegRoot, "Mail Root", sPath, shost)
        'c compliant
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\sf", "Mail Root Directory", sPath, shost)
    End Sub
    ''' <summary>
    ''' The POP service keeps its own Mail Root Directory. SetMailRoot does not write this key, so
    ''' after a mail root change this must be called as well if the POP value is to match.
    ''' </summary>
    Public Sub SetPOPMailRoot(ByRef sPath As String, ByRef shost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\Services\POP", "Mail Root Directory", sPath, shost)
    End Sub
    ''' <summary>
    ''' This is the POP service's own Configuration Directory, separate from the product-level value
    ''' that SetMailConfigDirectory writes and GetMailConfigDirectory reads.
    ''' </summary>
    Public Sub SetPOPConfigDirectory(ByRef sPath As String, ByRef shost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\Services\POP", "Configuration Directory", sPath, shost)
    End Sub
    Public Function GetMailConfigDirectory(ByRef shost As String) As String

        ' c compliant code
        On Error Resume Next
        ' Registry key names are not case-sensitive, so this spelling reaches the same key that
        ' SetMailConfigDirectory writes through CylaTia_RegRoot. If the read throws, Resume Next
        ' steps past the Return and the function returns Nothing, not "".
        Return RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia", "Configuration Directory", "", shost)

    End Function
    Public Sub SetMailConfigDirectory(ByRef sPath As String, ByRef shost As String)
        SetRegistryString(CylaTia_RegRoot, "Configuration Directory", sPath, shost)
    End Sub
    Public Function GetCylaTiaDirectory(ByRef shost As String) As String

        ' c compliant code
        On Error Resume Next
        ' This reads the key that SetCylaTiaDirectory writes. A failed read returns Nothing, and
        ' a missing value returns "". Unlike GetDataDirectory, it has no fallback path.
        Return RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia", "Data Directory", "", shost)

    End Function
    ''' <summary>
    ''' Both Data Directory readers in this module use this value, so a new path is seen by each of
    ''' them straight away. The string is stored as given, with no check that the folder exists.
    ''' </summary>
    Public Sub SetCylaTiaDirectory(ByRef sPath As String, ByRef shost As String)
        SetRegistryString(CylaTia_RegRoot, "Data Directory", sPath, shost)
    End Sub
    Public Function GetQuarantineDirectory(ByRef shost As String) As String

        ' c compliant code
        On Error Resume Next
        ' A failed read returns Nothing, and a missing value returns "".
        Return RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia", "Quarantine Directory", "", shost)

    End Function
    Public Sub SetQuarantineDirectory(ByRef sPath As String, ByRef shost As String)
        SetRegistryString(CylaTia_RegRoot, "Quarantine Directory", sPath, shost)
    End Sub

    Public Function GetBadMailDirectory(ByRef shost As String) As String

        ' c compliant code
        On Error Resume Next
        ' A failed read returns Nothing, and a missing value returns "".
        Return RegistryAccess.GetRegistryString(CylaTia_RegRoot, "Bad Mail Directory", "", shost)

    End Function
    ''' <summary>
    ''' sPath has no declared type, so it arrives as an Object and is converted to a string for
    ''' IsNullOrEmpty and for the DirectoryInfo constructor. Callers must test the result for
    ''' Nothing before using it.
    ''' </summary>
    Public Function GetDirectoryInfo(ByVal sPath) As DirectoryInfo

        ' Null or empty input gives Nothing instead of a DirectoryInfo. Creating a DirectoryInfo
        ' does not check the disk, so a non-empty path may still not exist.
        If String.IsNullOrEmpty(sPath) Then
            Return Nothing
        Else
            Return New DirectoryInfo(sPath)
        End If

    End Function
    ''' <summary>
    ''' Writes the bad mail folder to the same product-root value GetBadMailDirectory reads. The
    ''' string is stored as given, so a trailing backslash or a relative path is kept as it is.
    ''' </summary>
    Public Sub SetBadMailDirectory(ByRef sPath As String, ByRef shost As String)
        SetRegistryString(CylaTia_RegRoot, "Bad Mail Directory", sPath, shost)
    End Sub
    Public Function GetWinsockEnabled() As Integer

        On Error Resume Next

        ' If the read throws, 0 is written back to the local registry and 0 is returned. The write
        ' also runs under Resume Next, so the function returns 0 even when that write fails. It
        ' always reads the local machine.
        GetWinsockEnabled = CInt(RegistryAccess.GetRegistryLong(CylaTia_RegRoot, "Admin Winsock Enabled", 0, ""))

        If Err.Number <> 0 Then
            SetWinsockEnabled(0)
            GetWinsockEnabled = 0
        End If

        ' The error is cleared here so that no Err state set during the read or the reset reaches
        ' the caller.
        Err.Clear()

    End Function

    ''' <summary>
    ''' The value is written to the local machine, with no host choice.
    ''' </summary>
    Public Sub SetWinsockEnabled(ByRef lEnabled As Integer)
        SetRegistryLong(CylaTia_RegRoot, "Admin Winsock Enabled", lEnabled, "")
    End Sub

    ''' <summary>
    ''' The quota comes from the Mailbox object filled by GetMailbox, not from the registry, so this
    ''' reports the mailbox record on shost rather than the default read by GetDefaultMailboxQuota.
    ''' </summary>
    Public Function GetMailboxQuota(ByRef sPostoffice As String, ByRef sMailbox As String, ByRef shost As String) As Integer

        Dim oCOM As Mailbox
        Dim lRet As Integer

        On Error GoTo OnErrorTrap

        ' Each lookup uses a new Mailbox object. The fields are preset to -1 or empty before
        ' GetMailbox, so any field the lookup does not fill keeps that placeholder. If Limit is
        ' not filled, -1 is returned.
        oCOM = New Mailbox()

        Dim lsize As Integer
        With oCOM
            .Host = shost
            ' SetHost comes after Host is assigned and before the mailbox fields are set.
            ' Reordering these lines would point the lookup at whatever host the object held
            ' before.
            .SetHost()
            .Postoffice = sPostoffice
            .MailboxName = sMailbox
            .Limit = -1
            .RedirectAddress = ""
            .RedirectStatus = -1
            .Size = -1
            lRet = .GetMailbox()
            ' CInt converts whatever Limit holds. A value outside the Integer range makes it raise
            ' an error, which the handler turns into a message box and a 0 result.
            lsize = CInt(.Limit)
        End With

        oCOM = Nothing

        GetMailboxQuota = lsize
        Exit Function

' On failure a message box is shown and the function then returns 0, the Integer default, not the
' -1 placeholder. A failed lookup and a zero quota therefore look the same to the caller.
OnErrorTrap:

        ' MsgBox is modal, so the caller blocks until the user dismisses the dialog, and only then
        ' does the 0 result come back.
        MsgBox("Could not read mailbox quota: " & Err.Description, MsgBoxStyle.Critical, "Error")

    End Function

    ''' <summary>
    ''' One lookup fills two outputs. The status comes back as the function value and the address
    ''' through the ByRef sRedirection, so callers must pass a variable they expect to be
    ''' overwritten.
    ''' </summary>
    Public Function GetMailBoxRedirection(ByRef sPostoffice As String, ByRef sMailbox As String, ByRef sRedirection As String, ByRef sHost As String) As Integer

        Dim oCOM As Mailbox
        Dim lRet As Integer

        ' Unlike GetMailboxQuota, this has no error handler. A failure in SetHost or GetMailbox
        ' reaches the caller, and sRedirection is left as the caller passed it.
        oCOM = New Mailbox()

        With oCOM
            .Host = sHost
            ' As in GetMailboxQuota, SetHost is called after Host is assigned and before the
            ' mailbox fields, so the lookup runs against sHost rather than a host left on the
            ' object.
            .SetHost()
            .Postoffice = sPostoffice
            .MailboxName = sMailbox
            .Limit = -1
            .RedirectAddress = ""
            .RedirectStatus = -1
            .Size = -1
            lRet = .GetMailbox()
            ' If GetMailbox does not fill RedirectAddress, sRedirection receives the empty preset,
            ' so whatever the caller passed in is replaced with "".
            sRedirection = .RedirectAddress
            ' Only statuses 1 and 2 pass through. The -1 placeholder and every other status give
            ' 0. The redirect address is still handed back through the ByRef sRedirection when 0
            ' is returned.
            Select Case (.RedirectStatus)
                Case 1 : Return 1
                Case 2 : Return 2
                Case Else : Return 0
            End Select
        End With

        oCOM = Nothing

    End Function


    ''' <summary>
    ''' Because GetMailRoot is used, the store connector fallback applies here too. An empty general
    ''' Mail Root with a connector value of E:\Store gives E:\Store\PO1\MAILROOT\sales for
    ''' postoffice PO1 and mailbox sales.
    ''' </summary>
    Public Function GetMailboxDirectory(ByRef sPostoffice As String, ByRef sMailbox As String, ByRef shost As String) As String

        On Error GoTo OnErrorTrap

        ' With mail root D:\Mail, postoffice PO1 and mailbox sales the result is
        ' D:\Mail\PO1\MAILROOT\sales. None of the parts are checked, so an empty mail root gives a
        ' path that starts with a backslash.
        GetMailboxDirectory = GetMailRoot(shost) + "\" + sPostoffice + "\MAILROOT\" + sMailbox
        Exit Function

OnErrorTrap:

        ' Errors show their message in a box, and the function then returns Nothing.
        MsgBox(Err.Description)
        Exit Function

    End Function

    ''' <summary>
    ''' Reads the Default Account under the authentication provider key of shost. A missing value
    ''' gives "", and there is no handler, so a failed read reaches the caller. SetDefaultAccount
    ''' writes the same value.
    ''' </summary>
    Public Function GetDefaultAccount(ByRef shost As String) As String

        GetDefaultAccount = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\providers\authentication", _
        "Default Account", "", shost)

    End Function

    Public Sub SetDefaultAccount(ByRef sAccount As String, ByRef shost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\providers\authentication", "Default Account", sAccount, shost)
    End Sub

    ''' <summary>
    ''' This is declared as a Function with no return type, so it returns an Object, and its result
    ''' is never assigned. Callers can use it only for the write. GetDefaultAccountEnabled reads the
    ''' flag back and gives 0 when it is unset.
    ''' </summary>
    Public Function SetDefaultAccountEnabled(ByRef lEnabled As Integer, ByRef shost As String)

        ' Errors are skipped, so a failed write is not reported.
        On Error Resume Next : SetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", _
        "Default Account Enabled", lEnabled, shost)

    End Function

    Public Function GetDefaultAccountEnabled(ByRef shost As String) As Integer

        ' When the read fails, 0 is returned.
        On Error Resume Next : GetDefaultAccountEnabled = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", _
          "Default Account Enabled", 0, shost)

    End Function

    Public Function GetQueueDirectory(ByRef shost As String) As String

        ' This reads the same value as GetConnectorRoot but turns a failed read into an empty
        ' string. GetConnectorRoot lets the exception through.
        On Error GoTo OnErrorTrap

        GetQueueDirectory = RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia\Connectors", _
        "Connector Root Directory", "", shost)

        Exit Function
OnErrorTrap:

        Err.Clear()
        GetQueueDirectory = ""

    End Function

    ''' <summary>
    ''' Connector Root Directory is the base for the derived queue paths in this module.
    ''' GetConnectorRoot, GetQueueDirectory, the SMTP inbound and outgoing queues, the connector
    ''' inbound and outbound directories and the drop folder fallback all start from it, so changing
    ''' it moves each of them.
    ''' </summary>
    Public Sub SetQueueDirectory(ByRef sDirectory As String, ByRef shost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\Connectors", "Connector Root Directory", sDirectory, shost)
    End Sub

    Public Function GetAutoResponderEnabled(ByRef shost As String) As Integer

        On Error Resume Next
        ' The default here is 1, so a missing value reads as enabled. GetAutoRespondersEnabled
        ' reads the same value with a default of 0, so the two can disagree on a server where it
        ' is unset.
        GetAutoResponderEnabled = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Auto Responders Enabled", 1, shost)

    End Function

    ''' <summary>
    ''' Under Resume Next a failed read leaves the String result at Nothing, not "". Callers
    ''' therefore see Nothing for an error and "" for an unset address. SetSMTPBadMailAddress writes
    ''' this value without a handler.
    ''' </summary>
    Public Function GetSMTPBadMailAddress(ByRef shost As String) As String

        On Error Resume Next : GetSMTPBadMailAddress = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", _
        "Bad Mail Notification Sender Address", "", shost)

    End Function

    ''' <summary>
    ''' A failed read gives Nothing and a missing value gives "", the same as for the bad mail
    ''' address. SetNDRCopyTo writes this value.
    ''' </summary>
    Public Function GetNDRCopyTo(ByRef shost As String) As String

        On Error Resume Next : GetNDRCopyTo = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", _
        "NDR copy to", "", shost)

    End Function
    ''' <summary>
    ''' The String result is never assigned, so it is always Nothing. Both arguments are ByVal, so
    ''' the call does not change the caller's variables.
    ''' </summary>
    Public Function SetNDRCopyTo(ByVal sAddress As String, ByVal sHost As String) As String

        ' Errors are skipped, so a failed write is not reported.
        On Error Resume Next : SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", _
        "NDR copy to", sAddress, sHost)

    End Function

    Public Function GetRemoteAdminInstalled() As Integer
        On Error Resume Next
        ' The value is stored as a string and converted with CInt. An empty or non-numeric value
        ' raises an error, Resume Next skips the assignment, and 0 is returned. It always reads
        ' the local machine.
        GetRemoteAdminInstalled = CInt(RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia\Administration", "Remote Administration Enabled", "", ""))
    End Function

    Public Function GetMailboxDisplayMethod() As Integer
        On Error Resume Next
        ' This reads the local machine, and errors leave the result at 0.
        GetMailboxDisplayMethod = RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Administration", "Mailbox display method", 0, "")

    End Function

    ''' <summary>
    ''' Writes on the local machine only, the same place GetMailboxDisplayMethod reads, so the two
    ''' always agree on which machine holds the setting.
    ''' </summary>
    Public Sub SetMailboxDisplayMethod(ByRef lMethod As Integer)
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Administration", "Mailbox display method", lMethod, "")
    End Sub

    Public Function GetEvalTime() As Integer
        On Error GoTo OnErrorTrap
        ' A missing value gives the default 90.
        GetEvalTime = CInt(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Registration", "Evaluation Period", 90, ""))
        Exit Function
OnErrorTrap:
        ' A failed read also gives 90, so the caller sees the same number for a missing value and
        ' a failed read.
        GetEvalTime = 90
    End Function

    ''' <summary>
    ''' Reads the Quota Management agent's Enabled flag on sServer. A missing value reads as 0, and
    ''' there is no handler, so a failed read reaches the caller. SetQuotaManagementEnabled writes
    ''' the same value.
    ''' </summary>
    Public Function GetQuotaManagementEnabled(ByRef sServer As String) As Integer

        GetQuotaManagementEnabled = CInt(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Quota Management", "Enabled", 0, sServer))

    End Function
    ''' <summary>
    ''' The flag is written as given, with no handler, so a failed write reaches the caller.
    ''' GetQuotaManagementEnabled reads it back from the same server.
    ''' </summary>
    Public Sub SetQuotaManagementEnabled(ByRef lEnabled As Integer, ByRef sServer As String)
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Quota Management", "Enabled", lEnabled, sServer)
    End Sub
    ''' <summary>
    ''' Reads the Report agent's Enabled flag. A missing value reads as 0, and errors reach the
    ''' caller. The same Report key also holds Junk Enabled and Junk Poll Interval, which the
    ''' members that follow read.
    ''' </summary>
    Public Function GetReportAgentEnabled(ByRef sServer As String) As Integer

        GetReportAgentEnabled = CInt(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Report", "Enabled", 0, sServer))

    End Function
    ''' <summary>
    ''' Writes Enabled on the Report agent key of sServer. Junk Enabled on the same key is left
    ''' unchanged.
    ''' </summary>
    Public Sub SetReportAgentEnabled(ByRef lEnabled As Integer, ByRef sServer As String)
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Report", "Enabled", lEnabled, sServer)
    End Sub
    ''' <summary>
    ''' Junk Enabled is a separate value beside Enabled on the Report key, so the junk report has
    ''' its own switch. A missing value gives 0.
    ''' </summary>
    Public Function GetJunkReportEnabled(ByRef sServer As String) As Integer

        GetJunkReportEnabled = RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Report", "Junk Enabled", 0, sServer)

    End Function
    ''' <summary>
    ''' Writes Junk Enabled only. The poll interval is written separately, in seconds, by
    ''' SetReportAgentInterval.
    ''' </summary>
    Public Sub SetJunkReportEnabled(ByRef lEnabled As Integer, ByRef sServer As String)
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Report", "Junk Enabled", lEnabled, sServer)
    End Sub
    Public Function GetReportAgentInterval(ByRef sServer As String) As Integer

        Dim lSeconds As Integer

        lSeconds = CInt(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Report", "Junk Poll Interval", 0, sServer))
        ' The value is stored in seconds and shown in hours. CInt rounds halves to even: 5400 s
        ' (1.5 h) reads as 2, 9000 s (2.5 h) also reads as 2, and anything under 1800 s reads as
        ' 0. A missing value reads as 0.
        Return CInt(lSeconds / 3600)

    End Function
    Public Sub SetReportAgentInterval(ByRef lInterval As Integer, ByRef sServer As String)
        ' Hours are converted back to seconds, so 2 is written as 7200. The multiplication is done
        ' in Integer, so more than 596523 hours overflows and throws to the caller.
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Report", "Junk Poll Interval", lInterval * 3600, sServer)
    End Sub

    ''' <summary>
    ''' Reads Debug Enabled under the administration service key of sServer, 0 when it is missing.
    ''' GetRADebugLogPath reads the matching log folder from the same key.
    ''' </summary>
    Public Function GetRADebugEnabled(ByRef sServer As String) As Integer
        GetRADebugEnabled = CInt(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\Administration", "Debug Enabled", 0, sServer))
    End Function
    ''' <summary>
    ''' The flag is written as given, with no handler. The debug log folder is a separate value,
    ''' written by SetRADebugLogPath.
    ''' </summary>
    Public Sub SetRADebugEnabled(ByRef lEnabled As Integer, ByRef sServer As String)
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\Administration", "Debug Enabled", lEnabled, sServer)
    End Sub

    Public Function GetRADebugLogPath(ByRef shost As String) As String

        ' c compliant code
        On Error Resume Next
        ' A failed read returns Nothing, and a missing value returns "".
        Return RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia\Services\Administration", "Debug Log File Directory", "", shost)

    End Function
    Public Sub SetRADebugLogPath(ByRef sPath As String, ByRef shost As String)
        SetRegistryString("SOFTWARE\CylaTia\CylaTia\Services\Administration", "Debug Log File Directory", sPath, shost)
    End Sub
    ''' <summary>
    ''' Reads the Mailbox Clean agent's Enabled flag, 0 when it is missing. The same key holds Purge
    ''' Poll Interval and Quota Poll Interval, which the interval getters below read in minutes.
    ''' </summary>
    Public Function GetMailboxClean(ByRef shost As String) As Integer
        GetMailboxClean = CInt(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Mailbox Clean", "Enabled", 0, shost))
    End Function

    ''' <summary>
    ''' Writes only the Enabled flag. The purge and quota intervals on the same key are unchanged.
    ''' </summary>
    Public Sub SetMailboxClean(ByRef lEnabled As Integer, ByRef shost As String)
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Mailbox Clean", "Enabled", lEnabled, shost)
    End Sub
    Public Function GetMailboxCleanInterval(ByRef shost As String) As Integer

        Dim lSeconds As Integer

        lSeconds = CInt(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Mailbox Clean", "Purge Poll Interval", 0, shost))
        ' The value is stored in seconds and shown in minutes, with halves rounded to even. 90 s
        ' reads as 2, 150 s also reads as 2, and 29 s reads as 0.
        Return CInt(lSeconds / 60)

    End Function
    Public Sub SetMailboxCleanInterval(ByRef lInterval As Integer, ByRef shost As String)
        ' Minutes are written as seconds, so 5 becomes 300. More than 35791394 minutes overflows
        ' Integer and throws to the caller.
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Mailbox Clean", "Purge Poll Interval", lInterval * 60, shost)
    End Sub

    ''' <summary>
    ''' The Greylist Clean agent has its own key, separate from Mailbox Clean, so its flag and purge
    ''' interval do not depend on the mailbox ones. A missing flag reads as 0.
    ''' </summary>
    Public Function GetGreylistClean(ByRef shost As String) As Integer
        GetGreylistClean = CInt(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Greylist Clean", "Enabled", 0, shost))
    End Function

    ''' <summary>
    ''' Writes Enabled on the Greylist Clean key only. The interval is written in seconds by
    ''' SetGreylistCleanInterval.
    ''' </summary>
    Public Sub SetGreylistClean(ByRef lEnabled As Integer, ByRef shost As String)
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Greylist Clean", "Enabled", lEnabled, shost)
    End Sub
    Public Function GetGreylistCleanInterval(ByRef shost As String) As Integer

        Dim lSeconds As Integer

        lSeconds = CInt(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Greylist Clean", "Purge Poll Interval", 0, shost))
        ' This uses the same seconds-to-minutes rounding as the mailbox clean interval, so 3600 s
        ' reads as 60 and 45 s reads as 1.
        Return CInt(lSeconds / 60)

    End Function
    Public Sub SetGreylistCleanInterval(ByRef lInterval As Integer, ByRef shost As String)
        ' Minutes are written as seconds, so 15 becomes 900. Integer overflow above 35791394
        ' throws.
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Greylist Clean", "Purge Poll Interval", lInterval * 60, shost)
    End Sub

    Public Function GetMailboxNotificationInterval(ByRef shost As String) As Integer

        Dim lSeconds As Integer

        lSeconds = CInt(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Mailbox Clean", "Quota Poll Interval", 0, shost))
        ' Quota Poll Interval shares the Mailbox Clean key with the purge interval but is a
        ' separate value. It is stored in seconds and shown in minutes, so 600 s reads as 10.
        Return CInt(lSeconds / 60)

    End Function
    Public Sub SetMailboxQuotaNotificationInterval(ByRef lInterval As Integer, ByRef shost As String)
        ' The name differs from GetMailboxNotificationInterval, but both use Quota Poll Interval.
        ' Minutes are written as seconds, so 10 becomes 600.
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Mailbox Clean", "Quota Poll Interval", lInterval * 60, shost)
    End Sub

    ''' <summary>
    ''' A missing Maximum Recv Threads on the administration service key reads as 16. SetRAThreads
    ''' writes the count as given, with no range check.
    ''' </summary>
    Public Function GetRAThreads(ByRef shost As String) As Integer
        GetRAThreads = CInt(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\Administration", "Maximum Recv Threads", 16, shost))
    End Function
    Public Sub SetRAThreads(ByRef lThreads As Integer, ByRef shost As String)
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\Administration", "Maximum Recv Threads", lThreads, shost)
    End Sub
    ''' <summary>
    ''' A missing Listen Port reads as 8081. The port is kept under the Remote Admin agent key, not
    ''' under the administration service key that holds the debug and thread settings above.
    ''' </summary>
    Public Function GetRAPort(ByRef shost As String) As Integer
        GetRAPort = CInt(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Remote Admin", "Listen Port", 8081, shost))
    End Function
    ''' <summary>
    ''' The port is written without a range check, so any Integer value is stored as given and read
    ''' back unchanged by GetRAPort.
    ''' </summary>
    Public Sub SetRAPort(ByRef lPort As Integer, ByRef shost As String)
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Remote Admin", "Listen Port", lPort, shost)
    End Sub
    ''' <summary>
    ''' Reads the Remote Admin agent's Enabled flag, 0 when it is missing. GetRemoteAdminInstalled
    ''' reads a different value, from the local Administration key and as text.
    ''' </summary>
    Public Function GetRAEnabled(ByRef shost As String) As Integer
        GetRAEnabled = CInt(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Remote Admin", "Enabled", 0, shost))
    End Function
    ''' <summary>
    ''' Writes Enabled on the Remote Admin agent key of shost, the value GetRAEnabled reads.
    ''' </summary>
    Public Sub SetRAEnabled(ByRef lEnabled As Integer, ByRef shost As String)
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Remote Admin", "Enabled", lEnabled, shost)
    End Sub
    ''' <summary>
    ''' A missing binding list gives "". The list is stored as one string, exactly as SetRABindings
    ''' received it, and is returned without parsing.
    ''' </summary>
    Public Function GetRABindings(ByRef shost As String) As String
        GetRABindings = CStr(RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia\Agents\Remote Admin", "Inbound Server Bindings", "", shost))
    End Function
    ''' <summary>
    ''' The bindings are stored as one string, as given, with no format check, and GetRABindings
    ''' returns them unchanged.
    ''' </summary>
    Public Sub SetRABindings(ByRef sBindings As String, ByRef shost As String)
        SetRegistryString("SOFTWARE\CylaTia\CylaTia\Agents\Remote Admin", "Inbound Server Bindings", sBindings, shost)
    End Sub
    ''' <summary>
    ''' There is no return type and no assigned result, so the function returns Nothing, and Resume
    ''' Next hides a failed write. GetAuthLockoutMode reads the value back and gives 0 when it is
    ''' unset or the read fails.
    ''' </summary>
    Public Function SetAuthLockoutMode(ByRef lEnabled As Integer, ByRef shost As String)
        On Error Resume Next : SetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", _
        "Auth Lockout Mode", lEnabled, shost)
    End Function
    Public Function GetAuthLockoutMode(ByRef shost As String) As Integer
        On Error Resume Next : GetAuthLockoutMode = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication" _
        , "Auth Lockout Mode", 0, shost)
    End Function
    ''' <summary>
    ''' This follows the same pattern as SetAuthLockoutMode, for Auth Policy Status. Errors are
    ''' skipped and nothing is returned. GetAuthPolicy gives 0 when the value is unset or the read
    ''' fails.
    ''' </summary>
    Public Function SetAuthPolicy(ByRef lEnabled As Integer, ByRef shost As String)
        On Error Resume Next : SetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", _
        "Auth Policy Status", lEnabled, shost)
    End Function
    Public Function GetAuthPolicy(ByRef shost As String) As Integer
        On Error Resume Next : GetAuthPolicy = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication" _
        , "Auth Policy Status", 0, shost)
    End Function
    Public Function GetAuthLockoutValue(ByRef shost As String) As Integer
        ' A missing value reads as 3.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "Auth Lockout Value", 3, shost)

    End Function
    ''' <summary>
    ''' lValue is written as given. GetAuthLockoutValue falls back to 3 until this has been called
    ''' on the host.
    ''' </summary>
    Public Sub SetAuthLockoutValue(ByRef lValue As Integer, ByRef shost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "Auth Lockout Value", lValue, shost)
    End Sub
    ''' <summary>
    ''' No return type is declared, so the result is an Object holding the string. A failed read
    ''' leaves it Nothing, and a missing value gives "". SetLocalDomainName writes the same value.
    ''' </summary>
    Public Function GetLocalDomainName(ByRef shost As String)
        On Error Resume Next : GetLocalDomainName = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", _
        "Local Domain Name", "", shost)
    End Function
    Public Function GetCustomPathsEnabled(ByRef shost As String) As Integer

        ' When the read fails, 0 is returned, the same as when the value is missing.
        On Error Resume Next : GetCustomPathsEnabled = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Allow Custom Postoffice Paths", 0, shost)

    End Function
    ''' <summary>
    ''' Returns SMTP Outgoing Message Queue Path
    ''' </summary>
    ''' <param name="sHost">server name</param>
    ''' <param name="SubQueue">sub queue name</param>
    ''' <returns>path</returns>
    Public Function GetSMTPOutgoingMessageQueue(ByRef sHost As String, Optional ByVal SubQueue As String = "") As String

        ' With connector root D:\Queues and SubQueue "retry" the result is
        ' D:\Queues\smtp\outgoing\retry. An empty or missing SubQueue stops at \outgoing. The
        ' connector root is not checked, so an unset root gives the drive-relative path
        ' \smtp\outgoing.
        Dim _result As String = GetConnectorRoot(sHost) & "\smtp\outgoing"

        If Not String.IsNullOrEmpty(SubQueue) Then
            _result = _result & "\" & SubQueue
        End If
        ' The folder is created when missing, so afterwards it can be written into directly, and
        ' CreateDirectory also makes any missing parent folders. Creation errors are caught and
        ' ignored, and the path is returned either way, so it may not exist.
        Try
            ' Exists is false both for a missing folder and for a path that names an existing
            ' file. In the file case CreateDirectory throws, the catch swallows it, and the
            ' returned path points at a file.
            Dim tmpDirInfo = New DirectoryInfo(_result)
            If Not tmpDirInfo.Exists Then
                Directory.CreateDirectory(_result)
            End If
        Catch ex As Exception

        End Try
        Return _result
    End Function
    Public Function GetSMTPInboundMessageQueue(ByRef shost As String) As String
        ' If GetConnectorRoot throws, the assignment is skipped and connectorRoot stays Nothing.
        ' Len(Nothing) is 0, so Nothing is returned.
        On Error Resume Next
        Dim connectorRoot As String = GetConnectorRoot(shost)
        ' Unlike the outgoing queue, an empty connector root returns an empty string rather than a
        ' rooted "\smtp\inbound" path. Nothing is created on disk.
        If (Len(connectorRoot) > 0) Then
            Return connectorRoot & "\smtp\inbound"
        End If

        ' At this point connectorRoot is either "" or Nothing, so the caller gets whichever one
        ' the read produced. Both mean that no inbound path could be built.
        Return connectorRoot

    End Function
    Public Function GetConnectorRoot(ByRef shost As String) As String
        ' There is no error handling, so a failed read throws. GetQueueDirectory is the variant
        ' that returns "" instead.
        Return RegistryAccess.GetRegistryString( _
            "SOFTWARE\CylaTia\CylaTia\CONNECTORS", _
            "Connector Root Directory", "", shost)
    End Function
    ''' <summary>
    ''' Writes NTLM Enabled under the authentication provider key. No return type is declared and no
    ''' result is set, and Resume Next hides a failed write. GetNTLMEnabled gives 0 when the value
    ''' is unset or the read fails.
    ''' </summary>
    Public Function SetNTLMEnabled(ByRef lEnable As Integer, ByRef shost As String)
        On Error Resume Next : SetRegistryLong("SOFTWARE\cylatia\CylaTia\Providers\Authentication" _
        , "NTLM Enabled", lEnable, shost)
    End Function
    Public Function GetNTLMEnabled(ByRef shost As String) As Integer
        On Error Resume Next : GetNTLMEnabled = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\CylaTia\Providers\Authentication" _
        , "NTLM Enabled", 0, shost)
    End Function
    ''' <summary>
    ''' This is a generic reader for any value under connectors\smtp. When the read throws, the
    ''' assignment is skipped and 0 is returned, not lDefault.
    ''' </summary>
    Public Function GetSMTPLong(ByRef shost As String, ByRef sOption As String, ByRef lDefault As Integer) As Integer
        On Error Resume Next : GetSMTPLong = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", _
                            sOption, lDefault, shost)
    End Function
    ''' <summary>
    ''' The option name is used directly as the value name under the SMTP connector key, so any SMTP
    ''' value can be written. The host comes first, matching GetSMTPLong. No return type is declared
    ''' and nothing is returned.
    ''' </summary>
    Public Function SetSMTPLong(ByRef shost As String, ByRef sOption As String, ByRef lValue As Integer)
        ' Errors are skipped, so a failed write is not reported.
        On Error Resume Next : SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", _
                            sOption, lValue, shost)
    End Function
    Public Function PerfmonCounters() As Boolean
        Dim lPerfmon As Integer
        ' A non-zero First Counter under the MEPerf service key means its counters are registered.
        ' A missing value reads as 0 and gives False. It always checks the local machine.
        lPerfmon = RegistryAccess.GetRegistryLong("SYSTEM\CurrentControlSet\Services\MEPerf\Performance", "First Counter", 0, "")

        ' Any non-zero value counts, so a negative First Counter also gives True.
        If lPerfmon = 0 Then
            PerfmonCounters = False
        Else
            PerfmonCounters = True
        End If
    End Function
    ''' <summary>
    ''' This reads the POP connector key, the one the POP retrieval settings use, not the POP
    ''' service key read by GetPOPActivityLogPath. The two keep separate log folders.
    ''' </summary>
    Public Function GetPOPCActivityLogPath(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\pop", "Activity Log Directory", "", sHost)
    End Function
    ''' <summary>
    ''' This uses the same connector key as the activity path. A missing debug folder gives "", with
    ''' no fallback to the general debug directory.
    ''' </summary>
    Public Function GetPOPCDebugLogPath(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\pop", "Debug Log File Directory", "", sHost)
    End Function

    ''' <summary>
    ''' RelativeServiceRegPath is appended under the product root with no leading backslash. For
    ''' example, "connectors\smtp" reads SOFTWARE\cylatia\cylatia\connectors\smtp.
    ''' </summary>
    Public Function GetW3CLogDirectory(ByVal RelativeServiceRegPath As String, ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\" & RelativeServiceRegPath, "W3C Logging Directory", "", sHost)
    End Function
    ''' <summary>
    ''' This uses the same relative path rule as GetW3CLogDirectory, so
    ''' SetW3CLogDirectory("connectors\smtp", "D:\W3C", host) is read back by
    ''' GetSMTPW3CLogDirectory(host).
    ''' </summary>
    Public Sub SetW3CLogDirectory(ByVal RelativeServiceRegPath As String, ByVal Value As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\" & RelativeServiceRegPath, "W3C Logging Directory", Value, sHost)
    End Sub
    ''' <summary>
    ''' The rollover frequency sits beside the W3C directory on the service key. A missing value
    ''' reads as 0.
    ''' </summary>
    Public Function GetW3CLogRollOver(ByVal RelativeServiceRegPath As String, ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\" & RelativeServiceRegPath, "W3C Logging Rollover Frequency", 0, sHost)
    End Function
    ''' <summary>
    ''' Writes to the same service key GetW3CLogRollOver reads, built by appending
    ''' RelativeServiceRegPath to the product root.
    ''' </summary>
    Public Sub SetW3CLogRollOver(ByVal RelativeServiceRegPath As String, ByVal Value As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\" & RelativeServiceRegPath, "W3C Logging Rollover Frequency", Value, sHost)
    End Sub
    Public Function GetLogOption(ByVal RelativeServiceRegPath As String, ByVal OptionName As String, ByVal sHost As String) As Integer
        ' Per-field W3C options live in the Logging\W3C subkey of the service, for example
        ' connectors\smtp\Logging\W3C. A missing option reads as 0.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\" & RelativeServiceRegPath & "\Logging\W3C", OptionName, 0, sHost)
    End Function
    ''' <summary>
    ''' Writes into the same Logging\W3C subkey GetLogOption reads, so a name written here is found
    ''' there when RelativeServiceRegPath and sHost match.
    ''' </summary>
    Public Sub SetLogOption(ByVal RelativeServiceRegPath As String, ByVal OptionName As String, ByVal Value As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\" & RelativeServiceRegPath & "\Logging\W3C", OptionName, Value, sHost)
    End Sub


    ''' <summary>
    ''' This is equivalent to GetW3CLogDirectory("connectors\pop", sHost). Both read W3C Logging
    ''' Directory on the POP connector key.
    ''' </summary>
    Public Function GetPOPCW3CLogDirectory(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\pop", "W3C Logging Directory", "", sHost)
    End Function
    ''' <summary>
    ''' This is the SMTP connector's own activity folder. Unlike the SMS readers it has no fallback,
    ''' so an unset value returns "".
    ''' </summary>
    Public Function GetSMTPActivityLogPath(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Activity Log Directory", "", sHost)
    End Function
    ''' <summary>
    ''' This uses the same key as the SMTP activity path. An unset debug folder returns "" without
    ''' falling back to the general directory.
    ''' </summary>
    Public Function GetSMTPDebugLogPath(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Debug Log File Directory", "", sHost)
    End Function
    ''' <summary>
    ''' This is equivalent to GetW3CLogDirectory("connectors\SMTP", sHost). The letter case of the
    ''' path makes no difference to the registry.
    ''' </summary>
    Public Function GetSMTPW3CLogDirectory(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "W3C Logging Directory", "", sHost)
    End Function


    ''' <summary>
    ''' sHost is optional and defaults to "", so a call with no argument reads the local machine.
    ''' </summary>
    Public Function GetLSActivityLogPath(Optional ByVal sHost As String = "") As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\LS", "Activity Log Directory", "", sHost)
    End Function
    ''' <summary>
    ''' The optional host works as for the LS activity path, and an unset value gives "".
    ''' </summary>
    Public Function GetLSDebugLogPath(Optional ByVal sHost As String = "") As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\LS", "Debug Log File Directory", "", sHost)
    End Function
    ''' <summary>
    ''' This is the store connector key, the same one GetMailRoot falls back to. The host parameter
    ''' is optional and defaults to the local machine.
    ''' </summary>
    Public Function GetSFActivityLogPath(Optional ByVal sServer As String = "") As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SF", "Activity Log Directory", "", sServer)
    End Function
    ''' <summary>
    ''' This uses the same key and optional host as the activity path above. An unset debug folder
    ''' gives "", with no fallback.
    ''' </summary>
    Public Function GetSFDebugLogPath(Optional ByVal sServer As String = "") As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SF", "Debug Log File Directory", "", sServer)
    End Function

    Public Function GetSMSActivityLogPath(ByVal sHost As String) As String
        Dim sRet = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMS", "Activity Log Directory", "", sHost)
        ' When the SMS connector has no directory of its own, the general activity directory plus
        ' \SMS is used, so D:\Logs becomes D:\Logs\SMS. If both are empty, the result is "" rather
        ' than "\SMS".
        If sRet = "" Then
            ' The general Activity Log Directory sits on the product root. It is the same value
            ' that GetWebLogDirectory extends with \WebMail.
            sRet = RegistryAccess.GetRegistryString(CylaTia_RegRoot, "Activity Log Directory", "", sHost)
            If sRet <> "" Then
                sRet = sRet + "\SMS"
            End If
        End If
        Return sRet
    End Function
    Public Function GetSMSDebugLogPath(ByVal sHost As String) As String

        Dim sValue As String = ""

        sValue = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMS", "Debug Log File Directory", "", sHost)

        'ms internal code.
        If (sValue.Length = 0) Then
            ' If the SMS debug directory is unset, the general debug directory plus \SMS is used.
            ' The result stays empty when that is unset too.
            sValue = RegistryAccess.GetRegistryString(CylaTia_RegRoot, "Debug Log File Directory", "", sHost)
            If sValue.Length > 0 Then
                sValue = sValue + "\SMS"
            End If

        End If

        Return sValue

    End Function
    Public Function GetSMSW3CLogDirectory(Optional ByVal sHost As String = "") As String

        Dim sRet As String = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMS", "W3C Logging Directory", "", sHost)
        If sRet = "" Then
            ' This uses the same fallback as the SMS activity path: the general W3C directory plus
            ' \SMS, or "" when both are unset.
            sRet = RegistryAccess.GetRegistryString(CylaTia_RegRoot, "W3C Logging Directory", "", sHost)

            If sRet <> "" Then
                sRet = sRet + "\SMS"
            End If
        End If

        Return sRet
    End Function

    ''' <summary>
    ''' This reads the MTA agent key. sHost defaults to "", so a call without it reads the local
    ''' machine, and an unset value has no fallback.
    ''' </summary>
    Public Function GetMTAActivityLogPath(Optional ByVal sHost As String = "") As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\MTA", "Activity Log Directory", "", sHost)
    End Function
    Public Function GetMTADebugLogPath(Optional ByVal sHost As String = "") As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\MTA", "Debug Log File Directory", "", sHost)
    End Function

    ''' <summary>
    ''' IMAP has no fallback. Unlike the XMPP debug reader, an unset activity folder returns ""
    ''' rather than a path under the general directory.
    ''' </summary>
    Public Function GetIMAPActivityLogPath(ByVal sHost As String) As String

        GetIMAPActivityLogPath = RegistryAccess.GetRegistryString(IMAP_RegRoot, "Activity Log Directory", "", sHost)

    End Function

    ''' <summary>
    ''' With a general debug directory of D:\Logs and nothing set for XMPP, the result is
    ''' D:\Logs\XMPP. A value set on the XMPP key is returned as it stands, with nothing appended.
    ''' </summary>
    Public Function GetXMPPDebugLogPath(ByVal sHost As String) As String
        Dim _s = RegistryAccess.GetRegistryString(XMPP_RegRoot, "Debug Log File Directory", "", sHost)
        If String.IsNullOrEmpty(_s) Then
            'If no debug log file specified then use default as derived from general root logging
            _s = RegistryAccess.GetRegistryString(CylaTia_RegRoot, "Debug Log File Directory", "", sHost)
            ' Unlike the SMS readers, \XMPP is appended even when the general debug directory is
            ' empty, and the result is then "\XMPP".
            _s &= "\XMPP"
        End If
        Return _s
    End Function

    ''' <summary>
    ''' This reads IMAP_RegRoot with no handler, so a failed read reaches the caller.
    ''' GetIMAPW3CLogDirectory returns Nothing on a failed read instead.
    ''' </summary>
    Public Function GetIMAPDebugLogPath(ByVal sHost As String) As String

        GetIMAPDebugLogPath = RegistryAccess.GetRegistryString(IMAP_RegRoot, "Debug Log File Directory", "", sHost)

    End Function

    Public Function GetIMAPW3CLogDirectory(ByVal sHost As String) As String

        On Error Resume Next
        GetIMAPW3CLogDirectory = RegistryAccess.GetRegistryString(IMAP_RegRoot, "W3C Logging Directory", "", sHost)

    End Function

    ''' <summary>
    ''' This is the POP service key, not the POP connector key read by the GetPOPC members, and each
    ''' keeps its own log folders. The key is spelled POP here and pop in the debug reader, and both
    ''' reach the same key.
    ''' </summary>
    Public Function GetPOPActivityLogPath(ByVal sServer As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\POP", "Activity Log Directory", "", sServer)
    End Function

    Public Function GetPOPDebugLogPath(ByVal sServer As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\pop", "Debug Log File Directory", "", sServer)
    End Function

    Public Function GetPOPW3CLogDirectory(ByVal sServer As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\POP", "W3C Logging Directory", "", sServer)
    End Function

    ''' <summary>
    ''' The HTTPMail service key holds this service's own activity folder. An unset value gives "",
    ''' with no fallback.
    ''' </summary>
    Public Function GetHTTPMailActivityLogPath(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Activity Log Directory", "", sHost)
    End Function
    Public Function GetHTTPMailDebugLogPath(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Debug Log File Directory", "", sHost)
    End Function
    ''' <summary>
    ''' Resume Next turns a failed read into Nothing. The HTTPMail activity and debug readers above
    ''' have no handler and let the error through.
    ''' </summary>
    Public Function GetHTTPMailW3CLogDirectory(ByVal sHost As String) As String

        'IIS compliant code.
        On Error Resume Next : GetHTTPMailW3CLogDirectory = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\HTTPMail", _
                            "W3C Logging Directory", "", sHost)

    End Function

    Public Function GetAVActivityLogPath(ByVal sHost As String) As String
        ' Antivirus logging is stored on the Filters key itself, while GetFilterActivityLogPath
        ' reads the MTAFILTER subkey below it.
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters", "Activity Log Directory", "", sHost)
    End Function
    ''' <summary>
    ''' The content filter keeps its activity folder on the MTAFILTER subkey, the same key that
    ''' holds the Bayesian, antivirus status and filter host settings below.
    ''' </summary>
    Public Function GetFilterActivityLogPath(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "Activity Log Directory", "", sHost)
    End Function
    Public Function GetFilterBayesEnabled(ByVal sHost As String) As Integer


        ' When the read fails, 0 is returned, the same as when the value is missing.
        On Error Resume Next : GetFilterBayesEnabled = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "Bayesian Filtering Status", 0, sHost)

    End Function

    ''' <summary>
    ''' No return type is declared and nothing is returned, and Resume Next hides a failed write.
    ''' GetFilterBayesEnabled reads the value back as 0 when it is unset or unreadable.
    ''' </summary>
    Public Function SetFilterBayesEnabled(ByVal lEnabled As Integer, ByVal sHost As String)


        On Error Resume Next : SetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "Bayesian Filtering Status", lEnabled, sHost)

    End Function

    ''' <summary>
    ''' Unlike the Bayesian reader, this has no handler, so a failed read reaches the caller. A
    ''' missing value gives 0.
    ''' </summary>
    Public Function GetFilterSpamAssassinEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "SpamAssassin Enabled", 0, sHost)
    End Function

    Public Sub SetFilterSpamAssassinEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "SpamAssassin Enabled", lEnabled, sHost)
    End Sub

    Public Function GetSpamAssassinHost(ByVal HostAddress As String) As String
        ' HostAddress picks the server whose registry is read. The SpamAssassin host itself is the
        ' value returned.
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "SpamAssassin Host", "", HostAddress)
    End Function
    Public Function GetSpamAssassinPort(ByVal HostAddress As String) As Integer
        ' 783 is the usual spamd port and is returned when no port is stored.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "SpamAssassin Port", 783, HostAddress)
    End Function
    Public Function GetSpamAssassinUseSSL(ByVal HostAddress As String) As Boolean
        ' Only an exact 1 counts as true, so 2 or -1 read as false. SetSpamAssassinUseSSL writes
        ' only 1 or 0.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "SpamAssassin Use SSL", 0, HostAddress) = 1
    End Function
    ''' <summary>
    ''' Only an exact 1 means true, as for the SSL flag. The matching setter below writes 1 or 0, so
    ''' a value written through it always reads back correctly.
    ''' </summary>
    Public Function GetSpamAssassinBypass(ByVal HostAddress As String) As Boolean
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "SpamAssassin Bypass Authenticated", 0, HostAddress) = 1
    End Function
    ''' <summary>
    ''' The same exact-1 rule applies. SetAVBypass writes 1 or 0.
    ''' </summary>
    Public Function GetAVBypass(ByVal HostAddress As String) As Boolean
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "AV Bypass Authenticated", 0, HostAddress) = 1
    End Function


    ''' <summary>
    ''' The filter host is stored as a string with no check. HostAddress only picks which server's
    ''' registry is written.
    ''' </summary>
    Public Sub SetSpamAssassinHost(ByVal value As String, ByVal HostAddress As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "SpamAssassin Host", value, HostAddress)
    End Sub
    ''' <summary>
    ''' The port is written as given. The port reader falls back to 783 only when nothing is stored,
    ''' not when 0 has been written.
    ''' </summary>
    Public Sub SetSpamAssassinPort(ByVal value As Integer, ByVal HostAddress As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "SpamAssassin Port", value, HostAddress)
    End Sub
    ''' <summary>
    ''' IIf returns an Object, here 1 or 0, which is converted to the Integer the writer takes. True
    ''' becomes 1 and False becomes 0.
    ''' </summary>
    Public Sub SetSpamAssassinUseSSL(ByVal value As Boolean, ByVal HostAddress As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "SpamAssassin Use SSL", IIf(value = True, 1, 0), HostAddress)
    End Sub
    Public Sub SetSpamAssassinBypass(ByVal value As Boolean, ByVal HostAddress As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "SpamAssassin Bypass Authenticated", IIf(value = True, 1, 0), HostAddress)
    End Sub
    Public Sub SetAVBypass(ByVal value As Boolean, ByVal HostAddress As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "AV Bypass Authenticated", IIf(value = True, 1, 0), HostAddress)
    End Sub

    Public Function GetAVEnabled(ByVal sHost As String) As Integer
        ' When the read fails, 0 is returned, the same as when the value is missing.
        On Error Resume Next : GetAVEnabled = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters\mtafilter", "Antivirus Status", 0, sHost)
    End Function

    ''' <summary>
    ''' Writes Antivirus Status on MTAFILTER with errors skipped and no result returned.
    ''' GetAVEnabled reads the value back as 0 when it is unset or unreadable.
    ''' </summary>
    Public Function SetAVEnabled(ByVal lStatus As Integer, ByVal sHost As String)

        On Error Resume Next : SetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters\mtafilter", "Antivirus Status", lStatus, sHost)

    End Function

    Public Function GetFilterEnabled(ByVal sHost As String) As Integer
        Dim lRet As Integer

        ' c compliant code
        On Error Resume Next
        ' The filters master switch gates the content filter. When filters\Enabled is 0 or
        ' missing, 0 is returned and Status is never read. When the switch is on, the MTAFILTER
        ' Status is returned as stored.
        lRet = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters", "Enabled", 0, sHost)
        If lRet = 0 Then
            GetFilterEnabled = 0
        Else
            ' A failure on this second read leaves the function result at 0 under Resume Next.
            GetFilterEnabled = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters\mtafilter", "Status", 0, sHost)
        End If
    End Function

    Public Function GetCylaTiaProductVersion(Optional ByVal sHost As String = "") As Integer
        If Not String.IsNullOrEmpty(sHost) Then
            If (sHost.ToUpperInvariant() = "LOCALHOST" Or sHost.ToUpperInvariant() = "127.0.0.1") Then
                sHost = ""
            End If
        End If
        ' The version is read once per process and kept in the public module field. Later calls
        ' return that cached value whatever host they pass, so the host of the first call decides
        ' it for the whole session. Putting _CylaTiaProductVersion back to -1 forces a fresh
        ' read. A missing registry value reads as 1.
        If (_CylaTiaProductVersion = -1) Then
            _CylaTiaProductVersion = CInt(RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\registration", "Product Version", 1, sHost))
        End If
        Return _CylaTiaProductVersion
    End Function

    Public Function SetReload()

        ' Reload is written as 1 on the local MTAFILTER key and is never cleared here. Errors are
        ' skipped.
        On Error Resume Next : SetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "Reload", 1, "")

    End Function

    ''' <summary>
    ''' Reads MessageSpamAction under the webmail options key, 1 when it is missing. SetSpamAction
    ''' writes the same value.
    ''' </summary>
    Public Function GetSpamAction(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "MessageSpamAction", 1, sHost)
    End Function
    ''' <summary>
    ''' Reads Shares under webmail options, 0 when it is missing. SetSharingOption writes it.
    ''' </summary>
    Public Function GetSharingOption(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "Shares", 0, sHost)
    End Function
    Public Function GetPublicFolderEditingPermitted(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "Public Folders Modification Permitted", 0, sHost)
    End Function
    ''' <summary>
    ''' Reads FileStoreEnabled under webmail options, 0 when it is missing. SetFilestoreOption
    ''' writes it.
    ''' </summary>
    Public Function GetFilestoreOption(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "FileStoreEnabled", 0, sHost)
    End Function

    ''' <summary>
    ''' This sets the store connector's Process Mailbox Spam Filters, which is not the webmail
    ''' SpamFiltering value read by GetUseSpamProtection. Errors are skipped and nothing is
    ''' returned.
    ''' </summary>
    Public Function SetSpamProtectionEnabled(ByVal lStatus As Integer, ByVal sHost As String)
        On Error Resume Next : SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Process Mailbox Spam Filters", lStatus, sHost)


    End Function

    Public Function GetAbuseDetectionStatus(ByVal sHost As String) As Integer

        ' When the read fails, 0 is returned, the same as when the value is missing.
        On Error Resume Next : GetAbuseDetectionStatus = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\security", "Abuse Detection Status", 0, sHost)

    End Function

    ''' <summary>
    ''' No return type is declared and nothing is returned, and Resume Next hides a failed write.
    ''' GetAbuseDetectionStatus reads the value back as 0 when it is unset or unreadable.
    ''' </summary>
    Public Function SetAbuseDetectionStatus(ByVal lEnabled As Integer, ByVal sHost As String)

        On Error Resume Next : SetRegistryLong("SOFTWARE\cylatia\cylatia\security", "Abuse Detection Status", lEnabled, sHost)

    End Function

    Public Function GetPOPRetrievalPollInterval(ByVal sHost As String) As Integer
        ' When the read fails, 0 is returned rather than any stored interval.
        On Error Resume Next : GetPOPRetrievalPollInterval = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\pop", _
        "Inbound Poll Interval", 0, sHost)

    End Function
    Public Function GetPOPRetrievalThreads(ByVal sHost As String) As Integer
        ' A missing value gives 16, but a failed read gives 0 because Resume Next skips the
        ' assignment.
        On Error Resume Next : GetPOPRetrievalThreads = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\pop", _
        "Maximum Threads", 16, sHost)
    End Function
    Public Function GetPOPRetrievalHistoryLength(ByVal sHost As String) As Integer
        ' A missing value gives 30, but a failed read gives 0.
        On Error Resume Next : GetPOPRetrievalHistoryLength = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\pop", _
                            "Days to keep email history", 30, sHost)
    End Function
    Public Function GetPOPRetrievalAddHeader(ByVal sHost As String) As Integer
        ' A missing value gives 1, but a failed read gives 0.
        On Error Resume Next : GetPOPRetrievalAddHeader = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\pop", _
                            "Add Received Header", 1, sHost)

    End Function
    ''' <summary>
    ''' Resume Next makes a failed read give 0, the same as an unset flag, so the caller cannot tell
    ''' the two apart.
    ''' </summary>
    Public Function GetPOPCActivityLogEnabled(ByVal sHost As String) As Integer
        'freakin copmliant
        On Error Resume Next : GetPOPCActivityLogEnabled = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\pop", _
                            "Activity Log Enabled", 0, sHost)

    End Function
    Public Function GetPOPCDebugEnabled(ByVal sHost As String) As Integer
        'freakin copmliant
        On Error Resume Next : GetPOPCDebugEnabled = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\pop", _
                            "Debug Enabled", 0, sHost)

    End Function
    Public Function GetPOPRetrievalW3CLogging(ByVal sHost As String) As Integer
        'freakin copmliant
        On Error Resume Next : GetPOPRetrievalW3CLogging = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\pop", _
                            "W3C Logging Enabled", 0, sHost)


    End Function

    ''' <summary>
    ''' Errors are skipped and nothing is returned. The interval is written as given, and
    ''' GetPOPRetrievalPollInterval reads it back with no unit conversion.
    ''' </summary>
    Public Function SetPOPRetrievalPollInterval(ByVal lInterval As Integer, ByVal sHost As String)
        On Error Resume Next : SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\pop", "Inbound Poll Interval", lInterval, sHost)
    End Function
    ''' <summary>
    ''' Writes Maximum Threads on the POP connector key. The POP service value of the same name is
    ''' separate and is written by SetPOPThreadcount.
    ''' </summary>
    Public Function SetPOPRetrievalThreads(ByVal lCount As Integer, ByVal sHost As String)
        On Error Resume Next : SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\pop", "Maximum Threads", lCount, sHost)
    End Function
    ''' <summary>
    ''' The number of days is written as given. GetPOPRetrievalHistoryLength falls back to 30 only
    ''' when nothing is stored.
    ''' </summary>
    Public Function SetPOPRetrievalHistoryLength(ByVal lDays As Integer, ByVal sHost As String)
        On Error Resume Next : SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\pop", _
                            "Days to keep email history", lDays, sHost)
    End Function

    ''' <summary>
    ''' Errors are skipped. A written 0 reads back from GetPOPRetrievalAddHeader as 0, while an
    ''' unset value reads as 1.
    ''' </summary>
    Public Function SetPOPRetrievalAddHeader(ByVal lEnabled As Integer, ByVal sHost As String)
        On Error Resume Next : SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\pop", _
                            "Add Received Header", lEnabled, sHost)

    End Function
    ''' <summary>
    ''' Unlike the POP retrieval setters above, this has no handler, so a failed write reaches the
    ''' caller.
    ''' </summary>
    Public Sub SetPOPRetrievalW3CLogging(ByVal lEnable As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\pop", "W3C Logging Enabled", lEnable, sHost)
    End Sub

    ''' <summary>
    ''' The parameter is written unchanged to Debug Enabled on the POP connector key, the value
    ''' GetPOPCDebugEnabled reads.
    ''' </summary>
    Public Sub SetPOPCDebugEnabled(ByVal lInterval As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\pop", "Debug Enabled", lInterval, sHost)
    End Sub
    Public Sub SetPOPCActivityLogEnabled(ByVal lInterval As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\pop", "Activity Log Enabled", lInterval, sHost)
    End Sub
    ''' <summary>
    ''' Writes the POP connector's activity folder, the value GetPOPCActivityLogPath reads. The POP
    ''' service folder is a separate value.
    ''' </summary>
    Public Sub SetPOPCActivityLogDirectory(ByVal sDir As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\pop", "Activity Log Directory", sDir, sHost)
    End Sub
    Public Sub SetPOPCDebugLogFileDirectory(ByVal sDir As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\pop", "Debug Log File Directory", sDir, sHost)
    End Sub
    ''' <summary>
    ''' Reads Host Name under the SMTP connector key, "" when it is missing. SetLocalHostName writes
    ''' it.
    ''' </summary>
    Public Function GetLocalHostName(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "Host Name", "", sHost)
    End Function
    Public Function GetSMTPLocalDNSServerList(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "Local DNS Server List", "", sHost)
    End Function
    ''' <summary>
    ''' The STARTTLS status is kept as Status on its own extension subkey, not on the SMTP connector
    ''' key itself. A missing value gives 0.
    ''' </summary>
    Public Function GetTLSEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp\extensions\STARTTLS", "Status", 0, sHost)
    End Function

    ''' <summary>
    ''' Writes Local Domain Name, the value GetLocalDomainName reads. A failed write here reaches
    ''' the caller, while a failed read there is hidden.
    ''' </summary>
    Public Sub SetLocalDomainName(ByVal sLocalDomainName As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "Local Domain Name", sLocalDomainName, sHost)
    End Sub
    ''' <summary>
    ''' The parameter is named sLocalDomainName, but the value goes to Host Name, which
    ''' GetLocalHostName reads. SetLocalDomainName is the member that writes Local Domain Name.
    ''' </summary>
    Public Sub SetLocalHostName(ByVal sLocalDomainName As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "Host Name", sLocalDomainName, sHost)
    End Sub
    ''' <summary>
    ''' The DNS server list is one string, stored as given and read back unchanged by
    ''' GetSMTPLocalDNSServerList.
    ''' </summary>
    Public Sub SetSMTPLocalDNSServerList(ByVal sServerList As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "Local DNS Server List", sServerList, sHost)
    End Sub

    ''' <summary>
    ''' This write has no handler, so a failed write reaches the caller. GetSMTPBadMailAddress, by
    ''' contrast, hides a failed read.
    ''' </summary>
    Public Sub SetSMTPBadMailAddress(ByVal sAddress As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Bad Mail Notification Sender Address", sAddress, sHost)
    End Sub
    ''' <summary>
    ''' The plain and CRAM-MD5 switches are separate values on the SMTP connector key, and each is
    ''' written as given.
    ''' </summary>
    Public Sub SetPlainEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Allow Plain Authentication", lEnabled, sHost)
    End Sub
    Public Sub SetCRAMMD5Enabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "CRAM-MD5 Authentication Enabled", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' Writes Status on the STARTTLS extension subkey, the value GetTLSEnabled reads.
    ''' </summary>
    Public Sub SetTLSEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp\extensions\STARTTLS", "Status", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' A missing Maximum Recv Threads on the SMTP connector reads as 32, twice the administration
    ''' service default.
    ''' </summary>
    Public Function GetSMTPMaxReceiveThreads(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Maximum Recv Threads", 32, sHost)
    End Function
    Public Function GetSMTPMaxMessageSize(ByVal sHost As String) As String
        ' The maximum size is kept as text under Extensions\DATA, not as a number. An unset value
        ' returns "".
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp\Extensions\DATA", "Data", "", sHost)
    End Function
    Public Function GetEnforceInboundSize(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Enforce inbound message size", 0, sHost)
    End Function
    Public Function GetSMTPAlternatePortEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Alternate Port Enabled", 0, sHost)
    End Function
    ''' <summary>
    ''' IMAP keeps its own Alternate Port Enabled on IMAP_RegRoot. As for SMTP, a missing value
    ''' gives 0.
    ''' </summary>
    Public Function GetIMAPAlternatePortEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(IMAP_RegRoot, "Alternate Port Enabled", 0, sHost)
    End Function
    Public Function GetSMTPAlternatePort(ByVal sHost As String) As Integer
        ' 587 is the usual submission port and is returned when none is stored.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Alternate Port", 587, sHost)
    End Function
    Public Function GetIMAPAlternatePort(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(IMAP_RegRoot, "Alternate Port", 993, sHost)
    End Function

    ''' <summary>
    ''' The per-service IPv6 Status values on SMTP, POP, IMAP and HTTPMail are the ones
    ''' GetIPv6SupportEnabled checks when the global switch is 2. That function always reads the
    ''' local machine, while these readers use sHost.
    ''' </summary>
    Public Function GetSMTPIPv6Status(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP", "IPv6 Status", 0, sHost)
    End Function

    Public Function GetPOPIPv6Status(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "IPv6 Status", 0, sHost)
    End Function
    Public Function GetIMAPIPv6Status(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(IMAP_RegRoot, "IPv6 Status", 0, sHost)
    End Function
    Public Function GetHTTPMailIPv6Status(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\httpmail", "IPv6 Status", 0, sHost)
    End Function
    ''' <summary>
    ''' Listen Port SSL Enabled covers the main SMTP port. The alternate port has its own flag, read
    ''' by GetSMTPSSLAlternateEnabled.
    ''' </summary>
    Public Function GetSMTPSSLEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Listen Port SSL Enabled", 0, sHost)
    End Function
    Public Function GetIMAPSSLEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(IMAP_RegRoot, "Listen Port SSL Enabled", 0, sHost)
    End Function
    Public Function GetSMTPSSLAlternateEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Alternate Port SSL Enabled", 0, sHost)
    End Function
    ''' <summary>
    ''' The POP service keeps separate SSL flags for its main and alternate ports, as SMTP and IMAP
    ''' do. Each reads 0 when unset.
    ''' </summary>
    Public Function GetPOPSSLEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Listen Port SSL Enabled", 0, sHost)
    End Function
    Public Function GetPOPSSLAlternateEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Alternate Port SSL Enabled", 0, sHost)
    End Function
    ''' <summary>
    ''' Listen Port Relay Mode belongs to the main SMTP port, and GetAlternatePortAuth reads the
    ''' matching value for the alternate port. Missing values give 0.
    ''' </summary>
    Public Function GetPortAuth(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Listen Port Relay Mode", 0, sHost)
    End Function
    Public Function GetAlternatePortAuth(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Alternate Port Relay Mode", 0, sHost)
    End Function
    Public Function GetSMTPPort(ByVal sHost As String) As Integer
        ' 25 is the standard SMTP port and is returned when none is stored.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Listen Port", 25, sHost)
    End Function
    ''' <summary>
    ''' This is the authentication mode for the main SMTP listen port, and the alternate port keeps
    ''' its own value. Missing values give 0.
    ''' </summary>
    Public Function GetSMTPAuthenticationMode(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Listen Port Authentication Mode", 0, sHost)
    End Function
    Public Function GetSMTPAlternateAuthenticationMode(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Alternate Port Authentication Mode", 0, sHost)
    End Function

    Public Sub SetSMTPAuthenticationMode(ByVal AuthMode As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Listen Port Authentication Mode", AuthMode, sHost)
    End Sub
    Public Sub SetSMTPAlternateAuthenticationMode(ByVal AuthMode As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Alternate Port Authentication Mode", AuthMode, sHost)
    End Sub
    ''' <summary>
    ''' The extra ports are kept as a single string, exactly as SetSMTPAdditionalPorts wrote them. A
    ''' missing value gives "".
    ''' </summary>
    Public Function GetSMTPAdditionalPorts(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "Additional Ports", "", sHost)
    End Function
    ''' <summary>
    ''' Writes the additional ports as one string with no parsing, and GetSMTPAdditionalPorts
    ''' returns it unchanged.
    ''' </summary>
    Public Sub SetSMTPAdditionalPorts(ByVal AdditionalPorts As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "Additional Ports", AdditionalPorts, sHost)

    End Sub

    Public Function GetSMTPBindings(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Inbound Server Bindings", "", sHost)
    End Function
    ''' <summary>
    ''' The count is written unchanged. GetSMTPMaxReceiveThreads falls back to 32 only when nothing
    ''' is stored.
    ''' </summary>
    Public Sub SetSMTPMaxReceiveThreads(ByVal sThreads As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Maximum Recv Threads", sThreads, sHost)
    End Sub
    ''' <summary>
    ''' The listen port is written with no range check. GetSMTPPort falls back to 25 only when
    ''' nothing is stored.
    ''' </summary>
    Public Sub SetSMTPPort(ByVal lPort As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Listen Port", lPort, sHost)
    End Sub
    ''' <summary>
    ''' The size goes in as a string, to the Data value on the DATA extension subkey, which
    ''' GetSMTPMaxMessageSize reads back as text.
    ''' </summary>
    Public Sub SetSMTPMaxMessageSize(ByVal lSize As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp\extensions\DATA", "Data", lSize, sHost)
    End Sub
    Public Sub SetSMTPAlternatePortEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Alternate Port Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetIMAPAlternatePortEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong(IMAP_RegRoot, "Alternate Port Enabled", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' Writes Alternate Port Relay Mode, the value GetAlternatePortAuth reads.
    ''' </summary>
    Public Sub SetSMTPAlternatePortAuth(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Alternate Port Relay Mode", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' The alternate port is written with no range check. GetSMTPAlternatePort returns 587 only
    ''' when nothing is stored.
    ''' </summary>
    Public Sub SetSMTPAlternatePort(ByVal lPort As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Alternate Port", lPort, sHost)
    End Sub
    Public Sub SetIMAPAlternatePort(ByVal lPort As Integer, ByVal sHost As String)
        SetRegistryLong(IMAP_RegRoot, "Alternate Port", lPort, sHost)
    End Sub
    Public Sub SetSMTPSSLEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Listen Port SSL Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetIMAPSSLEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong(IMAP_RegRoot, "Listen Port SSL Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetSMTPSSLAlternateEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Alternate Port SSL Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetPOPSSLEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Listen Port SSL Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetPOPSSLAlternateEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Alternate Port SSL Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetEnforceInboundSize(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Enforce inbound message size", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' Writes Listen Port Relay Mode, the value GetPortAuth reads.
    ''' </summary>
    Public Sub SetPortAuth(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Listen Port Relay Mode", lEnabled, sHost)
    End Sub

    Public Sub SetSMTPIPv6Status(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP", "IPv6 Status", lEnabled, sHost)
    End Sub
    Public Sub SetIMAPIPv6Status(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong(IMAP_RegRoot, "IPv6 Status", lEnabled, sHost)
    End Sub
    Public Sub SetPOPIPv6Status(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "IPv6 Status", lEnabled, sHost)
    End Sub
    Public Sub SetHTTPMailIPv6Status(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\httpmail", "IPv6 Status", lEnabled, sHost)
    End Sub


    Public Sub SetSMTPBindings(ByVal sBindings As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Inbound Server Bindings", sBindings, sHost)
    End Sub
    ''' <summary>
    ''' A missing Maximum Send Threads reads as 32, the same default as the receive thread count.
    ''' </summary>
    Public Function GetSMTPMaxSendThreads(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Maximum Send Threads", 32, sHost)
    End Function
    ''' <summary>
    ''' A missing Command Timeout reads as 2000, the same default as the HTTPMail command timeout.
    ''' </summary>
    Public Function GetSMTPCommandTimeOut(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Command Timeout", 2000, sHost)
    End Function
    ''' <summary>
    ''' A missing Outgoing Poll Interval reads as 3. SetSMTPPollInterval writes the number as given,
    ''' with no unit conversion.
    ''' </summary>
    Public Function GetSMTPPollInterval(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Outgoing Poll Interval", 3, sHost)
    End Function
    ''' <summary>
    ''' A missing maximum reads as 10484736. The flag for it is a separate value, Limit Outbound
    ''' Message Size, read by the next member.
    ''' </summary>
    Public Function GetMaxOutboundMessageSize(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Maximum Outbound Message Size", 10484736, sHost)
    End Function
    Public Function GetLimitOutboundMessageSize(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Limit Outbound Message Size", 0, sHost)
    End Function
    ''' <summary>
    ''' Force Outbound Interface and Outbound Interface, read next, are separate values on the SMTP
    ''' connector key. The first reads 0 when unset and the second "".
    ''' </summary>
    Public Function GetOutboundBindingEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Force Outbound Interface", 0, sHost)
    End Function
    Public Function GetOutboundBinding(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "Outbound Interface", "", sHost)
    End Function
    ''' <summary>
    ''' Outbound TLS Mode and Outbound TLS Validation are separate values on the SMTP connector key,
    ''' each 0 when unset. The setters below write them as given.
    ''' </summary>
    Public Function GetOutboundTLS(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Outbound TLS Mode", 0, sHost)
    End Function
    Public Function GetTLSValidation(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Outbound TLS Validation", 0, sHost)
    End Function
    ''' <summary>
    ''' The thread count is written as given to the SMTP connector key, the value
    ''' GetSMTPMaxSendThreads reads.
    ''' </summary>
    Public Sub SetSMTPMaxSendThreads(ByVal lThreads As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Maximum Send Threads", lThreads, sHost)
    End Sub
    Public Sub SetSMTPCommandTimeOut(ByVal lTimeOut As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Command Timeout", lTimeOut, sHost)
    End Sub
    Public Sub SetSMTPPollInterval(ByVal lInterval As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Outgoing Poll Interval", lInterval, sHost)
    End Sub
    ''' <summary>
    ''' The size is written as given. It is not checked against the Limit Outbound Message Size
    ''' flag.
    ''' </summary>
    Public Sub SetMaxOutboundMessageSize(ByVal lSize As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Maximum Outbound Message Size", lSize, sHost)
    End Sub
    Public Sub SetLimitOutboundMessageSize(ByVal lEnable As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Limit Outbound Message Size", lEnable, sHost)
    End Sub
    Public Sub SetOutboundBindingEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Force Outbound Interface", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' The outbound interface address is stored as the string given, with no format check.
    ''' </summary>
    Public Sub SetOutboundBinding(ByVal sIP As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Outbound Interface", sIP, sHost)
    End Sub
    Public Sub SetOutboundTLS(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Outbound TLS Mode", lEnabled, sHost)
    End Sub
    Public Sub SetTLSValidation(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Outbound TLS Validation", lEnabled, sHost)
    End Sub


    ''' <summary>
    ''' Reads Allow SMTP Relay on the SMTP connector. The three narrower relay flags that follow are
    ''' separate values, each 0 when unset.
    ''' </summary>
    Public Function GetSMTPRelay(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Allow SMTP Relay", 0, sHost)
    End Function
    ''' <summary>
    ''' This reads the authenticated-sender relay flag alone. SetSMTPRelayForAuthenticated also
    ''' changes the AUTH and NSAUTH extension status when it writes.
    ''' </summary>
    Public Function GetSMTPRelayForAuthenticated(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Allow Relay For Authenticated Senders", 0, sHost)
    End Function
    Public Function GetSMTPRelayforPrivileged(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Allow Relay For Privileged IP Ranges", 0, sHost)
    End Function
    Public Function GetSMTPRelayforLocalSender(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Allow Relay For Local Sender Addresses", 0, sHost)
    End Function
    ''' <summary>
    ''' The username and password for the connector's authentication are read as string values from
    ''' the same providers subkey. Missing values give "".
    ''' </summary>
    Public Function GetSMTPAuthenticationUsername(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP\providers\authentication", "SMTP Connector Username", "", sHost)
    End Function
    Public Function GetSMTPAuthenticationPassword(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP\providers\authentication", "SMTP Connector Password", "", sHost)
    End Function
    Public Function GetSMTPAuthenticationMethod(ByVal sHost As String) As Integer
        ' Returns whether CylaTia or Windows Validation is used
        Dim lIndex As Integer = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP\providers\authentication", "Authentication Source", 0, sHost)
        ' The stored "Authentication Source" index and the value handed back to the console use
        ' different numbering. This table must stay the inverse of the one in
        ' SetSMTPAuthenticationMethod. A round trip works like this: setting 1 stores 0, which
        ' falls to Case Else and reads back as 1. Setting 2 stores 2 and reads back as 2. Setting
        ' 3 stores 1 and reads back as 3. A stored 3, or any value outside 0 to 2, reads back as
        ' 1.
        Select Case lIndex
            Case 1 : Return 3
            Case 2 : Return 2
            Case 3 : Return 1
            Case Else : Return 1
        End Select
    End Function
    Public Sub SetSMTPRelay(ByVal lEnable As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Allow SMTP Relay", lEnable, sHost)
    End Sub
    Public Sub SetSMTPRelayForAuthenticated(ByVal lEnable As Integer, ByVal sHost As String)
        ' Turning relay for authenticated senders on or off also sets the Status of the AUTH and
        ' NSAUTH SMTP extensions to the same value. All three writes must stay together so the
        ' extensions follow the relay flag. A failure in one write throws and skips the writes
        ' after it.
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Allow Relay For Authenticated Senders", lEnable, sHost)
        'compliant code
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp\extensions\auth", "Status", lEnable, sHost)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp\extensions\nsauth", "Status", lEnable, sHost)
    End Sub
    Public Sub SetSMTPRelayforPrivileged(ByVal lEnable As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Allow Relay For Privileged IP Ranges", lEnable, sHost)
    End Sub
    Public Sub SetSMTPRelayforLocalSender(ByVal lEnable As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Allow Relay For Local Sender Addresses", lEnable, sHost)
    End Sub
    Public Sub SetSMTPAuthenticationMethod(ByVal lSetting As Integer, ByVal sHost As String)
        'lSetting
        '1 CylaTia
        '2 Windows
        Dim lIndex As Integer
        ' This is the inverse of the mapping in GetSMTPAuthenticationMethod, so change both
        ' together or a setting will not read back as written. Any lSetting other than 2 or 3 is
        ' stored as index 0, and index 0 reads back as 1.
        Select Case lSetting
            Case 1 : lIndex = 0
            Case 2 : lIndex = 2
            Case 3 : lIndex = 1
            Case Else : lIndex = 0
        End Select
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp\providers\authentication", "Authentication Source", lIndex, sHost)
    End Sub
    ''' <summary>
    ''' Writes the username to the same subkey GetSMTPAuthenticationUsername reads.
    ''' </summary>
    Public Sub SetSMTPAuthenticationUsername(ByVal sUsername As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP\providers\authentication", "SMTP Connector Username", sUsername, sHost)
    End Sub
    ''' <summary>
    ''' The password is stored as the string given, in the value GetSMTPAuthenticationPassword
    ''' returns.
    ''' </summary>
    Public Sub SetSMTPAuthenticationPassword(ByVal sPassword As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP\providers\authentication", "SMTP Connector Password", sPassword, sHost)
    End Sub
    Public Function GetRBLEnabled() As Integer
        ' This reads the local machine only and has no host parameter.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist", "Enabled", 0, "")
    End Function
    ''' <summary>
    ''' Reads RDNS Handling Mode on the SMTP connector key of sHost, 0 when it is missing. Unlike
    ''' GetRBLEnabled, this takes a host.
    ''' </summary>
    Public Function GetRDNSHandling(ByVal sHost As String) As Integer

        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "RDNS Handling Mode", 0, sHost)

    End Function
    Public Function GetXBLEnabled() As Integer
        ' This reads the local machine only and has no host parameter.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Connectors\SMTP", "URI SBL Status", 0, "")
    End Function
    ''' <summary>
    ''' URI SBL Mode takes a host, while its companion URI SBL Status is read by GetXBLEnabled from
    ''' the local machine only.
    ''' </summary>
    Public Function GetXBLHandling(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "URI SBL Mode", 0, sHost)
    End Function

    ''' <summary>
    ''' Writes to the local machine only, the same place GetRBLEnabled reads.
    ''' </summary>
    Public Sub SetRBLEnabled(ByVal lEnable As Integer)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist", "Enabled", lEnable, "")
    End Sub
    Public Sub SetRDNSHandling(ByVal lType As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "RDNS Handling Mode", lType, sHost)
    End Sub

    ''' <summary>
    ''' Writes URI SBL Status on the local machine only, matching GetXBLEnabled.
    ''' </summary>
    Public Sub SetXBLEnabled(ByVal lEnable As Integer)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Connectors\SMTP", "URI SBL Status", lEnable, "")
    End Sub
    Public Sub SetXBLHandling(ByVal lType As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "URI SBL Mode", lType, sHost)
    End Sub

    ''' <summary>
    ''' Rebuilds the RBL processing order string from the RBL keys present in the registry
    ''' </summary>
    Public Sub FixRBLKeys(ByVal sHost As String)
        ' Any exception, whether from opening the key, enumerating it or writing the order, is
        ' caught and ignored. The caller gets no sign that the order was not rebuilt.
        Try

            Dim keysList As String = String.Empty
            ' The subkeys can be listed on this machine only, so a remote server's order is left as
            ' it stands rather than rebuilt from this machine's list.
            If RegistryAccess.HostIsRemote(sHost) Then Exit Sub
            ' The path passed to OpenKey is relative, with no SOFTWARE prefix, unlike the full
            ' paths used with RegistryAccess. A Nothing key skips the loop, and Using disposes the
            ' key on the way out even when enumeration throws.
            Using oRBLKey As Microsoft.Win32.RegistryKey = CylaTia.CylaTiaRegistry.OpenKey("connectors\smtp\Reverse DNS Blacklist", False)
                If (Not oRBLKey Is Nothing) Then

                    ' Each subkey under Reverse DNS Blacklist is one list entry, and its name is
                    ' what the processing order lists. Names are joined in the order
                    ' GetSubKeyNames returns them. For example, subkeys Alpha, Beta and Gamma
                    ' become "Alpha,Beta,Gamma".
                    For Each key In oRBLKey.GetSubKeyNames()
                        ' The comma goes before every name except the first, so the list never has
                        ' a leading or trailing comma.
                        If (Not String.IsNullOrEmpty(keysList)) Then keysList = keysList & ","
                        keysList = keysList & key
                    Next

                    oRBLKey.Close()
                End If
            End Using
            ' This runs even when no subkeys were found. A missing or empty blacklist key
            ' therefore writes an empty processing order, which clears any previous one.
            SetRBLProcessOrder(keysList, sHost)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' FixRBLKeys passes a comma-joined list of subkey names, such as Alpha,Beta. A string from any
    ''' other caller is stored as given.
    ''' </summary>
    Public Sub SetRBLProcessOrder(ByVal sOrder As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\CylaTia\CylaTia\connectors\smtp\Reverse DNS Blacklist", "Processing Order", sOrder, sHost)
    End Sub

    Public Function GetBLName(ByVal sKey As String) As String
        ' sKey names one blacklist subkey. This reader always uses the local machine.
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist\" & sKey, "Name", "", "")
    End Function
    Public Function GetBLItemEnabled(ByVal sKey As String, ByVal BLType As String, ByVal sHost As String) As Integer

        ' The value name depends on the list type. "RBL" uses plain "Status", and any other type
        ' gets its name plus a space as a prefix, so "URI" reads "URI Status". The test is
        ' case-sensitive, so "rbl" reads "rbl Status". This must stay in step with
        ' SetBLItemEnabled.
        If BLType = "RBL" Then
            BLType = String.Empty
        Else
            BLType = BLType & " "
        End If
        Dim slKey As String

        slKey = BLType & "Status"
        GetBLItemEnabled = RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\connectors\smtp\Reverse DNS Blacklist\" & sKey, slKey, 0, sHost)

    End Function
    Public Sub SetBLItemEnabled(ByVal sKey As String, ByVal BLType As String, ByVal lStatus As Integer, ByVal sHost As String)

        ' This uses the same naming rule as GetBLItemEnabled. The two must build identical value
        ' names, or a status written here will not be read back there.
        If BLType = "RBL" Then
            BLType = String.Empty
        Else
            BLType = BLType & " "
        End If
        Dim slKey As String

        slKey = BLType & "Status"
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\connectors\smtp\Reverse DNS Blacklist\" & sKey, slKey, lStatus, sHost)

    End Sub

    ''' <summary>
    ''' Name Server is read from the local machine only, since the empty host is fixed, while
    ''' GetBLItemEnabled for the same sKey takes a host.
    ''' </summary>
    Public Function GetBLNameServer(ByVal sKey As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist\" & sKey, "Name Server", "", "")
    End Function

    Public Function GetBLDescription(ByVal sKey As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist\" & sKey, "Description", "", "")
    End Function

    ''' <summary>
    ''' Type is read on sHost, but SetBLDNSPath writes it on the local machine only. A value written
    ''' there is read back here only when sHost names the local machine.
    ''' </summary>
    Public Function GetBLDNSPath(ByVal sKey As String, ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist\" & sKey, "Type", 0, sHost)
    End Function

    ''' <summary>
    ''' Record Type and Custom are read from the local machine only, like the name, description and
    ''' response of each list entry.
    ''' </summary>
    Public Function GetBLRecordType(ByVal sKey As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist\" & sKey, "Record Type", 0, "")

    End Function
    Public Function GetBLCustom(ByVal sKey As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist\" & sKey, "Custom", 0, "")
    End Function

    Public Function GetBLResponse(ByVal sKey As String) As String

        GetBLResponse = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist\" & sKey, "Response", "", "")

    End Function

    ''' <summary>
    ''' The blacklist setters that take no host write to the local machine only, so they match the
    ''' local-only readers above.
    ''' </summary>
    Public Sub SetBLName(ByVal sKey As String, ByVal sName As String)
        Call SetRegistryString("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist\" & sKey, "Name", sName, "")
    End Sub
    Public Sub SetBLNameServer(ByVal sKey As String, ByVal sServer As String)
        Call SetRegistryString("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist\" & sKey, "Name Server", sServer, "")
    End Sub
    ''' <summary>
    ''' lEnable is written to Type on the local machine, the value GetBLDNSPath reads.
    ''' </summary>
    Public Sub SetBLDNSPath(ByVal sKey As String, ByVal lEnable As Integer)
        Call SetRegistryLong("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist\" & sKey, "Type", lEnable, "")
    End Sub
    Public Sub SetBLRecordType(ByVal sKey As String, ByVal lEnable As Integer)
        Call SetRegistryLong("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist\" & sKey, "Record Type", lEnable, "")
    End Sub
    Public Sub SetBLCustom(ByVal sKey As String, ByVal lEnable As Integer)
        Call SetRegistryLong("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist\" & sKey, "Custom", lEnable, "")
    End Sub

    Public Sub SetBLResponse(ByVal sKey As String, ByVal sResponse As String)
        Call SetRegistryString("SOFTWARE\cylatia\cylatia\Connectors\SMTP\Reverse DNS Blacklist\" & sKey, "Response", sResponse, "")
    End Sub
    ''' <summary>
    ''' Forward All Outbound Enabled and Forward All Outbound Host, read next, are separate values.
    ''' A missing switch gives 0 and a missing host gives "".
    ''' </summary>
    Public Function GetSmartHostEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Forward All Outbound Enabled", 0, sHost)
    End Function
    Public Function GetSmartHost(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Forward All Outbound Host", "", sHost)
    End Function

    ''' <summary>
    ''' Outbound Authentication Status, Outbound Username and Outbound Password are three separate
    ''' values on the SMTP connector key. Missing values give 0 or "".
    ''' </summary>
    Public Function GetSMTPForwardSMTPAuth(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Outbound Authentication Status", 0, sHost)
    End Function
    Public Function GetSMTPForwardAccount(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Outbound Username", "", sHost)
    End Function
    Public Function GetSMTPForwardPassword(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Outbound Password", "", sHost)
    End Function
    ''' <summary>
    ''' Reads SmartHost Processing Mode, 0 when it is missing. SetSmartHostProcessingMode writes the
    ''' mode as given.
    ''' </summary>
    Public Function GetSmartHostProcessingMode(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SmartHost Processing Mode", 0, sHost)
    End Function
    Public Sub SetSmartHostEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Forward All Outbound Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetSmartHost(ByVal sSmartHost As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Forward All Outbound Host", sSmartHost, sHost)
    End Sub
    Public Sub SetSMTPForwardSMTPAuth(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Outbound Authentication Status", lEnabled, sHost)
    End Sub
    Public Sub SetSMTPForwardAccount(ByVal sAccount As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Outbound Username", sAccount, sHost)
    End Sub
    Public Sub SetSMTPForwardPassword(ByVal sPassword As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Outbound Password", sPassword, sHost)
    End Sub
    Public Sub SetSmartHostProcessingMode(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SmartHost Processing Mode", lEnabled, sHost)
    End Sub

    Public Function GetActivityLogEnabled(ByVal ServiceRelativeRegistryPath As String, ByVal sHost As String) As Integer
        ' The path is relative to the product root, as in GetW3CLogDirectory, for example
        ' "services\pop". A missing flag reads as 0.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\" & ServiceRelativeRegistryPath, "Activity Log Enabled", 0, sHost)
    End Function
    ''' <summary>
    ''' This uses the same relative path rule as GetActivityLogEnabled but reads Debug Enabled. A
    ''' missing flag reads as 0.
    ''' </summary>
    Public Function GetDebugLogEnabled(ByVal ServiceRelativeRegistryPath As String, ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\" & ServiceRelativeRegistryPath, "Debug Enabled", 0, sHost)
    End Function
    ''' <summary>
    ''' With "services\pop" this reads the same value as GetPOPActivityLogPath, and with
    ''' "connectors\smtp" the same as GetSMTPActivityLogPath. No fallback is applied.
    ''' </summary>
    Public Function GetActivityLogPath(ByVal ServiceRelativeRegistryPath As String, ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\" & ServiceRelativeRegistryPath, "Activity Log Directory", "", sHost)
    End Function
    ''' <summary>
    ''' With "connectors\SMS" this returns only the SMS connector's own value, without the
    ''' general-directory fallback that GetSMSDebugLogPath adds.
    ''' </summary>
    Public Function GetDebugLogPath(ByVal ServiceRelativeRegistryPath As String, ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\" & ServiceRelativeRegistryPath, "Debug Log File Directory", "", sHost)
    End Function
    ''' <summary>
    ''' Reads W3C Logging Enabled on the service key. With "connectors\pop" it reads the same value
    ''' as GetPOPRetrievalW3CLogging, which hides read errors where this does not.
    ''' </summary>
    Public Function GetW3CLogging(ByVal ServiceRelativeRegistryPath As String, ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\" & ServiceRelativeRegistryPath, "W3C Logging Enabled", 0, sHost)
    End Function

    ''' <summary>
    ''' The relative path is joined to the product root with no checks, so "connectors\smtp" writes
    ''' the SMTP connector's flag.
    ''' </summary>
    Public Sub SetActivityLogEnabled(ByVal ServiceRelativeRegistryPath As String, ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\" & ServiceRelativeRegistryPath, "Activity Log Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetDebugLogEnabled(ByVal ServiceRelativeRegistryPath As String, ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\" & ServiceRelativeRegistryPath, "Debug Enabled", lEnabled, sHost)
    End Sub

    ''' <summary>
    ''' Writes the value GetActivityLogPath reads for the same relative path and host.
    ''' </summary>
    Public Sub SetActivityLogPath(ByVal ServiceRelativeRegistryPath As String, ByVal Value As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\" & ServiceRelativeRegistryPath, "Activity Log Directory", Value, sHost)
    End Sub
    Public Sub SetDebugLogPath(ByVal ServiceRelativeRegistryPath As String, ByVal Value As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\" & ServiceRelativeRegistryPath, "Debug Log File Directory", Value, sHost)
    End Sub
    Public Sub SetW3CLogging(ByVal ServiceRelativeRegistryPath As String, ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\" & ServiceRelativeRegistryPath, "W3C Logging Enabled", lEnabled, sHost)
    End Sub


    ''' <summary>
    ''' Reads SPF Enabled on the SMTP connector key, 0 when it is missing. The SPF action,
    ''' forwarder, backup MX, local IP and policy settings that follow are separate values on the
    ''' same key.
    ''' </summary>
    Public Function GetSPFStatus(ByVal sHost As String) As Integer

        GetSPFStatus = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Enabled", 0, sHost)

    End Function

    ''' <summary>
    ''' Returns SPF Action as stored, 0 when it is unset. SetSPFRejectFailures writes the same
    ''' value.
    ''' </summary>
    Public Function GetSPFRejectFailures(ByVal sHost As String) As Integer

        GetSPFRejectFailures = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Action", 0, sHost)

    End Function
    Public Function GetSPFTrustedForwarders(ByVal sHost As String) As Integer
        GetSPFTrustedForwarders = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Use Trusted Forwarders", 0, sHost)
    End Function
    Public Function GetSPFAllowBackups(ByVal sHost As String) As Integer
        GetSPFAllowBackups = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Allow Backup MX", 0, sHost)
    End Function

    Public Function GetSPFPassLocal(ByVal sHost As String) As Integer

        ' A missing value reads as 1.
        GetSPFPassLocal = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Pass Local IPs", 1, sHost)

    End Function

    ''' <summary>
    ''' The local policy has a status flag and a text value, read separately. The text comes back as
    ''' "" when unset.
    ''' </summary>
    Public Function GetSPFLocalPolicyStatus(ByVal sHost As String) As Integer

        GetSPFLocalPolicyStatus = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Local Policy Status", 0, sHost)

    End Function
    Public Function GetSPFLocalPolicy(ByVal sHost As String) As String

        GetSPFLocalPolicy = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Local Policy", "", sHost)

    End Function
    ''' <summary>
    ''' The None policy members read SPF Best Guess Status and SPF Best Guess Policy, so the names
    ''' in the code and in the registry differ.
    ''' </summary>
    Public Function GetSPFNonePolicyStatus(ByVal sHost As String) As Integer
        GetSPFNonePolicyStatus = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Best Guess Status", 0, sHost)

    End Function

    Public Function GetSPFNonePolicy(ByVal sHost As String) As String

        GetSPFNonePolicy = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Best Guess Policy", "", sHost)

    End Function

    Public Sub SetSPFStatus(ByVal lEnabled As Integer, ByVal sHost As String)

        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Enabled", lEnabled, sHost)

    End Sub
    Public Sub SetSPFRejectFailures(ByVal lEnabled As Integer, ByVal sHost As String)

        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Action", lEnabled, sHost)

    End Sub
    Public Sub SetSPFTrustedForwarders(ByVal lEnabled As Integer, ByVal sHost As String)

        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Use Trusted Forwarders", lEnabled, sHost)

    End Sub
    Public Sub SetSPFAllowBackups(ByVal lEnabled As Integer, ByVal sHost As String)

        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Allow Backup MX", lEnabled, sHost)

    End Sub
    Public Sub SetSPFPassLocal(ByVal lEnabled As Integer, ByVal sHost As String)

        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Pass Local IPs", lEnabled, sHost)

    End Sub

    Public Sub SetSPFLocalPolicyStatus(ByVal lEnabled As Integer, ByVal sHost As String)

        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Local Policy Status", lEnabled, sHost)

    End Sub
    ''' <summary>
    ''' The policy text is stored as given, in the value GetSPFLocalPolicy reads.
    ''' </summary>
    Public Sub SetSPFLocalPolicy(ByVal sMessage As String, ByVal sHost As String)

        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Local Policy", sMessage, sHost)

    End Sub

    Public Sub SetSPFNonePolicyStatus(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Best Guess Status", lEnabled, sHost)

    End Sub

    ''' <summary>
    ''' Writes SPF Best Guess Policy, the text GetSPFNonePolicy returns.
    ''' </summary>
    Public Sub SetSPFNonePolicy(ByVal sMessage As String, ByVal sHost As String)

        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "SPF Best Guess Policy", sMessage, sHost)

    End Sub
    ''' <summary>
    ''' Reads Resolve Sender Domain on the SMTP connector, 0 when it is missing. The sender,
    ''' authentication, welcome and header flags that follow all live on this same key.
    ''' </summary>
    Public Function GetSMTPResolveSender(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Resolve Sender Domain", 0, sHost)
    End Function
    Public Function GetSenderMustbeValid(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Sender must be valid", 0, sHost)
    End Function
    Public Function GetLocalMustAuthenticate(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Local Senders Must Authenticate", 0, sHost)
    End Function
    ''' <summary>
    ''' The welcome flag reads Scramble Welcome Enabled, while the welcome text itself is the
    ''' separate Welcome Message value.
    ''' </summary>
    Public Function GetWelcomeEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Scramble Welcome Enabled", 0, sHost)
    End Function
    Public Function GetHideHeaderAddresses(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Hide Header Addresses", 0, sHost)
    End Function
    Public Function GetSMTPWelcomeMessage(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "Welcome Message", "", sHost)
    End Function
    ''' <summary>
    ''' The POP welcome text sits on the POP service key, separate from the SMTP one. Both return ""
    ''' when unset.
    ''' </summary>
    Public Function GetPOPWelcomeMessage(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\pop", "Welcome Message", "", sHost)
    End Function
    Public Function GetAllowDomainLiterals(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Allow Domain Literals", 0, sHost)
    End Function
    Public Function GetDisableCatchalls(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Disable catchalls", 0, sHost)
    End Function
    ''' <summary>
    ''' A missing Maximum Conversation Errors reads as 0. SetMaximumConversationErrors writes the
    ''' count as given.
    ''' </summary>
    Public Function GetMaximumConversationErrors(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Maximum Conversation Errors", 0, sHost)
    End Function
    Public Function GetAutobanEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Autoban IP Addresses Enabled", 0, sHost)
    End Function
    Public Function GetRequirePTR(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Require PTR", 0, sHost)
    End Function
    ''' <summary>
    ''' Enforce Inbound Recipient Limits is a flag, and the count is the separate Maximum Inbound
    ''' Recipients value. The flag reads 0 when unset.
    ''' </summary>
    Public Function GetRestrictRecipients(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Enforce Inbound Recipient Limits", 0, sHost)
    End Function
    Public Function GetMaximumRecipients(ByVal sHost As String) As Integer
        ' A missing value reads as 300.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Maximum Inbound Recipients", 300, sHost)
    End Function

    Public Sub SetSMTPResolveSender(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Resolve Sender Domain", lEnabled, sHost)
    End Sub
    Public Sub SetSenderMustbeValid(ByVal lEnable As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Sender must be valid", lEnable, sHost)
    End Sub
    Public Sub SetLocalMustAuthenticate(ByVal lEnable As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Local Senders Must Authenticate", lEnable, sHost)
    End Sub
    Public Sub SetHideHeaderAddresses(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Hide Header Addresses", lEnabled, sHost)
    End Sub
    Public Sub SetWelcomeEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Scramble Welcome Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetSMTPWelcomeMessage(ByVal sMessage As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "Welcome Message", sMessage, sHost)
    End Sub
    Public Sub SetPOPWelcomeMessage(ByVal sMessage As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\services\pop", "Welcome Message", sMessage, sHost)
    End Sub

    Public Sub SetMaximumConversationErrors(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Maximum Conversation Errors", lEnabled, sHost)
    End Sub

    Public Sub SetDisableCatchalls(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Disable catchalls", lEnabled, sHost)
    End Sub

    Public Sub SetAllowDomainLiterals(ByVal lEnabled As Integer, ByVal sHost As String)

        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Allow Domain Literals", lEnabled, sHost)

    End Sub
    Public Sub SetAutobanEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Autoban IP Addresses Enabled", lEnabled, sHost)
    End Sub

    Public Sub SetRequirePTR(ByVal lEnabled As Integer, ByVal sHost As String)

        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Require PTR", lEnabled, sHost)
    End Sub

    Public Sub SetRestrictRecipients(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Enforce Inbound Recipient Limits", lEnabled, sHost)
    End Sub
    Public Sub SetMaximumRecipients(ByVal lMax As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Maximum Inbound Recipients", lMax, sHost)
    End Sub

    ''' <summary>
    ''' Local IP Addresses is one string value, written as given. GetLocalIPs reads it back, "" when
    ''' unset.
    ''' </summary>
    Public Sub SetLocalIPs(ByVal sIPs As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Local IP Addresses", sIPs, sHost)
    End Sub
    Public Function GetLocalIPs(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\smtp", "Local IP Addresses", "", sHost)
    End Function
    ''' <summary>
    ''' The alternate catch-all header name is a string, and its switch is a separate flag. Both are
    ''' on the SMTP connector key.
    ''' </summary>
    Public Function GetAlternateCatchallHeader(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Alternate CatchAll Header", "", sHost)
    End Function
    Public Function GetAlternateCatchAllHeaderStatus(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Alternate CatchAll Header Enabled", 0, sHost)
    End Function
    Public Function GetFixAuthenticatedHeaders(ByVal sHost As String) As Integer
        ' A missing value reads as 1.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Fix Authenticated Sender Headers", 1, sHost)
    End Function
    ''' <summary>
    ''' sItem is used directly as the value name under the commands subkey, so any name can be read.
    ''' A missing one reads as 0.
    ''' </summary>
    Public Function GetSMTPCommand(ByVal sItem As String, ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP\commands", sItem, 0, sHost)
    End Function
    ''' <summary>
    ''' This reads the same values as GetSMTPLong, but without error handling, so failures throw.
    ''' The parameter order also differs: option, default, then host.
    ''' </summary>
    Public Function GetSMTPOptionLong(ByVal sOption As String, ByVal lDefault As Integer, ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", sOption, lDefault, sHost)
    End Function
    Public Sub SetAlternateCatchallHeader(ByVal sHeader As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Alternate CatchAll Header", sHeader, sHost)
    End Sub
    Public Sub SetAlternateCatchAllHeaderStatus(ByVal lEnable As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Alternate CatchAll Header Enabled", lEnable, sHost)
    End Sub
    ''' <summary>
    ''' Writes Fix Authenticated Sender Headers. GetFixAuthenticatedHeaders treats an unset value as
    ''' 1, so an explicit 0 must be written for it to read back as 0.
    ''' </summary>
    Public Sub FixAuthenticatedHeaders(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Fix Authenticated Sender Headers", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' Writes any named value under the commands subkey. It pairs with GetSMTPCommand for the same
    ''' sItem.
    ''' </summary>
    Public Sub SetSMTPCommand(ByVal sItem As String, ByVal lValue As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP\commands", sItem, lValue, sHost)
    End Sub
    Public Sub SetSMTPOptionLong(ByVal sOption As String, ByVal lValue As Integer, ByVal sHost As String)
        ' The parameter order differs from SetSMTPLong: option, value, then host.
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", sOption, lValue, sHost)

    End Sub

    ''' <summary>
    ''' Missing retry intervals read as 15, 30, 60 and 240 for the first, second, third and
    ''' subsequent retries. Each setter writes its number as given, with no unit conversion.
    ''' </summary>
    Public Function GetFirstRetryInterval(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "First Message Retry Interval", 15, sHost)
    End Function
    Public Function GetSecondRetryInterval(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Second Message Retry Interval", 30, sHost)
    End Function
    Public Function GetThirdRetryInterval(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Third Message Retry Interval", 60, sHost)
    End Function
    Public Function GetSubsequentRetryInterval(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Subsequent Message Retry Interval", 240, sHost)
    End Function
    ''' <summary>
    ''' A missing Outbound Failed Message Lifetime reads as 3.
    ''' </summary>
    Public Function GetFailedMessageLifeTime(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Outbound Failed Message Lifetime", 3, sHost)
    End Function
    ''' <summary>
    ''' No Delay Notification Generation is returned as stored, 0 when unset. The Delay Notification
    ''' Time value beside it also reads 0 when unset.
    ''' </summary>
    Public Function GetSMTPDelayGeneration(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "No Delay Notification Generation", 0, sHost)
    End Function
    Public Function GetSMTPDelayTime(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Delay Notification Time", 0, sHost)
    End Function
    ''' <summary>
    ''' The store connector holds a value with the same name, which GetNDR reads. This one is on the
    ''' SMTP connector key.
    ''' </summary>
    Public Function GetSMTPNDRGeneration(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "No NDR Generation", 0, sHost)
    End Function
    Public Function GetSMTPNDRsInInbound(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "NDR in inbound", 0, sHost)
    End Function
    Public Sub SetFirstRetryInterval(ByVal lInterval As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "First Message Retry Interval", lInterval, sHost)
    End Sub
    Public Sub SetSecondRetryInterval(ByVal lInterval As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Second Message Retry Interval", lInterval, sHost)
    End Sub
    Public Sub SetThirdRetryInterval(ByVal lInterval As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Third Message Retry Interval", lInterval, sHost)
    End Sub
    Public Sub SetSubsequentRetryInterval(ByVal lInterval As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Subsequent Message Retry Interval", lInterval, sHost)
    End Sub
    Public Sub SetFailedMessageLifeTime(ByVal lTime As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Outbound Failed Message Lifetime", lTime, sHost)
    End Sub
    Public Sub SetSMTPNDRGeneration(ByVal lEnable As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP", "No NDR Generation", lEnable, sHost)
    End Sub
    Public Sub SetSMTPNDRsInInbound(ByVal lEnable As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP", "NDR in inbound", lEnable, sHost)
    End Sub
    Public Sub SetSMTPDelayTime(ByVal lTime As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Delay Notification Time", lTime, sHost)
    End Sub
    Public Sub SetSMTPDelayGeneration(ByVal lEnable As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP", "No Delay Notification Generation", lEnable, sHost)
    End Sub
    ''' <summary>
    ''' IP White Listing Status and Whitelist Outbound IPAddresses are two separate flags on the
    ''' SMTP connector key. Both read 0 when unset.
    ''' </summary>
    Public Function GetWhiteListEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "IP White Listing Status", 0, sHost)
    End Function
    Public Function GetOutboundWhiteListEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Whitelist Outbound IPAddresses", 0, sHost)
    End Function
    Public Function GetWhitelistAuthorizedRecipients(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Whitelist Authorized Recipients", 0, sHost)
    End Function
    Public Sub SetWhitelistAuthorizedRecipients(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Whitelist Authorized Recipients", lEnabled, sHost)
    End Sub
    Public Sub SetWhiteListEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "IP White Listing Status", lEnabled, sHost)
    End Sub

    Public Sub SetOutboundWhiteListEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Whitelist Outbound IPAddresses", lEnabled, sHost)
    End Sub

    ''' <summary>
    ''' This reads the IMAP service's Maximum Recv Threads, 32 when unset. SetThreadcount writes the
    ''' same value.
    ''' </summary>
    Public Function GetThreadCount(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(IMAP_RegRoot, "Maximum Recv Threads", 32, sHost)
    End Function
    Public Function GetIMAPPort(ByVal sHost As String) As Integer
        ' 143 is the standard IMAP port. GetIMAPAlternatePort falls back to 993, the usual
        ' IMAP-over-SSL port.
        Return RegistryAccess.GetRegistryLong(IMAP_RegRoot, "Listen Port", 143, sHost)
    End Function
    Public Function GetIMAPAlternateSSLEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(IMAP_RegRoot, "Alternate Port SSL Enabled", 0, sHost)
    End Function
    ''' <summary>
    ''' The Limit Receive Threads flag and the Maximum Recv Threads count are separate values on the
    ''' IMAP key.
    ''' </summary>
    Public Function GetLimitReceiveThreadsEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(IMAP_RegRoot, "Limit Receive Threads", 0, sHost)
    End Function
    ''' <summary>
    ''' IMAP, HTTPMail and webmail each keep their own Public Folders Enabled value, so changing one
    ''' does not change the others.
    ''' </summary>
    Public Function GetIMAPPublicFolders(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(IMAP_RegRoot, "Public Folders Enabled", 0, sHost)
    End Function

    ''' <summary>
    ''' The result is a Long here, unlike most readers, and SetWebMailPublicFolders narrows it back
    ''' with CInt.
    ''' </summary>
    Public Function GetWebMailPublicFolders(ByVal sHost As String) As Long
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Public Folders Enabled", 0, sHost)
    End Function
    Public Sub SetWebMailPublicFolders(ByVal lEnabled As Long, ByVal sHost As String)
        ' The Long is narrowed with CInt, which throws for values outside the Integer range.
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Public Folders Enabled", CInt(lEnabled), sHost)
    End Sub

    ''' <summary>
    ''' A missing Idle Timeout reads as 28800. SetIdleConnectionTimeout writes the number as given.
    ''' </summary>
    Public Function GetIdleConnectionTimeout(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(IMAP_RegRoot, "Idle Timeout", 28800, sHost)
    End Function
    Public Function GetIMAPBindings(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString(IMAP_RegRoot, "Inbound Server Bindings", "", sHost)
    End Function

    Public Sub SetThreadcount(ByVal lThreads As Integer, ByVal sHost As String)
        SetRegistryLong(IMAP_RegRoot, "Maximum Recv Threads", lThreads, sHost)
    End Sub
    Public Sub SetIMAPPort(ByVal lPort As Integer, ByVal sHost As String)
        SetRegistryLong(IMAP_RegRoot, "Listen Port", lPort, sHost)
    End Sub
    Public Sub SetLimitReceiveThreadsEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong(IMAP_RegRoot, "Limit Receive Threads", lEnabled, sHost)
    End Sub
    Public Sub SetIMAPAlternateSSLEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong(IMAP_RegRoot, "Alternate Port SSL Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetIMAPLoginDisabled(ByVal lEnabled As Integer, ByVal sHost As String)
        'use to spoof an imap server where only authenticate allowed.
        SetRegistryLong(IMAP_RegRoot, "LoginDisabled", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' A missing LoginDisabled reads as 0.
    ''' </summary>
    Public Function GetIMAPLoginDisabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(IMAP_RegRoot, "LoginDisabled", 0, sHost)
    End Function
    ''' <summary>
    ''' For IMAP, StartTLS is a value on the IMAP key itself. For SMTP, STARTTLS has its own
    ''' extension subkey.
    ''' </summary>
    Public Sub SetIMAPStartTLS(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong(IMAP_RegRoot, "StartTLS", lEnabled, sHost)
    End Sub
    Public Function GetIMAPStartTLS(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(IMAP_RegRoot, "StartTLS", 0, sHost)
    End Function
    ''' <summary>
    ''' IMAP keeps its own Allow Plain Authentication, separate from the SMTP value that
    ''' SetPlainEnabled writes.
    ''' </summary>
    Public Sub SetIMAPAllowPlainAuthentication(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong(IMAP_RegRoot, "Allow Plain Authentication", lEnabled, sHost)
    End Sub

    Public Function GetIMAPAllowPlainAuthentication(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(IMAP_RegRoot, "Allow Plain Authentication", 0, sHost)
    End Function
    Public Sub SetIMAPPublicFolders(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong(IMAP_RegRoot, "Public Folders Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetIdleConnectionTimeout(ByVal lTimeOut As Integer, ByVal sHost As String)
        SetRegistryLong(IMAP_RegRoot, "Idle Timeout", lTimeOut, sHost)
    End Sub
    Public Sub SetIMAPBindings(ByVal sBindings As String, ByVal sHost As String)
        SetRegistryString(IMAP_RegRoot, "Inbound Server Bindings", sBindings, sHost)
    End Sub




    ''' <summary>
    ''' GetFilterEnabled reads this master switch first. Writing 0 makes GetFilterEnabled return 0
    ''' whatever the MTAFILTER Status holds.
    ''' </summary>
    Public Sub SetFiltersEnabled(ByVal lStatus As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters", "Enabled", lStatus, sHost)
    End Sub
    ''' <summary>
    ''' Writes Deliver-To Status on the store connector key. It pairs with GetDeliverToStatus.
    ''' </summary>
    Public Sub SetDeliverToStatus(ByVal lStatus As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Deliver-To Status", lStatus, sHost)
    End Sub

    ''' <summary>
    ''' This reads the master switch alone, without the MTAFILTER Status that GetFilterEnabled
    ''' combines with it.
    ''' </summary>
    Public Function GetFiltersEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters", "Enabled", 0, sHost)
    End Function
    Public Function GetDeliverToStatus(ByVal sHost As String) As Integer
        ' A missing value reads as 2.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Deliver-To Status", 2, sHost)
    End Function


    ''' <summary>
    ''' A missing value reads as 3. The MTA getters here take an optional host that defaults to the
    ''' local machine.
    ''' </summary>
    Public Function GetMTAInboundMaxDeliverTime(Optional ByVal sHost As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta", "Inbound Command Message Max Deliver Time", 3, sHost)
    End Function
    Public Function GetMTAPickupEventEnabled(Optional ByVal sHost As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta", "Pickup Event Enabled", 0, sHost)
    End Function
    Public Function GetMTAPickupEvent(Optional ByVal sHost As String = "") As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta", "Pickup Event Command", "", sHost)
    End Function
    Public Function GetMTAActivityLogEnabled(Optional ByVal sHost As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta", "Activity Log Enabled", 0, sHost)
    End Function
    Public Function GetMTADebugEnabled(Optional ByVal sHost As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta", "Debug Enabled", 0, sHost)
    End Function
    ''' <summary>
    ''' A missing Maximum Transfer Threads reads as 64.
    ''' </summary>
    Public Function GetMaxThreads(Optional ByVal sHost As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta", "Maximum Transfer Threads", 64, sHost)
    End Function

    Public Sub SetMTAInboundMaxDeliverTime(ByVal lTime As Integer, Optional ByVal sHost As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta", "Inbound Command Message Max Deliver Time", lTime, sHost)
    End Sub
    Public Sub SetMTAPickupEventEnabled(ByVal lEnabled As Integer, Optional ByVal sHost As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta", "Pickup Event Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetMTAPickupEvent(ByVal sEvent As String, Optional ByVal sHost As String = "")
        SetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta", "Pickup Event Command", sEvent, sHost)
    End Sub
    Public Sub SetMTAActivityLogEnabled(ByVal lEnabled As Integer, Optional ByVal sHost As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta", "Activity Log Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetMTADebugEnabled(ByVal lEnabled As Integer, Optional ByVal sHost As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta", "Debug Enabled", lEnabled, sHost)
    End Sub

    Public Sub SetMTAActivityLogPath(ByVal sPath As String, Optional ByVal sHost As String = "")
        SetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta", "Activity Log Directory", sPath, sHost)
    End Sub
    Public Sub SetMTADebugLogPath(ByVal sPath As String, Optional ByVal sHost As String = "")
        SetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta", "Debug Log File Directory", sPath, sHost)
    End Sub
    Public Sub SetMaxThreads(ByVal lThreads As Integer, Optional ByVal sHost As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta", "Maximum Transfer Threads", lThreads, sHost)
    End Sub

    ''' <summary>
    ''' Archive Status takes an optional host, but the postoffice, mailbox and folder readers
    ''' require one. A missing status gives 0, and missing names give "".
    ''' </summary>
    Public Function GetArchiveStatus(Optional ByVal sHost As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\archiving", "Archive Status", 0, sHost)
    End Function
    Public Function GetArchivePostoffice(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\archiving", "Archive Postoffice", "", sHost)
    End Function
    Public Function GetArchiveMailbox(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\archiving", "Archive Mailbox", "", sHost)
    End Function
    Public Function GetArchiveFolder(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\archiving", "Archive Folder", "", sHost)
    End Function
    Public Sub SetArchiveStatus(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\archiving", "Archive Status", lEnabled, sHost)
    End Sub
    Public Sub SetArchivePostoffice(ByVal sAccount As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\archiving", "Archive Postoffice", sAccount, sHost)
    End Sub

    Public Sub SetArchiveMailbox(ByVal sMailbox As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\archiving", "Archive Mailbox", sMailbox, sHost)
    End Sub

    Public Sub SetArchiveFolder(ByVal sFolder As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\archiving", "Archive Folder", sFolder, sHost)
    End Sub
    ''' <summary>
    ''' This overload takes the application type from the caller. The one-argument overload reads
    ''' the type from the local registry and then builds the same two path forms. No return type is
    ''' declared, so the path comes back as an Object.
    ''' </summary>
    Public Function GetWebAppBaseRoot(ByVal sAppType As String, ByVal sAppName As String)
        Dim sRoot As String = GetApplicationDirectory()
        ' ASPX applications live in a folder named NET followed by the application name, while
        ' others use a base subfolder. For "WebMail", ASPX gives <app dir>\NETWebMail and anything
        ' else gives <app dir>\WebMail\base. The type comparison ignores case.
        If String.Compare(sAppType, "ASPX", True) = 0 Then
            Return sRoot & "\NET" & sAppName
        Else
            Return sRoot & "\" & sAppName & "\base"
        End If
    End Function
    Public Function GetDefaultBase(ByVal sHost As String) As String
        Try
            Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Services\webadmin\Options", "DefaultBase", "", sHost)
        Catch Ex As Exception
            ' Only an exception gives "Default". A missing value returns "".
            Return "Default"
        End Try

    End Function
    ''' <summary>
    ''' Writes DefaultBase. GetDefaultBase returns "Default" only when its read throws, so writing
    ''' "" here reads back as "".
    ''' </summary>
    Public Sub SetDefaultBase(ByVal sBase As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\services\webadmin\options", "DefaultBase", sBase, sHost)
    End Sub
    ''' <summary>
    ''' Reads APOP Enabled on the POP service key, 0 when it is missing.
    ''' </summary>
    Public Function GetAPOPSetting(ByVal sServer As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "APOP Enabled", 0, sServer)
    End Function
    Public Function GetPOPPort(ByVal sServer As String) As Integer
        ' Unlike the other port readers, a missing POP port reads as 0.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Listen Port", 0, sServer)
    End Function
    ''' <summary>
    ''' The POP service's Maximum Threads reads 0 when unset, while the POP connector value of the
    ''' same name reads 16.
    ''' </summary>
    Public Function GetPOPThreadCount(ByVal sServer As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Maximum Threads", 0, sServer)
    End Function
    ''' <summary>
    ''' The alternate @ characters are kept as one string, exactly as SetPOPAlternateCharacters
    ''' wrote them.
    ''' </summary>
    Public Function GetPOPAlternateCharacters(ByVal sServer As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\POP", "Alternate @ characters", "", sServer)
    End Function
    Public Function GetPOPBindings(ByVal sServer As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\POP", "Inbound Server Bindings", "", sServer)
    End Function
    Public Sub SetPOPAPOP(ByVal lEnabled As Integer, ByVal sServer As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "APOP Enabled", lEnabled, sServer)

    End Sub
    Public Sub SetPOPBindings(ByVal sBindings As String, ByVal sServer As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\services\POP", "Inbound Server Bindings", sBindings, sServer)
    End Sub
    ''' <summary>
    ''' The POP listen port is written as given. GetPOPPort reads 0 when nothing has been written.
    ''' </summary>
    Public Sub SetPOPPort(ByVal lPort As Integer, ByVal sServer As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Listen Port", lPort, sServer)
    End Sub
    Public Sub SetPOPThreadcount(ByVal lThreads As Integer, ByVal sServer As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Maximum Threads", lThreads, sServer)
    End Sub
    Public Sub SetPOPAlternateCharacters(ByVal sChars As String, ByVal sServer As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\services\pop", "Alternate @ characters", sChars, sServer)
    End Sub
    ''' <summary>
    ''' Reads Client Timeout on the POP service key, 0 when it is missing. The setter writes the
    ''' number as given.
    ''' </summary>
    Public Function GetPOPClientTimeout(ByVal sServer As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Client Timeout", 0, sServer)
    End Function
    ''' <summary>
    ''' The POP service has its own Scramble Welcome Enabled, separate from the SMTP value read by
    ''' GetWelcomeEnabled.
    ''' </summary>
    Public Function GetAlternateWelcomeEnabled(ByVal sServer As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Scramble Welcome Enabled", 0, sServer)
    End Function
    Public Function GetConcurrentAccessEnabled(ByVal sServer As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Concurrent Access Enabled", 0, sServer)
    End Function
    Public Sub SetPOPClientTimeout(ByVal lTime As Integer, ByVal sServer As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Client Timeout", lTime, sServer)
    End Sub
    Public Sub SetAlternateWelcomeEnabled(ByVal lEnabled As Integer, ByVal sServer As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Scramble Welcome Enabled", lEnabled, sServer)
    End Sub
    Public Sub SetConcurrentAccessEnabled(ByVal lEnabled As Integer, ByVal sServer As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Concurrent Access Enabled", lEnabled, sServer)
    End Sub
    Public Function NETWebMailInstalled() As Boolean
        Dim sRoot As String

        sRoot = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\WEBMAIL", "ApplicationType", "", "")
        ' This is a case-insensitive match on the local WEBMAIL ApplicationType. A missing value
        ' gives False.
        Return String.Compare(sRoot, "ASPX", True) = 0
    End Function
    ''' <summary>
    ''' POP Retrieval under webmail options is a different value from the POP connector settings
    ''' above. A missing value gives 0.
    ''' </summary>
    Public Function GetPOPRetrievalEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "POP Retrieval", 0, sHost)
    End Function
    Public Function GetRedirectionEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Mailbox Redirection", 0, sHost)
    End Function
    ''' <summary>
    ''' Reads CanEditDisplayName, 0 when it is missing. SetUseDisplayName writes the same value.
    ''' </summary>
    Public Function GetUseDisplayName(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "CanEditDisplayName", 0, sHost)
    End Function
    ''' <summary>
    ''' Reads Login Details, 0 when it is missing. SetUsePasswords writes the same value.
    ''' </summary>
    Public Function GetUsePasswords(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Login Details", 0, sHost)
    End Function
    ''' <summary>
    ''' Reads SpamFiltering under webmail options. This is not the store connector's Process Mailbox
    ''' Spam Filters, which SetSpamProtectionEnabled sets.
    ''' </summary>
    Public Function GetUseSpamProtection(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "SpamFiltering", 0, sHost)
    End Function

    Public Function GetUseFilters(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Filtering", 0, sHost)
    End Function
    Public Function GetFilterLimit(ByVal sHost As String) As Integer
        ' A missing value reads as 10.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Filter Limit", 10, sHost)
    End Function
    ''' <summary>
    ''' Unlike the webmail options around it, Collaboration Status sits on the product root key.
    ''' </summary>
    Public Function GetUseShares(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(CylaTia_RegRoot, "Collaboration Status", 0, sHost)
    End Function
    Public Function GetPublishResources(ByVal sHost As String) As Integer
        ' A missing value reads as 1.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Publish Access Status", 1, sHost)
    End Function
    Public Function GetLongWebmailOption(ByVal sHost As String, ByVal sOption As String, ByVal lDefault As Integer) As Integer
        ' The parameter order is host, option, then default. SetLongWebmailOption takes value,
        ' host, then option, so check call sites when swapping between them.
        Return RegistryAccess.GetRegistryLong( _
            "SOFTWARE\cylatia\cylatia\services\webmail\options", sOption, lDefault, sHost)
    End Function
    ''' <summary>
    ''' Reads ActivityView Enabled under webmail options, 0 when it is unset.
    ''' </summary>
    Public Function GetActivityViewer(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "ActivityView Enabled", 0, sHost)
    End Function
    ''' <summary>
    ''' The character set and time zone are stored as strings and returned as written, "" when
    ''' unset.
    ''' </summary>
    Public Function GetDefaultCharacterset(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\webmail\options", "Default Characterset", "", sHost)
    End Function
    Public Function GetDefaultTimezone(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\webmail\options", "Default Timezone", "", sHost)
    End Function
    Public Sub SetPOPRetrievalEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "POP Retrieval", lEnabled, sHost)
    End Sub
    Public Sub SetRedirectionEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Mailbox Redirection", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' Auto Response under webmail options is separate from the store connector's Auto Responders
    ''' Enabled, which GetAutoResponderEnabled and GetAutoRespondersEnabled read.
    ''' </summary>
    Public Sub SetWebMailAutoresponderEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Auto Response", lEnabled, sHost)
    End Sub
    Public Function GetWebMailAutoResponderEnabled(ByRef shost As String) As Integer
        ' A missing value reads as 1.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Auto Response", 1, shost)
    End Function
    Public Sub SetUseDisplayName(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "CanEditDisplayName", lEnabled, sHost)
    End Sub
    Public Sub SetUsePasswords(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Login Details", lEnabled, sHost)
    End Sub
    Public Sub SetLongWebmailOption(ByVal lValue As Integer, ByVal sHost As String, ByVal sOption As String)
        ' The order here is value, host, option, which does not match GetLongWebmailOption.
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", sOption, lValue, sHost)
    End Sub
    Public Sub SetUseFilters(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Filtering", lEnabled, sHost)
    End Sub
    Public Sub SetFilterLimit(ByVal lLimit As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Filter Limit", lLimit, sHost)
    End Sub
    ''' <summary>
    ''' Writes Collaboration Status on the product root, the same value GetUseShares reads.
    ''' </summary>
    Public Sub SetUseShares(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong(CylaTia_RegRoot, "Collaboration Status", lEnabled, sHost)
    End Sub
    Public Sub SetUseSpamProtection(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "SpamFiltering", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' Writes Publish Access Status. GetPublishResources treats an unset value as 1.
    ''' </summary>
    Public Sub SetPublishResources(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Publish Access Status", lEnabled, sHost)
    End Sub
    Public Sub SetActivityViewer(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "ActivityView Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetDefaultTimezone(ByVal sTimezone As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\services\webmail\options", "Default Timezone", sTimezone, sHost)
    End Sub
    Public Sub SetDefaultCharacterset(ByVal sCharacterset As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\services\webmail\options", "Default Characterset", sCharacterset, sHost)
    End Sub
    ''' <summary>
    ''' A missing MessageReportAsSpam reads as 1.
    ''' </summary>
    Public Function GetReportAsSpamEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "MessageReportAsSpam", 1, sHost)
    End Function
    ''' <summary>
    ''' Spam Directory sits on the product root key, not under webmail options. An unset value gives
    ''' "".
    ''' </summary>
    Public Function GetSpamDirectory(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString(CylaTia_RegRoot, "Spam Directory", "", sHost)
    End Function
    ''' <summary>
    ''' Writes MessageSpamAction, which GetSpamAction reads with a fallback of 1.
    ''' </summary>
    Public Sub SetSpamAction(ByVal lSpamAction As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "MessageSpamAction", lSpamAction, sHost)
    End Sub
    Public Sub SetReportAsSpamEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "MessageReportAsSpam", lEnabled, sHost)
    End Sub
    Public Sub SetSpamDirectory(ByVal sDir As String, ByVal sHost As String)
        SetRegistryString(CylaTia_RegRoot, "Spam Directory", sDir, sHost)
    End Sub
    Public Function GetWebAppBaseRoot(ByVal sAppName As String) As String
        Dim sRoot As String, sAppType As String

        ' GetApplicationDirectory supplies the base folder for both path forms below.
        sRoot = GetApplicationDirectory()

        ' The application type is read from the local registry under services\<name>. A missing
        ' value is not "ASPX" and gives the \base form.
        sAppType = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\" & sAppName, "ApplicationType", "", "")

        ' The comparison ignores case, so for "WebMail" with ApplicationType "aspx" the result is
        ' <app dir>\NETWebMail. With nothing stored it is <app dir>\WebMail\base.
        If String.Compare(sAppType, "ASPX", True) = 0 Then
            GetWebAppBaseRoot = sRoot & "\NET" & sAppName
        Else
            GetWebAppBaseRoot = sRoot & "\" & sAppName & "\base"
        End If

    End Function
    Public Sub SetPublicFolderEditingPermitted(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "Public Folders Modification Permitted", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' The parameter is named lSpamAction, but it is written unchanged to Shares, the value
    ''' GetSharingOption reads.
    ''' </summary>
    Public Sub SetSharingOption(ByVal lSpamAction As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "Shares", lSpamAction, sHost)
    End Sub
    Public Sub SetFilestoreOption(ByVal lSpamAction As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "FileStoreEnabled", lSpamAction, sHost)
    End Sub
    ''' <summary>
    ''' Logging Status and Log Events are separate values. The level goes in as a string through
    ''' SetLoggingLevel.
    ''' </summary>
    Public Sub SetLoggingEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Logging Status", lEnabled, sHost)
    End Sub
    Public Sub SetLoggingLevel(ByVal sLevel As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\services\webmail\options", "Log Events", sLevel, sHost)
    End Sub
    Public Function GetLoggingStatus(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Logging Status", 0, sHost)
    End Function
    Public Function GetLoggingLevel(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\webmail\options", "Log Events", "", sHost)
    End Function
    Public Function GetWebLogDirectory(ByVal sHost As String) As String
        ' \WebMail is always appended, so an unset general activity directory gives "\WebMail".
        Return RegistryAccess.GetRegistryString(CylaTia_RegRoot, "Activity Log Directory", "", sHost) & "\WebMail"
    End Function
    ''' <summary>
    ''' A missing HTTPMail Listen Port reads as 8080.
    ''' </summary>
    Public Function GetHTTPMailPort(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Listen Port", 8080, sHost)
    End Function

    Public Function GetHTTPMailCommandTimeOut(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Command Timeout", 2000, sHost)
    End Function
    Public Function GetHTTPMailBindings(ByVal sHost As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Inbound Server Bindings", "", sHost)
    End Function

    Public Sub SetHTTPMailCommandTimeOut(ByVal lTimeOut As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Command Timeout", lTimeOut, sHost)
    End Sub
    ''' <summary>
    ''' Writes the HTTPMail listen port. GetHTTPMailPort reads 8080 when nothing is stored.
    ''' </summary>
    Public Sub SetHTTPMailPort(ByVal lPort As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Listen Port", lPort, sHost)
    End Sub

    Public Sub SetHTTPMailBindings(ByVal sBindings As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Inbound Server Bindings", sBindings, sHost)
    End Sub

    ''' <summary>
    ''' The value read is CALDAV Status, 0 when it is missing. CardDAV Status is a separate value,
    ''' written by SetCardDAVEnabled.
    ''' </summary>
    Public Function GetWebDAVEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "CALDAV Status", 0, sHost)
    End Function
    ''' <summary>
    ''' Writes CALDAV Status, the value GetWebDAVEnabled reads.
    ''' </summary>
    Public Sub SetWebDAVEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "CALDAV Status", lEnabled, sHost)
    End Sub


    ''' <summary>
    ''' Writes CardDAV Status on the HTTPMail key, separate from the CALDAV value.
    ''' </summary>
    Public Sub SetCardDAVEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "CardDAV Status", lEnabled, sHost)
    End Sub


    Public Function GetPublicFoldersEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Public Folders Enabled", 0, sHost)
    End Function
    Public Sub SetPublicFoldersEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Public Folders Enabled", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' Reads SyncML Status on the HTTPMail key, 0 when it is unset.
    ''' </summary>
    Public Function GetSyncMLEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "SyncML Status", 0, sHost)
    End Function
    Public Sub SetSyncMLEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "SyncML Status", lEnabled, sHost)
    End Sub

    ''' <summary>
    ''' Writes the content filter's activity flag on MTAFILTER. The antivirus activity flag that
    ''' SetAVActivityLogEnabled writes on the Filters key is separate.
    ''' </summary>
    Public Sub SetFilterActivityLogEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "Activity Log Enabled", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' Writes the content filter activity folder on MTAFILTER, the value GetFilterActivityLogPath
    ''' reads.
    ''' </summary>
    Public Sub SetFilterActivityLogDirectory(ByVal sDir As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "Activity Log Directory", sDir, sHost)
    End Sub
    Public Sub SetScratchDir(ByVal sKey As String, ByVal sDir As String)
        ' sKey names a filter subkey, and the value is written to the local machine only.
        SetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Antivirus Scratch Directory", sDir, "")
    End Sub

    Public Function GetFilterActivityLogEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "Activity Log Enabled", 0, sHost)
    End Function
    ''' <summary>
    ''' Reads the scratch directory of the filter named by sKey from the local machine only, the
    ''' same place SetScratchDir writes.
    ''' </summary>
    Public Function GetScratchDir(ByVal sKey As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Antivirus Scratch Directory", "", "")
    End Function

    ''' <summary>
    ''' DKIM is stored as Domain Keys Status on the SMTP connector key. GetDKIMEnabled reads it
    ''' back, 0 when unset.
    ''' </summary>
    Public Sub SetDKIMEnabled(ByVal lStatus As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Connectors\SMTP", "Domain Keys Status", lStatus, sHost)
    End Sub
    Public Function GetDKIMEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Connectors\SMTP", "Domain Keys Status", 0, sHost)
    End Function

    ''' <summary>
    ''' Campaign Management Enabled and Campaign Subscription Enabled live under the web admin
    ''' options key. Both read 0 when unset.
    ''' </summary>
    Public Sub SetCampaignManagementEnabled(ByVal lStatus As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Services\WebAdmin\Options", "Campaign Management Enabled", lStatus, sHost)
    End Sub

    Public Function GetPostofficeAdminsCanSubscribe(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Services\WebAdmin\Options", "Campaign Subscription Enabled", 0, sHost)
    End Function
    Public Sub SetPostofficeAdminsCanSubscribe(ByVal lStatus As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Services\WebAdmin\Options", "Campaign Subscription Enabled", lStatus, sHost)
    End Sub

    ''' <summary>
    ''' BannerAdvertisingEnabled sits under the webmail options key. GetDisplayBannersInWebMail
    ''' reads it, 0 when unset.
    ''' </summary>
    Public Sub SetDisplayBannersInWebMail(ByVal lStatus As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Services\WebMail\Options", "BannerAdvertisingEnabled", lStatus, sHost)
    End Sub
    Public Function GetCampaignManagementEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Services\WebAdmin\Options", "Campaign Management Enabled", 0, sHost)
    End Function
    Public Function GetDisplayBannersInWebMail(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Services\WebMail\Options", "BannerAdvertisingEnabled", 0, sHost)
    End Function

    Public Function GetConnectorInboundDirectory(ByVal sConnector As String, Optional ByVal sServer As String = "") As String
        ' With connector root D:\Queues and connector "pop" the result is D:\Queues\pop\inbound.
        ' The root is not checked, so an unset root gives \pop\inbound.
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors", "Connector Root Directory", "", sServer) & "\" & sConnector & "\inbound"
    End Function
    Public Function GetConnectorOutboundDirectory(ByVal sConnector As String, Optional ByVal sServer As String = "") As String
        ' This follows the same rule as the inbound path but ends in \outgoing. Nothing is created
        ' on disk here.
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors", "Connector Root Directory", "", sServer) & "\" & sConnector & "\outgoing"
    End Function

    ''' <summary>
    ''' Restrict Concurrent Outbound and Concurrent Outbound Limit are separate values. Both read 0
    ''' when unset.
    ''' </summary>
    Public Function GetRestrictConcurrentOutbound(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Restrict Concurrent Outbound", 0, sHost)
    End Function
    Public Sub SetRestrictConcurrentOutbound(ByVal lEnable As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Restrict Concurrent Outbound", lEnable, sHost)
    End Sub
    Public Function GetConcurrentOutboundLimit(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Concurrent Outbound Limit", 0, sHost)
    End Function
    Public Sub SetConcurrentOutboundLimit(ByVal lEnable As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP", "Concurrent Outbound Limit", lEnable, sHost)
    End Sub

    Public Function GetRecipientLimitPerHour(ByVal sHost As String) As Integer
        ' A missing value reads as 100.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Inbound Message Restriction", 100, sHost)
    End Function

    ''' <summary>
    ''' Writes the hourly count. GetRecipientLimitPerHour falls back to 100 only when nothing is
    ''' stored.
    ''' </summary>
    Public Sub SetRecipientLimitPerHour(ByVal lMax As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Inbound Message Restriction", lMax, sHost)
    End Sub
    ''' <summary>
    ''' Restrict Inbound Message is a separate flag from the Inbound Message Restriction count, and
    ''' it reads 0 when unset.
    ''' </summary>
    Public Function GetRecipientLimitPerHourEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Restrict Inbound Message", 0, sHost)
    End Function
    Public Sub SetRecipientLimitPerHourEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Restrict Inbound Message", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' Reads NotificationStatus under webmail options, 0 when it is unset.
    ''' </summary>
    Public Function GetNotificationStatus(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "NotificationStatus", 0, sHost)
    End Function

    Public Function GetPollFrequency(ByVal sHost As String) As Integer
        Dim lSeconds As Integer
        ' The value is stored in milliseconds and shown in seconds, so the default 1000 reads as
        ' 1. CInt rounds halves to the even number: 1500 reads as 2, 2500 also reads as 2, and
        ' anything under 500 reads as 0.
        lSeconds = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "PollFrequency", 1000, sHost)
        Return CInt(lSeconds / 1000)
    End Function

    ''' <summary>
    ''' Reads Directory under webmail options, 0 when it is unset.
    ''' </summary>
    Public Function GetUseDirectory(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Directory", 0, sHost)
    End Function

    ''' <summary>
    ''' Calendaring Enabled and Tasks Enabled are independent flags, both 0 when unset.
    ''' </summary>
    Public Function GetCalendaring(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Calendaring Enabled", 0, sHost)
    End Function
    Public Function GetTasks(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Tasks Enabled", 0, sHost)
    End Function
    ''' <summary>
    ''' PreviewHTML and Hyperlinks under webmail options read 0 when unset, while Filter HTML reads
    ''' 1.
    ''' </summary>
    Public Function GetPreviewHTMLEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "PreviewHTML", 0, sHost)
    End Function
    Public Function GetHyperlinkEnabled(ByVal sHost As String) As Integer

        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Hyperlinks", 0, sHost)

    End Function
    Public Function GetFilterHTML(ByVal sHost As String) As Integer
        ' A missing value reads as 1, so HTML filtering counts as on until it is set.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "Filter HTML", 1, sHost)
    End Function
    Public Function GetBlockRemoteImages(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "Block remote images", 0, sHost)
    End Function
    ''' <summary>
    ''' DisplayImagesInline reads 0 when unset. Block remote images is a separate value.
    ''' </summary>
    Public Function GetDisplayImagesInline(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "DisplayImagesInline", 0, sHost)
    End Function
    Public Function GetHelpBase(ByVal sHost As String) As String
        Dim bRet As String = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\webmail\options", "Help Base", "", sHost)
        ' An empty or missing Help Base is replaced by a fixed help address. That fallback is not
        ' written back, so the registry stays empty.
        If (String.IsNullOrEmpty(bRet)) Then
            bRet = "http://www.cylatia.com/Help"
        End If
        Return bRet
    End Function
    ''' <summary>
    ''' Reads Password Recovery Enabled under webmail options, 0 when it is unset.
    ''' </summary>
    Public Function GetForgottenPassword(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "Password Recovery Enabled", 0, sHost)
    End Function


    Public Sub SetNotificationStatus(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "NotificationStatus", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' The value is written as given, in milliseconds, so for GetPollFrequency to show 2 the caller
    ''' must pass 2000. Passing 2 would read back as 0.
    ''' </summary>
    Public Sub SetPollFrequency(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "PollFrequency", lEnabled, sHost)
    End Sub
    Public Sub SetUseDirectory(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Directory", lEnabled, sHost)
    End Sub
    Public Sub SetCalendaring(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Calendaring Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetTasks(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Tasks Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetPreviewHTMLEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "PreviewHTML", lEnabled, sHost)
    End Sub
    Public Sub SetHyperlinkEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "Hyperlinks", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' Writes Filter HTML. GetFilterHTML treats an unset value as 1, so 0 must be written for it to
    ''' read back as 0.
    ''' </summary>
    Public Sub SetFilterHTML(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "Filter HTML", lEnabled, sHost)
    End Sub
    Public Sub SetBlockRemoteImages(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "Block remote images", lEnabled, sHost)
    End Sub
    Public Sub SetDisplayImagesInline(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "DisplayImagesInline", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' Help Base is written as given. Writing "" makes GetHelpBase return its fixed fallback again.
    ''' </summary>
    Public Sub SetHelpBase(ByVal sBase As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\services\webmail\options", "Help Base", sBase, sHost)
    End Sub

    Public Sub SetForgottenPassword(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "Password Recovery Enabled", lEnabled, sHost)
    End Sub
    Public Function DomainKeysIsAvailable() As Boolean

        ' Any non-zero result from GrantedLicense counts as available. Only 0 means not licensed.
        Return Not (GrantedLicense(12100) = 0)

    End Function

    Public Function IsPleskInstalled() As Boolean

        Dim val

        ' This reads the local machine through My.Computer.Registry, not RegistryAccess, so there
        ' is no host choice. A missing key or value comes back as Nothing and gives False.
        val = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\PLESK\PSA Config\Config", "PleskService", Nothing)
        If val = Nothing Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' POP Before SMTP and POP Before SMTP Time sit on the authentication provider key. Both read 0
    ''' when unset.
    ''' </summary>
    Public Function GetPOPBeforeSMTP(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\CylaTia\Providers\Authentication", "POP Before SMTP", 0, sHost)
    End Function
    Public Function GetPOPBeforeSMTPTime(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\CylaTia\Providers\Authentication", "POP Before SMTP Time", 0, sHost)
    End Function
    Public Sub SetPOPBeforeSMTPTime(ByVal lTime As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\CylaTia\Providers\Authentication", "POP Before SMTP Time", lTime, sHost)
    End Sub
    Public Sub SetPOPBeforeSMTP(ByVal lEnable As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\CylaTia\Providers\Authentication", "POP Before SMTP", lEnable, sHost)
    End Sub
    ''' <summary>
    ''' The list server connector values take an optional host that defaults to the local machine,
    ''' and each reads 0 when unset.
    ''' </summary>
    Public Function GetDeniedPostingNotificationStatus(Optional ByVal sHost As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\LS", "Denied Posting Notification Status", 0, sHost)
    End Function
    Public Function GetUnsubscribeHeader(Optional ByVal sHost As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\LS", "Add List Unsubscribe", 0, sHost)
    End Function
    Public Function GetBadMailBulk(Optional ByVal sHost As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\LS", "Bad Mail Bulk Messages", 0, sHost)
    End Function
    Public Sub SetDeniedPostingNotificationStatus(ByVal lStatus As Integer, Optional ByVal sHost As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\LS", "Denied Posting Notification Status", lStatus, sHost)
    End Sub
    Public Sub SetUnsubscribeHeader(ByVal lStatus As Integer, Optional ByVal sHost As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\LS", "Add List Unsubscribe", lStatus, sHost)
    End Sub
    Public Sub SetBadMailBulk(ByVal lStatus As Integer, Optional ByVal sHost As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\LS", "Bad Mail Bulk Messages", lStatus, sHost)
    End Sub
    Public Function GetAutoRespondersEnabled(Optional ByVal sServer As String = "") As Integer
        ' The default here is 0. GetAutoResponderEnabled reads the same value but treats a missing
        ' entry as 1.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Auto Responders Enabled", 0, sServer)
    End Function
    ''' <summary>
    ''' Reads Postmaster Receives Mail When Quota Exceeded on the store connector, 0 when it is
    ''' unset.
    ''' </summary>
    Public Function GetQuotaExceededChoice(Optional ByVal sServer As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Postmaster Receives Mail When Quota Exceeded", 0, sServer)
    End Function
    ''' <summary>
    ''' A missing Quota Exceeded Notification Mode reads as 1.
    ''' </summary>
    Public Function GetQuotaNotification(Optional ByVal sServer As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Quota Exceeded Notification Mode", 1, sServer)
    End Function

    Public Function GetQuotaEnumerationMode(Optional ByVal sServer As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Quota Enumeration Mode", 0, sServer)
    End Function
    Public Function GetAutoresponderReplyMode(Optional ByVal sServer As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Auto Responder Reply Mode", 0, sServer)
    End Function
    ''' <summary>
    ''' Reads No NDR Generation on the store connector. This is separate from the SMTP connector
    ''' value of the same name.
    ''' </summary>
    Public Function GetNDR(Optional ByVal sServer As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "No NDR Generation", 0, sServer)
    End Function
    ''' <summary>
    ''' Reads Force Remailing, 0 when it is unset.
    ''' </summary>
    Public Function GetRedirectionHandling(Optional ByVal sServer As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Force Remailing", 0, sServer)
    End Function
    Public Sub SetQuotaExceededChoice(ByVal lEnabled As Integer, Optional ByVal sServer As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Postmaster Receives Mail When Quota Exceeded", lEnabled, sServer)
    End Sub
    Public Sub SetQuotaNotification(ByVal lEnabled As Integer, Optional ByVal sServer As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Quota Exceeded Notification Mode", lEnabled, sServer)
    End Sub
    Public Sub SetQuotaEnumerationMode(ByVal lMode As Integer, Optional ByVal sServer As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Quota Enumeration Mode", lMode, sServer)
    End Sub

    Public Sub SetNDR(ByVal lEnabled As Integer, Optional ByVal sServer As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "No NDR Generation", lEnabled, sServer)
    End Sub
    Public Sub SetRedirectionHandling(ByVal lEnabled As Integer, Optional ByVal sServer As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Force Remailing", lEnabled, sServer)
    End Sub
    ''' <summary>
    ''' Writes Auto Responders Enabled. The two auto-responder getters read this value with defaults
    ''' of 1 and 0.
    ''' </summary>
    Public Sub SetAutorespondersEnabled(ByVal lEnabled As Integer, Optional ByVal sServer As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Auto Responders Enabled", lEnabled, sServer)
    End Sub
    Public Sub SetAutoresponderReplyMode(ByVal lMode As Integer, Optional ByVal sServer As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Auto Responder Reply Mode", lMode, sServer)
    End Sub
    ''' <summary>
    ''' Reads Redirection Enabled on the store connector. It is distinct from the webmail Mailbox
    ''' Redirection value read by GetRedirectionEnabled.
    ''' </summary>
    Public Function GetPostOfficeRedirectionEnabled(Optional ByVal sServer As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Redirection Enabled", 0, sServer)
    End Function
    Public Sub SetPostOfficeRedirectionEnabled(ByVal lEnabled As Integer, Optional ByVal sServer As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Redirection Enabled", lEnabled, sServer)
    End Sub
    ''' <summary>
    ''' Reads Delivery Event Always on the store connector, 0 when it is unset.
    ''' </summary>
    Public Function GetDeliveryEventAlwaysEnabled(Optional ByVal sServer As String = "") As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Delivery Event Always", 0, sServer)
    End Function
    Public Sub SetDeliveryEventAlwaysEnabled(ByVal lEnabled As Integer, Optional ByVal sServer As String = "")
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\sf", "Delivery Event Always", lEnabled, sServer)
    End Sub

    Public Function GetUsageThrottlingEnabled(ByVal sHost As String) As Integer
        ' A missing value reads as 1, so throttling counts as on until it is set.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Connectors\SMS", "Outbound Usage Throttling Enabled", 1, sHost)
    End Function
    ''' <summary>
    ''' Reads Default Device on the SMS Devices subkey, "" when it is unset.
    ''' </summary>
    Public Function GetSMSActiveDevice(Optional ByVal sHost As String = "") As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMS\Devices", "Default Device", "", sHost)
    End Function
    Public Sub SetSMSActiveDevice(ByVal sDevice As String, Optional ByVal sHost As String = "")
        SetRegistryString("SOFTWARE\cylatia\cylatia\connectors\SMS\Devices", "Default Device", sDevice, sHost)
    End Sub

    ''' <summary>
    ''' Reads the POP Alternate Port Enabled flag, 0 when it is unset. Its port reads 995 when
    ''' unset.
    ''' </summary>
    Public Function GetPOPAlternatePortEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Alternate Port Enabled", 0, sHost)
    End Function
    Public Function GetPOPAlternatePort(ByVal sHost As String) As Integer
        ' 995 is the usual POP-over-SSL port and is returned when none is stored.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Alternate Port", 995, sHost)
    End Function
    Public Sub SetPOPAlternatePortEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Alternate Port Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetPOPAlternatePort(ByVal lPort As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\pop", "Alternate Port", lPort, sHost)
    End Sub
    ''' <summary>
    ''' Reads Bayesian Training Mode on MTAFILTER, 0 when it is unset. It is separate from Bayesian
    ''' Filtering Status.
    ''' </summary>
    Public Function GetTrainingEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "Bayesian Training Mode", 0, sHost)
    End Function
    Public Sub SetTrainingEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "Bayesian Training Mode", lEnabled, sHost)
    End Sub
    Public Function GetHamAddresses(ByVal sHost As String) As String
        GetHamAddresses = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "Good Mail Addresses", "", sHost)
        ' A Nothing from the reader becomes String.Empty, so the result can be used as a string
        ' without a null check.
        If GetHamAddresses Is Nothing Then GetHamAddresses = String.Empty

    End Function
    ''' <summary>
    ''' The addresses go in as one string, as given, and GetHamAddresses returns them with Nothing
    ''' turned into "".
    ''' </summary>
    Public Sub SetHamAddresses(ByVal sDir As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "Good Mail Addresses", sDir, sHost)
    End Sub
    Public Function GetKnownSpammers(ByVal sHost As String) As String

        GetKnownSpammers = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "Known Spammer Addresses", "", sHost)
        ' Nothing becomes String.Empty, as in GetHamAddresses.
        If GetKnownSpammers Is Nothing Then GetKnownSpammers = String.Empty

    End Function
    Public Sub SetKnownSpammers(ByVal sDir As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters\MTAFILTER", "Known Spammer Addresses", sDir, sHost)
    End Sub
    ''' <summary>
    ''' Blocked HELO holds one string, written as given. GetEHLOBlocks turns a Nothing read into "".
    ''' </summary>
    Public Sub SetEHLOBlocks(ByVal sBlocks As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\CONNECTORS\SMTP", "Blocked HELO", sBlocks, sHost)
    End Sub
    Public Function GetEHLOBlocks(ByVal sHost As String) As String

        GetEHLOBlocks = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\CONNECTORS\SMTP", "Blocked HELO", "", sHost)
        ' Nothing becomes String.Empty, as in GetHamAddresses.
        If GetEHLOBlocks Is Nothing Then GetEHLOBlocks = String.Empty

    End Function
    Public Sub SetProgramEnabled(ByVal sKey As String, ByVal lStatus As Integer, ByVal sHost As String)
        ' sKey names a subkey under agents\mta\filters, and each filter keeps its own Status
        ' there.
        SetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Status", lStatus, sHost)
    End Sub

    ''' <summary>
    ''' The agent, notification message, notification address, command line and exit codes are
    ''' written on the local machine only. The status, handling and return-notification flags take a
    ''' host.
    ''' </summary>
    Public Sub SetAgent(ByVal sKey As String, ByVal sAgent As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Antivirus Agent", sAgent, "")
    End Sub
    Public Sub SetNotificationMessage(ByVal sKey As String, ByVal sMessage As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Antivirus Notification Message", sMessage, "")
    End Sub
    Public Sub SetReturnNotificationEnabled(ByVal sKey As String, ByVal lStatus As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Send Return Notification", lStatus, sHost)
    End Sub
    Public Sub SetNotificationEmail(ByVal sKey As String, ByVal sEmail As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Notification Address", sEmail, "")
    End Sub
    Public Sub SetMessageHandling(ByVal sKey As String, ByVal lStatus As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Message Handling", lStatus, sHost)
    End Sub
    Public Sub SetCommandLine(ByVal sKey As String, ByVal sCommandLine As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Antivirus Parameters", sCommandLine, "")
    End Sub
    Public Sub SetReturnCodeEnabled(ByVal sKey As String, ByVal lStatus As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Exit Code Enabled", lStatus, sHost)
    End Sub
    Public Sub SetReturnCodeType(ByVal sKey As String, ByVal lStatus As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Exit Codes Error Inclusive", lStatus, sHost)
    End Sub
    Public Sub SetReturnCode(ByVal sKey As String, ByVal sReturnCode As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Exit Codes", sReturnCode, "")
    End Sub
    Public Sub SetAVActivityLogEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters", "Activity Log Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetAVActivityLogPath(ByVal sDir As String, ByVal sHost As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters", "Activity Log Directory", sDir, sHost)
    End Sub
    ''' <summary>
    ''' The filter processing order is written on the local machine only and is stored as given.
    ''' </summary>
    Public Sub SetAVProcessOrder(ByVal sOrder As String)
        SetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters", "Processing Order", sOrder, "")
    End Sub

    Public Function FilterIsAV(ByVal sKey As String, sHost As String) As Boolean
        ' Only a Type of exactly 1 marks an antivirus filter. A missing value reads as 0 and gives
        ' False.
        Return (RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Type", 0, sHost) = 1)
    End Function
    ''' <summary>
    ''' Reads Antivirus Agent on the filter named by sKey, local machine only. The Default subkey
    ''' holds a separate value, read by GetDefaultAgent.
    ''' </summary>
    Public Function GetAgent(ByVal sKey As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Antivirus Agent", "", "")
    End Function
    Public Function GetProgramInfo(ByVal sKey As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Program Info", "", "")
    End Function
    ''' <summary>
    ''' Reads Status on the filter named by sKey on sHost. SetProgramEnabled writes it.
    ''' </summary>
    Public Function GetProgramEnabled(ByVal sKey As String, ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Status", 0, sHost)
    End Function
    Public Function GetNotificationMessage(ByVal sKey As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Antivirus Notification Message", "", "")
    End Function
    Public Function GetNotificationEmail(ByVal sKey As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Notification Address", "", "")
    End Function
    Public Function GetMessageHandling(ByVal sKey As String, ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Message Handling", 0, sHost)
    End Function
    Public Function GetReturnNotificationEnabled(ByVal sKey As String, ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Send Return Notification", 0, sHost)
    End Function
    Public Function GetCommandLine(ByVal sKey As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Antivirus Parameters", "", "")
    End Function

    ''' <summary>
    ''' Exit Code Enabled and Exit Codes Error Inclusive take a host, but the Exit Codes list itself
    ''' is read on the local machine only.
    ''' </summary>
    Public Function GetReturnCodeEnabled(ByVal sKey As String, ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Exit Code Enabled", 0, sHost)
    End Function
    Public Function GetReturnCodeType(ByVal sKey As String, ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Exit Codes Error Inclusive", 0, sHost)
    End Function
    Public Function GetReturnCode(ByVal sKey As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Exit Codes", "", "")
    End Function
    Public Function GetProgramName(ByVal sKey As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey, "Program Name", "", "")
    End Function
    ''' <summary>
    ''' Reads the antivirus activity flag on the Filters key itself. SetAVActivityLogEnabled writes
    ''' it there.
    ''' </summary>
    Public Function GetAVActivityLogEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Agents\MTA\Filters", "Activity Log Enabled", 0, sHost)
    End Function
    Public Function GetDefaultAgent(ByVal sKey As String) As String
        ' This reads the Default subkey of the filter, a different key from the one SetAgent
        ' writes. The two values are independent.
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey & "\Default", "Antivirus Agent", "", "")
    End Function
    ''' <summary>
    ''' The Default subkey holds values separate from the filter's own, so GetDefaultCommandLine and
    ''' GetCommandLine can differ.
    ''' </summary>
    Public Function GetDefaultCommandLine(ByVal sKey As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey & "\Default", "Antivirus Parameters", "", "")
    End Function
    Public Function GetDefaultReturnCodeEnabled(ByVal sKey As String, ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey & "\Default", "Exit Code Enabled", 0, sHost)
    End Function
    Public Function GetDefaultReturnCode(ByVal sKey As String) As String
        Return RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\agents\mta\filters\" & sKey & "\Default", "Exit Codes", "", "")
    End Function
    Public Function GetIPv6SupportEnabled(Optional ByVal ServiceCode As String = "") As Boolean

        Dim sValue As String

        ' The global "IPv6 Status" on the local machine is checked first. 0 turns IPv6 off for
        ' every service and 1 turns it on for every service. 2 hands the choice to the per-service
        ' key picked by ServiceCode. Any other stored value reads as off.
        Select Case RegistryAccess.GetRegistryLong(CylaTia_RegRoot, "IPv6 Status", 0, "")
            Case 0 : Return False
            Case 1 : Return True
            Case 2

                sValue = "SOFTWARE\cylatia\cylatia\"
                ' Service codes are matched case-sensitively and map to either a Connectors or a
                ' Services key. "POPC" is the POP connector, while "POPS" and "IMAPS" are the POP
                ' and IMAP services. An unknown or empty code leaves the path empty, and the
                ' function returns False.
                Select Case ServiceCode
                    Case "LS" : sValue = sValue & "Connectors\LS"
                    Case "POPC" : sValue = sValue & "Connectors\POP"
                    Case "SF" : sValue = sValue & "Connectors\SF"
                    Case "SMS" : sValue = sValue & "Connectors\SMS"
                    Case "SMTP" : sValue = sValue & "Connectors\SMTP"
                    Case "HTTPMAIL" : sValue = sValue & "Services\HTTPMAIL"
                    Case "IMAPS" : sValue = sValue & "Services\IMAP"
                    Case "LDAP" : sValue = sValue & "Services\LDAP"
                    Case "POPS" : sValue = sValue & "Services\POP"
                    Case Else : sValue = ""
                End Select
                If Not String.IsNullOrEmpty(sValue) Then
                    ' Only an exact 1 in the per-service value enables IPv6. A 0, a 2 or a missing
                    ' value all give False. Both this read and the global one use the empty host,
                    ' so they look at the local machine whatever server the console manages.
                    Return RegistryAccess.GetRegistryLong(sValue, "IPv6 Status", 0, "") = 1
                Else
                    Return False
                End If
            Case Else : Return False
        End Select

        Return False

    End Function

    Public Function GetPasswordPolicy_MiminumLength(ByVal sHost As String) As Integer
        ' A missing value reads as 66.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "Minimum Password Length", 66, sHost)
    End Function
    ''' <summary>
    ''' Each password policy flag is a separate value under the authentication provider key, 0 when
    ''' unset, and each setter writes its number as given.
    ''' </summary>
    Public Function GetPasswordPolicy_MixedCase(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "Password Policy Mixed Case", 0, sHost)
    End Function
    Public Function GetPasswordPolicy_HasNumeric(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "Password Policy Contains Numeric", 0, sHost)
    End Function
    Public Function GetPasswordPolicy_HasLetter(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "Password Policy Contains Letter", 0, sHost)
    End Function
    Public Function GetPasswordPolicy_HasSymbol(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "Password Policy Contains Symbol", 0, sHost)
    End Function
    Public Sub SetPasswordPolicy_MixedCase(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "Password Policy Mixed Case", lEnabled, sHost)
    End Sub
    Public Sub SetPasswordPolicy_HasNumeric(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "Password Policy Contains Numeric", lEnabled, sHost)
    End Sub
    Public Sub SetPasswordPolicy_HasLetter(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "Password Policy Contains Letter", lEnabled, sHost)
    End Sub
    Public Sub SetPasswordPolicy_HasSymbol(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "Password Policy Contains Symbol", lEnabled, sHost)
    End Sub
    ''' <summary>
    ''' Writes the minimum length as given. GetPasswordPolicy_MiminumLength returns 66 only when
    ''' nothing is stored.
    ''' </summary>
    Public Sub SetPasswordPolicy_MiminumLength(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "Minimum Password Length", lEnabled, sHost)
    End Sub

    ''' <summary>
    ''' Queue Campaigns and Queue Prioritization sit on the product root key. Both read 0 when
    ''' unset.
    ''' </summary>
    Public Function GetSMTPOutboundBulkQueueEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(CylaTia_RegRoot, "Queue Campaigns", 0, sHost)
    End Function
    Public Function GetSMTPOutboundPriorityQueueEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong(CylaTia_RegRoot, "Queue Prioritization", 0, sHost)
    End Function

    ''' <summary>
    ''' Reads Auto Spellcheck under webmail options, 0 when it is unset.
    ''' </summary>
    Public Function GetSpellcheckOption(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "Auto Spellcheck", 0, sHost)
    End Function
    ''' <summary>
    ''' This is declared As Integer but never assigned, so it always returns 0. The write has no
    ''' handler.
    ''' </summary>
    Public Function SetSpellcheckOption(ByVal lSpamAction As Integer, ByVal sHost As String) As Integer
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "Auto Spellcheck", lSpamAction, sHost)
    End Function
    ''' <summary>
    ''' XCLIENT is another SMTP extension with its own subkey. GetXCLIENTEnabled reads its Status
    ''' back.
    ''' </summary>
    Public Sub SetXCLIENTEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp\extensions\XCLIENT", "Status", lEnabled, sHost)
    End Sub
    Public Function GetXCLIENTEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp\extensions\XCLIENT", "Status", 0, sHost)
    End Function

    ''' <summary>
    ''' MessagesPerPage reads 0 when unset. MessageListSize, read by GetInboxHeight, is a separate
    ''' value.
    ''' </summary>
    Public Function GetInboxCount(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "MessagesPerPage", 0, sHost)
    End Function
    Public Sub SetInboxCount(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "MessagesPerPage", lEnabled, sHost)
    End Sub
    Public Function GetInboxHeight(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "MessageListSize", 0, sHost)
    End Function
    Public Sub SetInboxHeight(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\webmail\options", "MessageListSize", lEnabled, sHost)
    End Sub


    ''' <summary>
    ''' Reads the Log Purge agent's Enabled flag on sServer, 0 when it is unset.
    ''' </summary>
    Public Function GetLogAgentEnabled(ByVal sServer As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Log Purge", "Enabled", 0, sServer)
    End Function
    Public Sub SetLogAgentEnabled(ByVal lEnabled As Integer, ByVal sServer As String)
        SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\Log Purge", "Enabled", lEnabled, sServer)
    End Sub
    ''' <summary>
    ''' Reads the same HTTPMail Alternate Port as GetHTTPMailAlternatePort, with the same 0
    ''' fallback, so the two always agree.
    ''' </summary>
    Public Function GeHTTPMailtAlternatePort(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Alternate Port", 0, sHost)
    End Function
    Public Sub SetHTTPMailAlternatePort(ByVal lPort As Integer, ByVal sHost As String)

        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Alternate Port", lPort, sHost)
    End Sub
    Public Function GetHTTPMailSSLEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Listen Port SSL Enabled", 0, sHost)
    End Function
    Public Function GetHTTPMailOption(ByVal sHost As String, ByVal sOption As String, ByVal lDefault As Integer) As Integer
        ' The order here is host, option, then default. SetHTTPMailOption takes host, option, then
        ' value.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", sOption, lDefault, sHost)
    End Function


    ''' <summary>
    ''' The host comes first, then the option, then the value. The value is written under the
    ''' HTTPMail key as given.
    ''' </summary>
    Public Sub SetHTTPMailOption(ByVal sHost As String, ByVal sOption As String, ByVal lValue As Integer)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", sOption, lValue, sHost)
    End Sub

    ''' <summary>
    ''' HTTPMail keeps separate SSL flags for its main and alternate ports, plus an Alternate Port
    ''' Enabled switch. All read 0 when unset.
    ''' </summary>
    Public Function GetHTTPMailAlternateSSLEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Alternate Port SSL Enabled", 0, sHost)
    End Function
    Public Sub SetHTTPMailAlternateSSLEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Alternate Port SSL Enabled", lEnabled, sHost)
    End Sub
    Public Function GetHTTPMailAlternatePortEnabled(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Alternate Port Enabled", 0, sHost)
    End Function
    Public Sub SetHTTPMailAlternatePortEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Alternate Port Enabled", lEnabled, sHost)
    End Sub
    Public Sub SetHTTPMailSSLEnabled(ByVal lEnabled As Integer, ByVal sHost As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Listen Port SSL Enabled", lEnabled, sHost)
    End Sub
    Public Function GetHTTPMailAlternatePort(ByVal sHost As String) As Integer
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\HTTPMail", "Alternate Port", 0, sHost)
    End Function

    Public Function GetSMTPDropFolderEnabled(ByVal sServer As String) As Boolean
        ' Only an exact 1 means enabled. The setter writes 1 or 0.
        Return RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Drop Folder Status", 0, sServer) = 1
    End Function

    ''' <summary>
    ''' IIf gives 1 for True and 0 for False, matching the exact-1 test in GetSMTPDropFolderEnabled.
    ''' </summary>
    Public Sub SetSMTPDropFolderEnabled(ByVal lSetting As Boolean, ByVal sServer As String)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp", "Drop Folder Status", IIf(lSetting, 1, 0), sServer)
    End Sub

    Public Function GetSMTPDropFolderPath(ByVal sHost As String) As String
        ' Drop Folder Path sits on the product root key, not on the SMTP connector key that holds
        ' the drop folder switch.
        Dim _dropFolder = RegistryAccess.GetRegistryString(CylaTia_RegRoot, "Drop Folder Path", "", sHost)
        If String.IsNullOrEmpty(_dropFolder) Then
            ' With no Drop Folder Path set, the path is derived from the connector root and
            ' created on the console machine's file system. For example, D:\Queues gives
            ' D:\Queues\SMTP\Inbound\Drop. The derived path is not written back to the registry.
            ' There is no handler, so a failure to create the folder throws to the caller.
            _dropFolder = String.Format("{0}\SMTP\Inbound\Drop", RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\connectors", "Connector Root Directory", "", sHost))
            ' CreateDirectory does nothing when the folder already exists, so repeated calls with
            ' no stored path keep succeeding on the same folder.
            Directory.CreateDirectory(_dropFolder)
        End If
        Return _dropFolder
    End Function
    ''' <summary>
    ''' Once a path is stored, GetSMTPDropFolderPath returns it as given and no longer creates the
    ''' derived folder.
    ''' </summary>
    Public Sub SetSMTPDropFolderPath(ByVal Path As String, ByVal sHost As String)
        SetRegistryString(CylaTia_RegRoot, "Drop Folder Path", Path, sHost)
    End Sub

    ''' <summary>
    ''' Determines if Activesync Automatic Discover Allation is Enabled
    ''' </summary>
    ''' <returns>If enabled, returns true, false otherwise</returns>
    ''' <remarks></remarks>
    Public Function GetAutodiscoverCustomisationEnabled() As Boolean
        ' Only an exact 1 means enabled. It always reads the local machine.
        Return (RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\services\httpmail", "Autodiscover Customisation Enabled", 0, "") = 1)
    End Function


    ''' <summary>
    ''' Determines if iPhone automatic configuration is enabled
    ''' </summary>
    ''' <returns>The state of iPhone automatic configuration: True is enabled, False if disabled.</returns>
    Public Function GetiPhoneAutomaticConfigurationEnabled() As Boolean
        ' Only an exact 1 means enabled. The value is read from and written to the local machine
        ' only.
        Return (RegistryAccess.GetRegistryLong(CylaTia_RegRoot, "iPhone Automatic Configuration Enabled", 0, "") = 1)
    End Function
    ''' <summary>
    ''' Determines if iPhone automatic configuration AutodDetection of ActiveSync service is enabled
    ''' </summary>
    ''' <returns></returns>
    Public Function GetiPhoneAutomaticConfigurationAutoDetectionEnabled() As Boolean
        ' Only an exact 1 counts, and the read always uses the local machine. The matching setter
        ' writes 1 or 0.
        Return (RegistryAccess.GetRegistryLong(CylaTia_RegRoot, "iPhone Automatic Configuration AutoDetection Enabled", 0, "") = 1)
    End Function
    ''' <summary>
    ''' Set iPhone automatic configuration to be enabled or not
    ''' </summary>
    ''' <param name="Value">Set to true for automatic configuration enabled state, False otherwise</param>
    Public Sub SetiPhoneAutomaticConfigurationEnabled(ByVal Value As Boolean)
        ' True is written as 1 and False as 0, matching the "= 1" test in the getter.
        SetRegistryLong(CylaTia_RegRoot, "iPhone Automatic Configuration Enabled", IIf(Value = True, 1, 0), "")
    End Sub
    ''' <summary>
    ''' Sets whether iPhone automatic configuration AutodDetection of ActiveSync service is enabled
    ''' </summary>
    ''' <param name="Value">Set to true if configuration AutodDetection of ActiveSync service is present.  True if enabled, false otherwise</param>
    Public Sub SetiPhoneAutomaticConfigurationAutoDetectionEnabled(ByVal Value As Boolean)
        ' True is written as 1 and False as 0 on the local machine, matching the exact-1 test in
        ' the getter.
        SetRegistryLong(CylaTia_RegRoot, "iPhone Automatic Configuration AutoDetection Enabled", IIf(Value = True, 1, 0), "")
    End Sub
    ''' <summary>
    ''' Gets the MailboxSearch Log Path
    ''' </summary>
    ''' <returns>MailboxSearch Log Path</returns>
    Public Function GetMEMISLogPath(ByVal sHost As String) As String
        ' The folder is MailboxSearchIndexing under the configured logging directory, so D:\Logs
        ' gives D:\Logs\MailboxSearchIndexing. Path.Combine adds the separator.
        Return Path.Combine(CylaTiaConfiguration.LoggingDirectory.FullName, "MailboxSearchIndexing")
    End Function

End Module
