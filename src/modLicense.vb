' Answers licensing questions: per-service grants from a native licence library, details decoded
' from the stored licence key, evaluation-window checks, and the installed edition. GrantedLicense
' returns valid at once when the monitored platform registry value is set, and otherwise asks the
' native library. Key-based checks decode the stored key with Decrypt into fixed-width fields: an
' 8-character node name, 2-digit CPU count, 2-digit version code and a product code. They then
' compare the name against GetNodeName and the codes against fixed product numbers. The edition
' lookup caches its first result in a module field.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports CylaTia.Configuration.Providers

Module modLicense

    Private Declare Function LicenseGrantedNative Lib "MEAISO.DLL" Alias "LicenseGranted" (ByVal dwService As Integer) As Integer

    ' Where the licence DLL is missing, the check refuses (gLicense_GeneralError).
    Public Function LicenseGranted(ByVal dwService As Integer) As Integer
        ' Only a missing library is caught; any other exception from the native call propagates to
        ' the caller.
        Try
            Return LicenseGrantedNative(dwService)
        Catch ex As DllNotFoundException
            Return gLicense_GeneralError
        End Try
    End Function


    ''' <summary>
    ''' Result codes of the grant checks: 1 means valid and every other value is a reason for
    ''' refusal.
    ''' </summary>
    Public Const gLicense_GeneralError As Short = 0
    Public Const gLicense_WrongProductOrVersion As Short = 2
    Public Const gLicense_Valid As Short = 1
    Public Const gLicense_WrongNodeName As Short = 3
    Public Const gLicense_WrongCPUCount As Short = 4
    ''' <summary>
    ''' License-type codes compared against the version code decoded from a key.
    ''' </summary>
    Public Const gcME_LICENSE_EVALUATION As Short = 0
    Public Const gcME_LICENSE_PERPETUAL As Short = 1
    Public Const gcME_LICENSE_SUBSCRIPTION As Short = 2
    Public Const gcME_LICENSE_WEBMAIL As Short = 3
    Public Const gcME_LICENSE_EXPIRED_RECENT As Short = 4
    Public Const gcME_LICENSE_BADPRODUCT As Short = -1
    Public Const gcME_LICENSE_BADVERSION As Short = -2
    Public Const gcME_LICENSE_BADNODE As Short = -3
    Public Const gcME_LICENSE_BADCPU As Short = -4
    Public Const gcME_LICENSE_EXPIRED As Short = -5
    ''' <summary>
    ''' Service identifiers passed as dwService; several constants share 10500 and therefore query
    ''' the same grant.
    ''' </summary>
    Public Const gcMME_SERVICE_WEBMAIL As Short = 10100
    Public Const gcMME_SERVICE_WEBMAIL_ATTACHMENTS As Short = 10101
    Public Const gcMME_SERVICE_WEBADMIN As Short = 10200
    Public Const gcMME_SERVICE_SMTP As Short = 10300
    Public Const gcMME_SERVICE_POP As Short = 10400
    Public Const gcMME_SERVICE_POPC As Integer = 11200
    Public Const gcMME_SERVICE_IMAP As Short = 10500
    Public Const gcMME_SERVICE_LS As Short = 10600
    Public Const gcMME_SERVICE_MTA As Short = 10700
    Public Const gcMME_SERVICE_MTA_FILTERS As Short = 10701
    Public Const gcMME_SERVICE_HTTP As Short = 10800
    Public Const gcMME_SERVICE_MAPI As Short = 10900
    Public Const gcMME_SERVICE_MAPI_PER_SERVER As Short = 10950
    Public Const gcMME_SERVICE_PO As Short = 11100
    Public Const gcMME_SERVICE_RADMS As Integer = 11300
    Public Const gcMME_SERVICE_COLLABORATION As Integer = 11400
    Public Const gcMME_SERVICE_BANNERS As Integer = 10107
    Public Const gcMME_SERVICE_FILESTORE As Integer = 11600
    Public Const gcMME_SERVICE_WEBMAIL_CONTACTS As Integer = 10500
    Public Const gcMME_SERVICE_AUTORESPONDERS As Integer = 10500
    Public Const gcMME_SERVICE_MAILBOXREDIRECTION As Integer = 10500
    Public Const gcMME_SERVICE_WEBMAIL_AUTOSIGNATURE As Integer = 10500
    Public Const gcMME_SERVICE_WEBMAIL_SPELLCHECKING As Integer = 10500
    Public Const gcMME_SERVICE_WEBMAIL_TASKS As Integer = 10500
    Public Const gcMME_SERVICE_WEBMAIL_REPORTASSPAM As Integer = 10500
    Public Const gcMME_SERVICE_CALENDAR As Integer = 10500
    Public Const gcMME_SERVICE_DKIM As Integer = 12100
    Public Const gcMME_SERVICE_SMSC As Integer = 12200
    Public Const gcMME_SERVICE_SYNCML As Integer = 12300
    Public Const gcMME_SERVICE_MOBILE As Integer = 12400
    Public Const gcMME_SERVICE_AUDITING As Integer = 12500
    Public Const gcMME_SERVICE_GROUPEDSTATS As Integer = 12600
    Public Const gcMME_SERVICE_ARCHIVING As Integer = 12700
    Public Const gcMME_SERVICE_LOGARCHIVING As Integer = 12800
    Public Const gcMME_SERVICE_ABUSEPREVENTION As Integer = 12900

    ''' <summary>
    ''' When this value reads true, GrantedLicense grants every service without calling the native
    ''' library.
    ''' </summary>
    Private ProviderPlatform As New Settings.MonitoredRegistryValue("SOFTWARE\CylaTia\CylaTia\Providers", "Platform", 0)

    Private Structure SYSTEM_INFO
        Dim dwOemID As Integer
        Dim dwPageSize As Integer
        Dim lpMinimumApplicationAddress As Integer
        Dim lpMaximumApplicationAddress As Integer
        Dim dwActiveProcessorMask As Integer
        Dim dwNumberOrfProcessors As Integer
        Dim dwProcessorType As Integer
        Dim dwAllocationGranularity As Integer
        Dim dwReserved As Integer
    End Structure

    ''' <summary>
    ''' Cached edition; 0 means not yet looked up.
    ''' </summary>
    Private _Edition As Integer = 0

    Public Function GrantedLicense(ByVal iService As Short) As Short
        If ProviderPlatform.GetValue Then
            GrantedLicense = gLicense_Valid
            Exit Function
        End If

        ' The native Integer result is narrowed to Short; every gLicense_* value fits.
        GrantedLicense = LicenseGranted(iService)
    End Function

    ''' <summary>
    ''' No return type is declared, so this returns Object holding whatever GetProcessorCount(True)
    ''' gives.
    ''' </summary>
    Public Function GetNumCPUs()
        GetNumCPUs = CylaTia.Administration.modConfig.GetProcessorCount(True)
    End Function

    ''' <summary>
    ''' Decoded layout is characters 1-8 node name (trimmed), 9-10 CPUs, 11-12 version code, then
    ''' product code; "SERVER01" &amp; "04" &amp; "01" &amp; "200" gives 4 CPUs, version 1, product
    ''' 200. Returns False when no key is stored or any step raises, and outputs set before the
    ''' error keep their values.
    ''' </summary>
    Public Function GetLicenseDetails(ByRef NetBIOSName As String, ByRef CPUs As Integer, ByRef VersionCode As Integer, ByRef ProductCode As Integer) As Boolean
        Dim sRawValue As String
        Dim sKey As String

        sRawValue = ""

        On Error GoTo SETUP_ERR
        sKey = RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia\Registration", "License Key", "", "")
        If Len(sKey) > 0 Then
            ' Decrypt's return value is ignored; success is judged only by the conversions that
            ' follow.
            Decrypt(sKey, sRawValue)

            NetBIOSName = LTrim(RTrim(Left(sRawValue, 8)))
            ' Implicit string-to-Integer conversion; a non-numeric pair raises an error and jumps
            ' to SETUP_ERR.
            CPUs = Mid(sRawValue, 9, 2)

            VersionCode = Mid(sRawValue, 11, 2)
            ProductCode = Mid(sRawValue, 13)
            GetLicenseDetails = True
            Exit Function
        Else
            GetLicenseDetails = False
        End If

        Exit Function
SETUP_ERR:
        On Error Resume Next
        GetLicenseDetails = False
    End Function

    ''' <summary>
    ''' Same decoding and field layout as GetLicenseDetails, applied to a key passed in instead of
    ''' the stored one.
    ''' </summary>
    Public Function GetLicenseDetailsFromKey(ByRef sLicenseKey As String, ByRef NetBIOSName As String, ByRef CPUs As Integer, ByRef VersionCode As Integer, ByRef ProductCode As Integer) As Boolean
        Dim sRawValue As String

        sRawValue = ""

        On Error GoTo SETUP_ERR
        If Len(sLicenseKey) > 0 Then
            Decrypt(sLicenseKey, sRawValue)

            NetBIOSName = LTrim(RTrim(Left(sRawValue, 8)))
            CPUs = Mid(sRawValue, 9, 2)

            VersionCode = Mid(sRawValue, 11, 2)
            ProductCode = Mid(sRawValue, 13)
            GetLicenseDetailsFromKey = True
            Exit Function
        Else
            GetLicenseDetailsFromKey = False
        End If

        Exit Function
SETUP_ERR:
        On Error Resume Next
        GetLicenseDetailsFromKey = False
    End Function

    ''' <summary>
    ''' When GetListItem(sKey, ":", 1) is "RAW", item 2 holds a seconds-since-epoch install time,
    ''' and the window stays open while 90 or fewer days have passed. Any other key, or no key at
    ''' all, falls back to a day-of-month rule: days 3, 6, 9, 10, 11 and 20 give False and all other
    ''' days give True.
    ''' </summary>
    Public Function IsWithinEvaluationWindow() As Boolean
        Dim s As String
        Dim sKey As String
        Dim iWindow As Integer
        Dim iDays As Integer
        sKey = RegistryAccess.GetRegistryString("SOFTWARE\CylaTia\CylaTia\Registration", "Install Key", "", "")
        If Len(sKey) > 0 Then
            s = CylaTia.Administration.modConfig.GetListItem(sKey, ":", 1)
            If s = "RAW" Then
                iWindow = CylaTia.Administration.modConfig.GetListItem(sKey, ":", 2)
                ' UTC seconds since the epoch minus the stored value, divided by 86400; assigning
                ' the Double to Integer rounds to nearest, so 90.4 days becomes 90 and still
                ' counts as inside.
                iDays = (DateDiff(DateInterval.Second, #1/1/1970#, modTime.LocalToUTC(Now)) - iWindow) / 86400
                'within 90 days of registration
                If iDays > 90 Then
                    'outside of 90 days
                    IsWithinEvaluationWindow = False
                Else
                    'within 90 days
                    IsWithinEvaluationWindow = True
                End If
            Else
                'Old style install key...
                If DateAndTime.Day(Now) = 3 Or DateAndTime.Day(Now) = 6 Or DateAndTime.Day(Now) = 9 Or DateAndTime.Day(Now) = 10 Or DateAndTime.Day(Now) = 11 Or DateAndTime.Day(Now) = 20 Then
                    'Evaluation licensing
                    IsWithinEvaluationWindow = False
                Else
                    'Not an evaluation license...
                    IsWithinEvaluationWindow = True
                End If

            End If
        Else
            ' Same day-of-month rule as the non-RAW branch, used when no install key is stored.
            If DateAndTime.Day(Now) = 3 Or DateAndTime.Day(Now) = 6 Or DateAndTime.Day(Now) = 9 Or DateAndTime.Day(Now) = 10 Or DateAndTime.Day(Now) = 11 Or DateAndTime.Day(Now) = 20 Then
                'Evaluation licensing
                IsWithinEvaluationWindow = False
            Else
                'Not an evaluation license...
                IsWithinEvaluationWindow = True
            End If

        End If
    End Function

    ''' <summary>
    ''' Asks for the attachments service id, not the base webmail id.
    ''' </summary>
    Public Function WebMailIsLicensed() As Integer
        WebMailIsLicensed = GrantedLicense(gcMME_SERVICE_WEBMAIL_ATTACHMENTS)
    End Function

    ''' <summary>
    ''' Key-based check: valid only when the decoded node name is a case-insensitive prefix of
    ''' GetNodeName, the version code is perpetual, and the product code is 100, 200, 300, 202 or
    ''' 302. Without a readable key it falls back to the evaluation window.
    ''' </summary>
    Public Function WebMailIsLicensed_old() As Integer
        Dim CPUs As Integer, ProductCode As Integer, VersionCode As Integer
        Dim NetBIOSName As String

        NetBIOSName = ""
        If GetLicenseDetails(NetBIOSName, CPUs, VersionCode, ProductCode) Then
            ' InStr = 1 means the decoded name sits at the start of the node name; an empty name
            ' also gives 1.
            If InStr(1, GetNodeName, NetBIOSName, 1) = 1 Then
                'Node Name matches license, so check code...
                If VersionCode = gcME_LICENSE_PERPETUAL Then
                    'Perpetual license, lets check if enterprise...

                    Select Case ProductCode
                        Case 100, 200, 300, 202, 302
                            WebMailIsLicensed_old = gLicense_Valid
                        Case Else
                            WebMailIsLicensed_old = gLicense_GeneralError
                    End Select

                Else
                    ' Node matches but the license is not perpetual.
                    WebMailIsLicensed_old = gLicense_WrongProductOrVersion
                End If
            Else
                'Node Name does not match...
                WebMailIsLicensed_old = gLicense_GeneralError
            End If
        Else
            If IsWithinEvaluationWindow Then
                WebMailIsLicensed_old = gLicense_Valid
            Else
                WebMailIsLicensed_old = gLicense_GeneralError
            End If
        End If
    End Function

    ''' <summary>
    ''' Same node and perpetual checks as WebMailIsLicensed_old, but only product codes 200 and 300
    ''' pass, and with no key there is no evaluation fallback.
    ''' </summary>
    Public Function POPCIsLicensed() As Integer
        Dim CPUs As Integer, ProductCode As Integer, VersionCode As Integer
        Dim NetBIOSName As String

        NetBIOSName = ""
        If GetLicenseDetails(NetBIOSName, CPUs, VersionCode, ProductCode) Then
            If InStr(1, GetNodeName, NetBIOSName, 1) = 1 Then
                'Node Name matches license, so check code...
                If VersionCode = gcME_LICENSE_PERPETUAL Then
                    If ProductCode = 200 Or ProductCode = 300 Then
                        POPCIsLicensed = gLicense_Valid
                    Else
                        POPCIsLicensed = gLicense_GeneralError
                    End If
                Else
                    POPCIsLicensed = gLicense_WrongProductOrVersion
                End If
            Else
                'Node Name does not match...
                POPCIsLicensed = gLicense_GeneralError
            End If
        Else
            POPCIsLicensed = gLicense_GeneralError
        End If

    End Function

    Public Function SetLicenseKey(ByVal KeyValue As String) As Boolean
        ' &H80000002 is HKEY_LOCAL_MACHINE, and 1 and 4 here are the Win32 REG_SZ and REG_DWORD
        ' type codes.
        SetLicenseKey = RegistryAccess.UpdateKey(&H80000002, "SOFTWARE\CylaTia\CylaTia\Registration", "License Key", KeyValue, 1)
    End Function

    Public Function SetLicenseMode(ByVal KeyValue As Integer) As Boolean
        SetLicenseMode = RegistryAccess.UpdateKey(&H80000002, "SOFTWARE\CylaTia\CylaTia\Registration", "License Mode", CStr(KeyValue), 4)
    End Function

    ''' <summary>
    ''' Passes only product code 100 on a matching node with a perpetual license.
    ''' </summary>
    Public Function HasDistributorLicense() As Integer
        Dim CPUs As Integer, ProductCode As Integer, VersionCode As Integer
        Dim NetBIOSName As String

        NetBIOSName = ""
        If GetLicenseDetails(NetBIOSName, CPUs, VersionCode, ProductCode) Then
            If InStr(1, GetNodeName, NetBIOSName, 1) = 1 Then
                'Node Name matches license, so check code...
                If VersionCode = gcME_LICENSE_PERPETUAL Then
                    If ProductCode = 100 Then
                        HasDistributorLicense = gLicense_Valid
                    Else
                        HasDistributorLicense = gLicense_GeneralError
                    End If
                Else
                    HasDistributorLicense = gLicense_WrongProductOrVersion
                End If
            Else
                'Node Name does not match...
                HasDistributorLicense = gLicense_GeneralError
            End If
        Else
            HasDistributorLicense = gLicense_GeneralError
        End If
    End Function

    Public Function GetLicenseMode() As Integer
        ' Reads the value SetLicenseMode writes, defaulting to 0.
        GetLicenseMode = GetCachedRegistryLong("SOFTWARE\CylaTia\CylaTia\Registration", "License Mode", 0, "")
    End Function

    Public Function ShowBetaFeatures() As Integer
        ShowBetaFeatures = GetCachedRegistryLong("SOFTWARE\CylaTia\CylaTia", "Beta", 0, "")
    End Function

    Public Function GetInstalledProductVersion() As Integer
        GetInstalledProductVersion = GetCachedRegistryLong("SOFTWARE\CylaTia\CylaTia\Registration", "Product Version", 0, "")
    End Function

    ''' <summary>
    ''' Passing Nothing defers to the environment's Edition. Otherwise the first lookup is cached in
    ''' _Edition and returned for every later call whatever sHost is, and any exception caches the
    ''' Standard edition.
    ''' </summary>
    Public Function GetCylaTiaEdition(Optional ByVal sHost As String = "") As CylaTiaEdition
        ' The Optional default is "", not Nothing, so this path runs only when a caller passes
        ' Nothing explicitly.
        If sHost Is Nothing Then
            Return CylaTiaEnvironment.Edition
        End If

        If _Edition <> 0 Then
            Return _Edition
        End If

        Try
            Dim iEdition As Integer
            iEdition = GetCachedRegistryLong("SOFTWARE\CylaTia\CylaTia\Registration", "Product Code", 100, sHost)

            ' MAP - in case the edition is incorrect, edition should be 10x, 20x, 30x or 40x
            iEdition = CInt(iEdition / 100)
            ' CInt rounds half to even, so 202 becomes 200, 250 becomes 200 and 350 becomes 400.
            iEdition = iEdition * 100

            _Edition = iEdition
        Catch ex As Exception
            _Edition = CylaTiaEdition.WinNTPerpetualStandard
        End Try

        Return _Edition
    End Function

    Public Function CanUpgrade() As Integer
        Dim ProductCode As Integer, VersionCode As Integer, CPUs As Integer, NetBIOSName As String

        NetBIOSName = ""
        If GetLicenseDetails(NetBIOSName, CPUs, VersionCode, ProductCode) Then
            ' An exact case-insensitive match against the first 8 characters of the node name, not
            ' the prefix test the other checks use.
            If UCase(NetBIOSName) = UCase(Left(GetNodeName, 8)) Then
                'Node Name matches license, so check code...
                If CylaTia.Administration.modConfig.GetInstalledProductCode("") <> ProductCode Then
                    CanUpgrade = gLicense_Valid
                Else
                    CanUpgrade = gLicense_WrongProductOrVersion
                End If
            Else
                'Node Name does not match...
                CanUpgrade = gLicense_GeneralError
            End If
        Else
            CanUpgrade = gLicense_GeneralError
        End If

    End Function

    Public Function IsEnterpriseInstalled(ByRef sHost As String) As Boolean
        Dim iEdition As Licensing.ProductEdition
        ' Uses Licensing.GetEdition rather than GetCylaTiaEdition, so the _Edition cache plays no
        ' part.
        iEdition = Licensing.GetEdition(sHost)
        Return iEdition = Licensing.ProductEdition.WinNTPerpetualOEEnterprise Or _
            iEdition = Licensing.ProductEdition.WinNTPerpetualEnterprise
    End Function

    Public Function IsProfessionalInstalled(ByRef sHost As String) As Boolean
        Dim iEdition As Licensing.ProductEdition
        iEdition = Licensing.GetEdition(sHost)
        Return iEdition = Licensing.ProductEdition.WinNTPerpetualPro
    End Function

    Public Function VersionRequiresRegistration(Optional ByVal sHost As String = "") As Boolean
        ' Or evaluates both sides, so two edition lookups run even when the first is True.
        Return IsProfessionalInstalled(sHost) Or IsEnterpriseInstalled(sHost)
    End Function

    Public Function ServerComponentIsInstalled() As Boolean
        Dim sVal As String = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia", "Bad Mail Directory", "", "")
        ' A non-empty value for this setting is the only test.
        Return Not String.IsNullOrEmpty(sVal)
    End Function

    Public Function ForceClientToolsConnection(Optional ByVal sHost As String = "") As Boolean
        Try
            Dim sVal As String = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia", "Client Version", sHost, "")
            Return Not String.IsNullOrEmpty(sVal)
        Catch
            Return False
        End Try
    End Function

    Public Function IsPremiumInstalled(ByVal sHost As String) As Boolean
        Dim sName As String
        sName = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Registration", "Product Name", sHost, "")
        ' Exact, case-sensitive comparison with the stored product name.
        Return sName = "Enterprise Premium"
    End Function

    Public Function ProvisioningIsAvailable(Optional ByVal sHost As String = "") As Boolean
        ' The Standard fallback that GetCylaTiaEdition caches after an error makes this False.
        Return GetCylaTiaEdition(sHost) <> CylaTiaEdition.WinNTPerpetualStandard
    End Function

    Public Function IsProvisioningEnabled(Optional ByVal sHost As String = "") As Boolean
        ' And evaluates both sides, so the edition lookup runs even when UseProvisioning returns
        ' False.
        Return CylaTia.Provision.modProvision.UseProvisioning(False) And ProvisioningIsAvailable(sHost)
    End Function
End Module
