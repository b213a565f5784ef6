' Shared helper routines for a mail-server administration console, kept in one module and called
' from forms and snap-in pages. Most postoffice, mailbox, mapping, list, group and filter helpers
' follow one pattern: fill the search fields of a CylaTia.Administration record object, point it
' at a host with Host and then SetHost, and call a single Add, Get, Edit, Remove or
' FindFirst/FindNext method. Enumerations set the same criteria again before every FindNext. The
' host is the shared modRemoteAdmin.gHost unless a caller passes one, and work on mail folders
' only runs when IsRemote reports a local host. Other routines send tab-separated action strings
' to running services, rewrite queue and autoresponder files, check passwords and addresses, and
' run an antivirus agent test.
Imports System.Text.RegularExpressions
Imports CylaTia.Administration.Web.Servers
Imports System.Globalization

Module modMain

#Region "Icons"
    ' Icon key values
    Public Const ICON_BADMAIL = "1"
    Public Const ICON_COMPUTER = "2"
    Public Const ICON_CROSS = "3"
    Public Const ICON_COMPUTERWORLD = "4"
    Public Const ICON_COMPUTERWORLDOFF = "5"
    Public Const ICON_GROUPS = "6"
    Public Const ICON_GROUPSOFF = "7"
    Public Const ICON_INBOX = "8"
    Public Const ICON_LETTER = "9"
    Public Const ICON_LIST = "10"
    Public Const ICON_LISTOFF = "11"
    Public Const ICON_LOGFOLDER = "12"
    Public Const ICON_LOGCOMPUTER = "13"
    Public Const ICON_HEAD = "14"
    Public Const ICON_OUTBOX = "15"
    Public Const ICON_LOG = "16"
    Public Const ICON_WORLDHEAD = "17"
    Public Const ICON_POSTBOX = "18"
    Public Const ICON_POSTBOXOFF = "19"
    Public Const ICON_FOLDER = "20"
    Public Const ICON_FOLDEROFF = "21"
    Public Const ICON_SERVICE = "22"
    Public Const ICON_TICK = "23"
#End Region

#Region "Server Notifications of snapin changes"
    ''' <summary>
    ''' Every caller in this module passes an empty computer name, a service name matching one of
    ''' the RPCServiceProtocols values, and a command built as [ME_ACTION], tab, action name, tab,
    ''' argument. The integer result is stored by the callers but never tested.
    ''' </summary>
    Private Declare Function NotifyRemote Lib "MEAINFY.DLL" (ByVal ComputerName As String, ByVal ServiceName As String, ByVal Notification As String) As Integer
#End Region

#Region "Winsock declarations"
    Public Const CYLATIA_MANAGEMENTSERVICE As String = "MERADMS"
    Public Const CYLATIA_MANAGEMENTSERVICE_NAME As String = "CylaTia Management Service"

    Public Const ForReading As Short = 1
    Public Const ForWriting As Short = 2
    Public Const ForAppending As Short = 8

    ''' <summary>
    ''' Values for the nType argument of DeleteMailMessages: delete every message, delete messages
    ''' last written more than a given number of days ago, or delete messages last written before a
    ''' given date.
    ''' </summary>
    Public Const DELETE_ALL As Short = 1
    Public Const DELETE_OVERDAYS As Short = 2
    Public Const DELETE_BEFOREDATE As Short = 3

    Public gMailboxDisplayMethod As Short

    Private Declare Function WSAGetLastError Lib "WSOCK32.DLL" () As Integer

    Private Const WS_VERSION_REQD As Integer = &H101
    Private Const WS_VERSION_MAJOR As Boolean = WS_VERSION_REQD \ &H100 And &HFF
    Private Const WS_VERSION_MINOR As Boolean = WS_VERSION_REQD And &HFF
    Private Const MIN_SOCKETS_REQD As Short = 1
    Private Const SOCKET_ERROR As Short = -1
    Private Const WSADescription_Len As Short = 256
    Private Const WSASYS_Status_Len As Short = 128


    Private Structure WSADATA
        Dim wversion As Short
        Dim wHighVersion As Short
        <VBFixedArray(WSADescription_Len)> Dim szDescription() As Byte
        <VBFixedArray(WSASYS_Status_Len)> Dim szSystemStatus() As Byte
        Dim iMaxSockets As Short
        Dim iMaxUdpDg As Short
        Dim lpszVendorInfo As Integer
        ''' <summary>
        ''' New Byte(n) {} creates n + 1 elements, so the description buffer holds 257 bytes and the
        ''' status buffer 129.
        ''' </summary>
        Public Sub Initialize()
            szDescription = New Byte(WSADescription_Len) {}
            szSystemStatus = New Byte(WSASYS_Status_Len) {}
        End Sub
    End Structure


    Private Structure HOSTENT
        Dim hName As Integer
        Dim hAliases As Integer
        Dim hAddrType As Short
        Dim hLength As Short
        Dim hAddrList As Integer
    End Structure

    Private Declare Function WSAStartup Lib "WSOCK32.DLL" (ByVal wVersionRequired As Integer, ByRef lpWSAData As WSADATA) As Integer
    Private Declare Function WSACleanup Lib "WSOCK32.DLL" () As Integer
    Private Declare Function gethostname Lib "WSOCK32.DLL" (ByVal HostName As String, ByVal HostLen As Integer) As Integer
    Private Declare Function gethostbyname Lib "WSOCK32.DLL" (ByVal HostName As String) As Integer
    Public Declare Sub RtlMoveMemory Lib "kernel32" (ByRef hpvDest As Integer, ByVal hpvSource As Integer, ByVal cbCopy As Integer)
    Public Declare Function SetTimer Lib "user32" (ByVal hwnd As Integer, ByVal nIDEvent As Integer, ByVal uElapse As Integer, ByVal lpTimerFunc As Integer) As Integer
    Public Declare Function KillTimer Lib "user32" (ByVal hwnd As Integer, ByVal nIDEvent As Integer) As Integer
    Public Declare Function GetTempPath Lib "kernel32" Alias "GetTempPathA" (ByVal nBufferLength As Integer, ByVal lpBuffer As String) As Integer
    Public Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Integer) As Short

#End Region

#Region "Language / culture settings"
    ' Product version of the server, read once and cached.
    Public _Version As Short = -1
    ''' <summary>
    ''' Only the first call reaches modConfig. Later calls return the cached value whatever sHost
    ''' they pass, so the host used by the first call decides the result for the whole session. If
    ''' the lookup itself returns -1, the sentinel stays in place and the next call asks again.
    ''' EncodeEmailAddress and DecodeEmailAddress test this value before converting domains.
    ''' </summary>
    Public Function GetMMCProductVersion(Optional ByVal sHost As String = "") As Short
        If _Version = -1 Then
            _Version = CylaTia.Administration.modConfig.GetProductVersion(sHost)
        End If
        Return _Version
    End Function
#End Region

#Region "RPC service protocols"
    ''' <summary>
    ''' Service names understood by NotifyRemote. The abuse-list helpers below pass the same strings
    ''' as literals.
    ''' </summary>
    Public Class RPCServiceProtocols
        Public Const SMTP As String = "SMTP"
        Public Const POP3 As String = "POP"
        Public Const IMAP As String = "IMAP"
        Public Const HTTPMail As String = "HTTP"
        Public Const IISHTTPMail As String = "HTTP-IIS"
    End Class
#End Region

    Private Declare Function FormatMessage Lib "kernel32" Alias "FormatMessageA" (ByVal dwFlags As Integer, ByVal lpSource As Integer, ByVal dwMessageId As Integer, ByVal dwLanguageId As Integer, ByVal lpBuffer As String, ByVal nSize As Integer, ByRef Arguments As Integer) As Integer
    Private Const FORMAT_MESSAGE_ALLOCATE_BUFFER As Integer = &H100
    Private Const FORMAT_MESSAGE_IGNORE_INSERTS As Integer = &H200
    Private Const FORMAT_MESSAGE_FROM_STRING As Integer = &H400
    Private Const FORMAT_MESSAGE_FROM_HMODULE As Integer = &H800
    Private Const FORMAT_MESSAGE_FROM_SYSTEM As Integer = &H1000
    Private Const FORMAT_MESSAGE_ARGUMENT_ARRAY As Integer = &H2000
    Private Const FORMAT_MESSAGE_MAX_WIDTH_MASK As Integer = &HFF

    Public Structure SYSTEMTIME
        Dim wYear As Short
        Dim wMonth As Short
        Dim wDayOfWeek As Short
        Dim wDay As Short
        Dim wHour As Short
        Dim wMinute As Short
        Dim wSecond As Short
        Dim wMilliseconds As Short
    End Structure

    Private Structure TIME_ZONE_INFORMATION
        Dim Bias As Integer
        <VBFixedArray(63)> Dim StandardName() As Byte
        Dim StandardDate As SYSTEMTIME
        Dim StandardBias As Integer
        <VBFixedArray(63)> Dim DaylightName() As Byte
        Dim DaylightDate As SYSTEMTIME
        Dim DaylightBias As Integer
        Public Sub Initialize()
            ReDim StandardName(63)
            ReDim DaylightName(63)
        End Sub
    End Structure

    Private Structure GUID
        Dim Data1 As Integer
        Dim Data2 As Short
        Dim Data3 As Short
        <VBFixedArray(7)> Dim Data4() As Byte
        Public Sub Initialize()
            ReDim Data4(7)
        End Sub
    End Structure

    Public Declare Sub lstrcpy Lib "kernel32" (ByRef vDest As Integer, ByVal vSrc As Integer)
    Public Declare Function lstrcpyW Lib "kernel32" (ByVal lpszDest As String, ByVal lpszSrc As Integer) As Integer
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer

#Region "Boundary generator"
    ''' <summary>
    ''' GUID format "N" is 32 hex digits with no hyphens. The first 16 digits are split into two
    ''' groups of 8 joined by a dot. For example, a GUID beginning 0123456789abcdef gives
    ''' '--=_NextPart_000_000B_01234567.89abcdef'. Each call is random, so two parts of one message
    ''' never share a boundary by chance.
    ''' </summary>
    Public Function GetBoundary() As String
        Dim lGuid As String = System.Guid.NewGuid.ToString("N")
        Return "--=_NextPart_000_000B_" & lGuid.Substring(0, 8) & "." & lGuid.Substring(8, 8)
    End Function
#End Region

#Region "Lookup enum object to get name"
    ''' <summary>
    ''' Abbreviated day name in the current culture, such as 'Mon' under English settings. GetMonth
    ''' gives the abbreviated month name in the same way, such as 'Jan'.
    ''' </summary>
    Public Function GetWeekDay(ByRef InDate As Date) As String
        Return InDate.ToString("ddd")
    End Function

    Public Function GetMonth(ByRef InDate As Date) As String
        Return InDate.ToString("MMM")
    End Function
#End Region

#Region "Abuse Detection IP Address blocking/unblocking comms"

    ''' <summary>
    ''' Sends an unblock command for one address to every mail service on this machine. With no
    ''' argument, the user is first asked for an address.
    ''' </summary>
    Public Sub UnblockIPAddress(Optional ByVal sIP As String = "")
        Dim ipAddress As String = sIP
        Dim sSend As String = ""
        If String.IsNullOrEmpty(ipAddress) Then
            ' The SMTP IPv6 setting is forwarded to the prompt, and the dialog's title names the
            ' action.
            ipAddress = frmAddIP.GetIP(False, "", "Remove IP Address", False, CylaTia.Administration.modConfig.GetIPv6SupportEnabled("SMTP"), False, False)
        End If

        ' An empty string from the prompt means nothing is sent and no message is shown.
        If ipAddress.Length > 0 Then
            sSend = "[ME_ACTION]" & vbTab & "ABUSE-UNBLOCKIP" & vbTab & ipAddress

            Dim lResult As Integer = 0
            Try
                ' The command goes to each of the five services in turn. Return codes are
                ' overwritten without being checked, so the success box appears whenever no call
                ' throws. A throw part way through leaves the earlier services already updated.
                lResult = NotifyRemote("", "SMTP", sSend)
                lResult = NotifyRemote("", "IMAP", sSend)
                lResult = NotifyRemote("", "POP", sSend)
                lResult = NotifyRemote("", "HTTP", sSend)
                lResult = NotifyRemote("", "HTTP-IIS", sSend)
                lResult = MessageBox.Show("The IP address was removed from the Real-Time Abuse Block List.", "IP Address Removed", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("The IP address was unable to be removed from the Real-Time Abuse Block List.", "Warning - IP Address Removal Indeterminate", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Mirror of UnblockIPAddress. It sends ABUSE-BLOCKIP to the same five services, with the same
    ''' prompt when no address is given.
    ''' </summary>
    Public Sub BlockIPAddress(Optional ByVal sIP As String = "")
        Dim ipAddress As String = sIP
        Dim sSend As String = ""
        If String.IsNullOrEmpty(ipAddress) Then
            ipAddress = frmAddIP.GetIP(False, "", "Block IP Address", False, CylaTia.Administration.modConfig.GetIPv6SupportEnabled("SMTP"), False, False)
        End If

        If ipAddress.Length > 0 Then
            sSend = "[ME_ACTION]" & vbTab & "ABUSE-BLOCKIP" & vbTab & ipAddress
            Dim lResult As Integer = 0
            Try
                lResult = NotifyRemote("", "SMTP", sSend)
                lResult = NotifyRemote("", "IMAP", sSend)
                lResult = NotifyRemote("", "POP", sSend)
                lResult = NotifyRemote("", "HTTP", sSend)
                lResult = NotifyRemote("", "HTTP-IIS", sSend)
                lResult = MessageBox.Show("The IP address was added to the Real-Time Abuse Block List.", "IP Address Added", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("The IP address was unable to be added to the Real-Time Abuse Block List.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only SMTP, IMAP and POP are told to write their abuse data, and each command names the
    ''' receiving service as its argument. A throw from any call stops the remaining calls, and all
    ''' failures are silently ignored.
    ''' </summary>
    Public Sub SaveAbuseDetectionItems()
        Dim ssend As String = ""
        Dim l As Integer = 0
        Try
            ssend = "[ME_ACTION]" & vbTab & "ABUSE-WRITE" & vbTab & "SMTP"
            l = NotifyRemote("", "SMTP", ssend)
            ssend = "[ME_ACTION]" & vbTab & "ABUSE-WRITE" & vbTab & "IMAP"
            l = NotifyRemote("", "IMAP", ssend)
            ssend = "[ME_ACTION]" & vbTab & "ABUSE-WRITE" & vbTab & "POP"
            l = NotifyRemote("", "POP", ssend)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Time zone methods"
    ''' <summary>
    ''' Adds display names in the order GetSystemTimeZones returns them. The combo box therefore
    ''' stores display text, and GetTimeZoneIDFromDisplayName is needed to turn a selection back
    ''' into a time zone Id.
    ''' </summary>
    Public Sub AddTimeZonesToComboBox(cboTimezone As ComboBox)
        For Each z As TimeZoneInfo In TimeZoneInfo.GetSystemTimeZones
            Try
                cboTimezone.Items.Add(z.DisplayName)
            Catch
            End Try
        Next z
    End Sub

    ''' <summary>
    ''' The comparison is exact and case-sensitive, and the first zone whose display name matches
    ''' wins. A name not found on this machine gives an empty string.
    ''' </summary>
    Public Function GetTimeZoneIDFromDisplayName(ByVal sDisplayName As String) As String

        For Each z As TimeZoneInfo In TimeZoneInfo.GetSystemTimeZones
            Try
                If z.DisplayName = sDisplayName Then Return z.Id
            Catch
            End Try
        Next

        Return ""
    End Function

    ''' <summary>
    ''' Inverse of the lookup above. An Id unknown to this machine returns an empty string.
    ''' </summary>
    Public Function GetTimeZoneDisplayNameFromID(ByVal sID As String) As String

        For Each z As TimeZoneInfo In TimeZoneInfo.GetSystemTimeZones
            Try
                If z.Id = sID Then Return z.DisplayName
            Catch
            End Try
        Next

        Return ""
    End Function
#End Region

#Region "Support functions"

    ''' <summary>
    ''' Returns the text after the last backslash, so 'C:\Logs\a.txt' gives 'a.txt'. A path without
    ''' a backslash comes back unchanged, and forward slashes are not treated as separators.
    ''' </summary>
    Public Function GetShortName(ByRef sFile As String) As String
        Dim loc As Integer

        loc = InStrRev(sFile, "\")

        If loc > 0 Then
            GetShortName = Mid(sFile, loc + 1)
        Else
            GetShortName = sFile
        End If
    End Function

    ''' <summary>
    ''' Turns an HTML fragment into plain text, or into text with only &lt;BR&gt; line breaks when
    ''' bNoHTML is False. Line breaks in the source are discarded first, so layout comes only from
    ''' BR, TD, DIV and LI tags.
    ''' </summary>
    Public Function StripTags(ByRef InBuffer As String, ByRef bNoHTML As Boolean) As String
        Dim sTags As Boolean = False

        Dim lIn As Integer

        ' Strip crlf
        Dim Buffer As String = Replace(InBuffer, vbCrLf, "", 1, -1, CompareMethod.Text)

        Dim ltag As Integer

        ' We will remove TITLE tag contents
        lIn = 1

        ' Only the first title block is looked for, matched case-insensitively.
        lIn = InStr(lIn, Buffer, "<title>", CompareMethod.Text)
        If lIn > 0 Then
            ltag = InStr(lIn + 7, Buffer, ">")

            ' The end is the first '>' found seven characters on, which skips the '>' of '<title>'
            ' and lands on the close of '</title>'. For example, '<title>Hi</title>' is removed
            ' whole. Replace then drops every identical copy of that text, ignoring case.
            If ltag > lIn Then
                Buffer = Replace(Buffer, Mid(Buffer, lIn, ltag - lIn + 1), "", 1, -1, CompareMethod.Text)
            End If
        End If


        ' We will remove STYLE tag contents
        lIn = 1
        ' Only the first style block is located. The closing tag is searched with a binary
        ' comparison, so only a lower-case '</style>' ends the block, and adding eight to the
        ' length takes that closing tag in.
        lIn = InStr(lIn, Buffer, "<style", CompareMethod.Text)
        If lIn > 0 Then
            ltag = InStr(lIn + 7, Buffer, "</style>", CompareMethod.Binary)

            If ltag > lIn Then
                Buffer = Replace(Buffer, Mid(Buffer, lIn, ltag - lIn + 8), "", 1, -1, CompareMethod.Text)
            End If
        End If

        ' We will remove SCRIPT tag contents
        lIn = 1
        ' Same as the style block, with nine added to cover the length of '</script>'.
        lIn = InStr(lIn, Buffer, "<script", CompareMethod.Text)
        If lIn > 0 Then
            ltag = InStr(lIn + 7, Buffer, "</script>", CompareMethod.Binary)

            If ltag > lIn Then
                Buffer = Replace(Buffer, Mid(Buffer, lIn, ltag - lIn + 9), "", 1, -1, CompareMethod.Text)
            End If
        End If


        ' Line-break tags and non-breaking spaces are converted before the generic tag loop;
        ' otherwise that loop would simply delete them.
        Buffer = Replace(Buffer, "<BR>", vbCrLf, 1, -1, vbTextCompare)
        Buffer = Replace(Buffer, "&nbsp;", " ", 1, -1, vbTextCompare)

        lIn = 1

        ' Each pass finds the first remaining '<' and the next '>' after it, and the tag text is
        ' replaced everywhere. lIn is not advanced, because the text that followed has shifted
        ' into that position. The loop stops when no '<' is left, or when a '<' has no '>' after
        ' it; in that case the rest is kept as is.
        While Not sTags
            lIn = InStr(lIn, Buffer, "<")

            If lIn > 0 Then
                ltag = InStr(lIn, Buffer, ">")

                If ltag > lIn Then
                    ' Opening table cells, divs and list items become line breaks, and every other
                    ' tag, including all closing tags, is deleted. For example,
                    ' '<div>a</div><td>b' gives CRLF, 'a', CRLF, 'b'.
                    If UCase(Mid(Buffer, lIn, 3)) = "<TD" Then
                        Buffer = Replace(Buffer, Mid(Buffer, lIn, ltag - lIn + 1), vbCrLf, 1, -1, CompareMethod.Text)
                    ElseIf UCase(Mid(Buffer, lIn, 4)) = "<DIV" Then
                        Buffer = Replace(Buffer, Mid(Buffer, lIn, ltag - lIn + 1), vbCrLf, 1, -1, CompareMethod.Text)
                    ElseIf UCase(Mid(Buffer, lIn, 3)) = "<LI" Then
                        Buffer = Replace(Buffer, Mid(Buffer, lIn, ltag - lIn + 1), vbCrLf, 1, -1, CompareMethod.Text)
                    Else
                        Buffer = Replace(Buffer, Mid(Buffer, lIn, ltag - lIn + 1), "", 1, -1, CompareMethod.Text)
                    End If
                Else
                    sTags = True
                End If
            Else
                sTags = True
            End If
        End While

        ' With bNoHTML the result is plain text. Otherwise every line break, including those that
        ' came from BR tags, is turned back into '<BR>'.
        If bNoHTML Then
            StripTags = Buffer
        Else
            StripTags = Replace(Buffer, vbCrLf, "<BR>")
        End If
    End Function

#End Region

#Region "Personal Accounts"
    ''' <summary>
    ''' Looks up the login 'mailbox@postoffice' on sHost and returns its stored password. When no
    ''' entry exists it returns an empty string. If the mailbox is also not locked for
    ''' authentication failures, it warns the user and adds a USER login with a random password, so
    ''' later edits have an entry to update. Any runtime error jumps to L0, shows a message and
    ''' returns an empty string.
    ''' </summary>
    Public Function GetPasswordForUser(ByRef sMailbox As String, ByRef sPostoffice As String, ByRef sHost As String) As String
        On Error GoTo L0

        Dim lResult As Integer
        Using oLogon As New Login
            With oLogon
                .Host = sHost
                .SetHost()
                .Account = ""
                .Password = ""
                .Status = -1
                .UserName = sMailbox & "@" & sPostoffice
                .Description = ""
                .Rights = ""
                ' GetLogin fills the object's own fields, so Password is read back from the same
                ' object. A result of 0 means no entry was found.
                lResult = .GetLogin
                GetPasswordForUser = .Password
            End With

            If lResult = 0 Then
                ' A locked mailbox gets no replacement entry, and the caller still receives an
                ' empty password.
                If Mailbox.MailboxIsLocked(sHost, sPostoffice, sMailbox, "Auth-Failure") = 1 Then
                    MsgBox("This mailbox is currently locked out. Password changes will not be saved.", MsgBoxStyle.Critical, "Error")
                Else
                    MsgBox("Failed to get password entry from authentication configuration store.  An entry will be created for you with a random password to fix this error. You should enter a new password when possible.", MsgBoxStyle.Critical, "Error")
                    With oLogon
                        .Host = sHost
                        .SetHost()
                        .Account = sPostoffice
                        .Description = ""
                        ' RandomPassword takes host, postoffice and mailbox, and passes them on to
                        ' Utilities in the reverse order.
                        .Password = RandomPassword(sHost, sPostoffice, sMailbox)
                        .Rights = "USER"
                        .Status = 1
                        .UserName = sMailbox & "@" & sPostoffice
                        lResult = .AddLogin
                    End With
                    If lResult = 0 Then
                        MsgBox("Failed to create entry in authentication configuration store. Logins to this mailbox will be disabled.", MsgBoxStyle.Critical, "Error")
                    End If
                End If
                GetPasswordForUser = ""
            End If
        End Using

        Exit Function
L0:
        MsgBox("Could not retrieve password from AUTH.TAB file.", MsgBoxStyle.Critical, "Error")
        GetPasswordForUser = ""
    End Function

    ''' <summary>
    ''' Removes the login sUser within sPostoffice on the shared host. DeletePostoffice calls it
    ''' with an empty user name, and DeleteMailbox calls it with 'mailbox@postoffice'.
    ''' </summary>
    Public Sub RemoveAuth(ByRef sPostoffice As String, ByRef sUser As String)
        Using oLogon As New Login
            With oLogon
                .Host = CylaTia.Administration.modRemoteAdmin.gHost
                .SetHost()
                .Account = sPostoffice
                .Password = ""
                .Status = -1
                .UserName = sUser
                .Description = ""
                .RemoveLogin()
            End With
        End Using
    End Sub
#End Region

#Region "Network Lookups"

    ''' <summary>
    ''' DNS host name of the machine running this console, not of the managed host.
    ''' </summary>
    Public Function GetLocalHost() As String
        Return System.Net.Dns.GetHostName
    End Function

    ''' <summary>
    ''' Collects the unicast addresses of this machine's own adapters. Scope selects the family:
    ''' &amp;H4 for IPv4, &amp;H6 for IPv6, 0 for both; any other value yields an empty array.
    ''' </summary>
    Public Function GetIPAddresses(Optional ByVal Scope As Long = &H4) As System.Net.IPAddress()
        ' Scope: IPv6 = &H6
        ' IPv4 = &H4
        ' Both = &H0

        Dim AdapterIPs As New List(Of System.Net.IPAddress)
        Dim Interfaces As System.Net.NetworkInformation.NetworkInterface() = _
            System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
        For Each CurrentNIC As System.Net.NetworkInformation.NetworkInterface In Interfaces
            ' Active and has a bandwidth or speed
            If CurrentNIC.OperationalStatus = System.Net.NetworkInformation.OperationalStatus.Up AndAlso _
                CurrentNIC.Speed > 0 AndAlso _
                CurrentNIC.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Loopback AndAlso _
                CurrentNIC.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Tunnel Then

                For Each ipInfo As System.Net.NetworkInformation.UnicastIPAddressInformation In _
                    CurrentNIC.GetIPProperties.UnicastAddresses

                    Dim curIP As System.Net.IPAddress = ipInfo.Address

                    Dim Add As Boolean = False
                    If Scope = 0 Then
                        Add = (curIP.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork) Or _
                            (curIP.AddressFamily = System.Net.Sockets.AddressFamily.InterNetworkV6)
                    ElseIf Scope = &H4 Then
                        Add = (curIP.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork)
                    ElseIf Scope = &H6 Then
                        Add = (curIP.AddressFamily = System.Net.Sockets.AddressFamily.InterNetworkV6)
                    End If

                    ' Add to list
                    If Add Then AdapterIPs.Add(curIP)
                Next
            End If
        Next

        Return AdapterIPs.ToArray
    End Function


#End Region

#Region "File System"

    ''' <summary>
    ''' Returns kilobytes, not bytes. Each file adds its length divided by 1024 and rounded to the
    ''' nearest whole number, with ties going to even: 1,536 bytes add 2, 1,500 add 1, and 512 add
    ''' 0. Only files directly in the folder are counted. A file that throws is skipped, and a
    ''' failure to list the folder returns whatever was summed so far.
    ''' </summary>
    Public Function SumDirectoryFileSizes(ByVal Directory As IO.DirectoryInfo, _
                                          Optional ByVal FilePattern As String = "*") As Double
        Dim bytes As Double = 0

        Try
            For Each fil As IO.FileInfo In Directory.GetFiles(FilePattern)
                Try
                    bytes += Math.Round(fil.Length / 1024)
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try

        Return bytes
    End Function

    ''' <summary>
    ''' Recursive total in the same rounded kilobytes: the folder's own matching files plus every
    ''' subfolder at any depth. FilePattern filters files only, and every subfolder is visited. A
    ''' missing folder adds 0, but an error while listing subfolders is not caught here and reaches
    ''' the caller.
    ''' </summary>
    Public Function GetDirectorySize(ByRef sDir As String, _
                                     Optional ByVal FilePattern As String = "*") As Double

        Dim nSize As Double = 0

        Dim mDir As New IO.DirectoryInfo(sDir)
        If mDir.Exists Then
            nSize += SumDirectoryFileSizes(mDir, FilePattern)
            For Each subDirectory As IO.DirectoryInfo In mDir.GetDirectories("*", IO.SearchOption.TopDirectoryOnly)
                nSize += GetDirectorySize(subDirectory.FullName, FilePattern)
            Next
        End If

        GetDirectorySize = nSize
    End Function

    ''' <summary>
    ''' Sums the child folders of sDir through a per-folder cache. A child's _DIRSIZE.TMP is used
    ''' when its first line parses as a number. Otherwise that child's files are summed with
    ''' SumDirectoryFileSizes and the rounded kilobyte figure is written back. DeleteMailMessages
    ''' deletes these cache files so that the next call recounts.
    ''' </summary>
    Public Function GetCachedDirectorySize(ByRef sDir As String, _
                                           Optional ByVal FilePattern As String = "*") As Double
        Dim nSize As Double = 0

        Dim mDir As New IO.DirectoryInfo(sDir)
        If mDir.Exists Then
            For Each inboxDir As IO.DirectoryInfo In mDir.GetDirectories
                If inboxDir.Exists Then
                    Dim cacheFile As New IO.FileInfo(inboxDir.FullName & "\_DIRSIZE.TMP")

                    Dim Size As Double = 0
                    Dim ReadFromFile As Boolean = False
                    If cacheFile.Exists Then
                        Dim sr As New IO.StreamReader(cacheFile.OpenRead)
                        Dim sSize As String = sr.ReadLine
                        sr.Close()
                        ' Check the file size text value is a proper number
                        Try
                            ' An empty cache file makes ReadLine return Nothing, and Parse throws
                            ' on it as on any non-number. Such a cache is treated as absent and
                            ' rewritten below.
                            Size = Double.Parse(sSize)
                            ReadFromFile = True
                        Catch ex As Exception
                            ReadFromFile = False
                        End Try
                    End If

                    ' Figure out if we need to read the directory
                    If Not ReadFromFile Then
                        Size = SumDirectoryFileSizes(inboxDir, FilePattern)
                        Size = Math.Round(Size)

                        ' FileMode.Create truncates an existing cache, so a bad value is fully
                        ' replaced rather than left in front of the new one.
                        Dim sw As New IO.StreamWriter(cacheFile.Open(IO.FileMode.Create))
                        sw.WriteLine(Size)
                        sw.Close()
                    End If

                    nSize += Size
                    For Each subDirectory As IO.DirectoryInfo In inboxDir.GetDirectories
                        nSize += GetCachedDirectorySize(subDirectory.FullName, FilePattern)
                    Next
                End If
            Next
        End If

        GetCachedDirectorySize = nSize
    End Function

    ''' <summary>
    ''' Counts files in the top folder only, with an empty mask meaning '*'. A missing folder makes
    ''' GetFiles throw, and this method does not catch it.
    ''' </summary>
    Public Function GetDirectoryFileCount(ByRef sDir As String, _
                                          Optional ByRef sMask As String = "") As Integer
        Return IO.Directory.GetFiles(sDir, If(String.IsNullOrEmpty(sMask), "*", sMask)).Length
    End Function

#End Region

#Region "Postoffices, Mailboxes and Mappings"

    Public Function GetMailboxFromAddress(ByRef sAddressMap As String) As String
        If Left(sAddressMap, 4) = "[SF:" And Right(sAddressMap, 1) = "]" Then
            Dim nPos As Short
            Dim sTemp As String = Mid(sAddressMap, 4, Len(sAddressMap) - 4)
            nPos = InStr(1, sTemp, "/")
            If nPos > 0 Then
                sTemp = Mid(sTemp, nPos + 1)
            End If
            GetMailboxFromAddress = sTemp
        ElseIf Left(sAddressMap, 6) = "[SMTP:" And Right(sAddressMap, 1) = "]" Then
            GetMailboxFromAddress = Mid(sAddressMap, 7, Len(sAddressMap) - 7)
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Adds the mailbox record, then a login named 'mailbox@postoffice' with the given password and
    ''' rights, both on the shared host. Returns the filled Mailbox object, or Nothing after showing
    ''' an error if any step throws. Steps already completed are not undone.
    ''' </summary>
    Public Function CreateMailbox(ByRef sPostoffice As String, ByRef sMailbox As String, ByRef sPassword As String, ByRef lQuota As Integer, Optional ByRef sRights As String = "USER") As Mailbox
        Dim oMailbox As Mailbox = Nothing

        Try
            oMailbox = New Mailbox
            With oMailbox
                .Host = modRemoteAdmin.gHost
                .SetHost()
                .Postoffice = sPostoffice
                .MailboxName = sMailbox
                .Limit = lQuota
                .RedirectAddress = ""
                .RedirectStatus = 0
                .Status = 1
                .AddMailbox()
            End With

            Using oLogin As New Login
                With oLogin
                    .Host = modRemoteAdmin.gHost
                    .SetHost()
                    .Account = sPostoffice
                    .Description = ""
                    .Password = sPassword
                    .Rights = sRights
                    .Status = 1
                    .UserName = sMailbox & "@" & sPostoffice
                    .AddLogin()
                End With
            End Using

            ' Creating folders and copying the template need direct disk access, so this part runs
            ' only for a local host. It creates mailroot\mailbox\inbox and copies the postoffice's
            ' mailbox.sys, when present, as mailboxes\<mailbox>.sys.
            If Not IsRemote(modRemoteAdmin.gHost) Then
                IO.Directory.CreateDirectory(modConfig.GetMailRoot(modRemoteAdmin.gHost) & "\" & sPostoffice & "\mailroot\" & sMailbox & "\inbox")
                Dim oDefaultFile As New IO.FileInfo(modConfig.GetMailConfigDirectory(modRemoteAdmin.gHost) & "\postoffices\" & sPostoffice & "\mailbox.sys")
                If oDefaultFile.Exists Then
                    ' CopyTo without an overwrite flag throws if the target .sys file already
                    ' exists. That lands in the Catch, so the method returns Nothing although the
                    ' records were added.
                    oDefaultFile.CopyTo(modConfig.GetMailConfigDirectory(modRemoteAdmin.gHost) & "\postoffices\" & sPostoffice & "\mailboxes\" & sMailbox & ".sys")
                End If
            End If
        Catch ex As Exception
            oMailbox = Nothing
            MessageBox.Show("Error creating mailbox: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return oMailbox
    End Function

    Public Sub CreateInitialEmails(ByRef sPostoffice As String, ByRef sMailbox As String)
        Using oDomain As New Domain, oMapping As New AddressMap
            Dim sMappedPostoffice As String
            Dim sMappedMailbox As String
            Dim sSourceAddress As String

            With oDomain
                .Host = modRemoteAdmin.gHost
                .SetHost()
                .AccountName = sPostoffice
                .DomainName = ""
                .Status = -1
                .DomainRedirectionStatus = -1
                .DomainRedirectionHosts = ""
            End With

            ' The search fields are set to the same criteria before the first search and before
            ' each FindNextDomain, because each match overwrites them with that domain's values;
            ' DomainName is read from the match.
            If oDomain.FindFirstDomain() = 1 Then
                Do
                    sMappedPostoffice = ""
                    sMappedMailbox = ""
                    If Not AddressMap.SMTPMappingExists(sMailbox & "@" & oDomain.DomainName, sMappedPostoffice, sMappedMailbox, "") Then
                        sSourceAddress = "[SMTP:" & sMailbox & "@" & oDomain.DomainName & "]"
                        With oMapping
                            .Host = modRemoteAdmin.gHost
                            .SetHost()
                            .Account = sPostoffice
                            .DestinationAddress = "[SF:" & sPostoffice & "/" & sMailbox & "]"
                            .Scope = ""
                            .SourceAddress = sSourceAddress
                            .AddAddressMap()
                        End With
                    End If

                    With oDomain
                        .AccountName = sPostoffice
                        .DomainName = ""
                        .Status = -1
                        .DomainRedirectionStatus = -1
                        .DomainRedirectionHosts = ""
                    End With
                Loop While oDomain.FindNextDomain() = 1
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Adds the postoffice record on the shared host, builds its folders and defaults when that
    ''' host is local, and, when an admin password is given, creates a 'postmaster' mailbox with
    ''' ADMIN rights. A default quota of 0 from the configuration is passed to CreateMailbox as -1,
    ''' and any other value is passed unchanged. Errors are reported in a message box.
    ''' </summary>
    Public Sub CreatePostOffice(ByRef sPostoffice As String, ByVal AdminPassword As String, ByRef sHost As String)
        Dim nQuota As Integer

        Try
            Using oPostoffice As New Postoffice
                With oPostoffice
                    .Host = modRemoteAdmin.gHost
                    .SetHost()
                    .Account = sPostoffice
                    .Name = sPostoffice
                    .Status = 1
                    .AddPostoffice()
                End With

                If Not IsRemote(modRemoteAdmin.gHost) Then
                    CylaTia.Provision.ProvisionCylaTia.CreatePostofficeDirectoryStructure(sPostoffice)
                    CylaTia.Provision.ProvisionCylaTia.ApplyPostofficeDefaults(sPostoffice)
                End If

                If AdminPassword.Length > 0 Then
                    nQuota = modConfig.GetDefaultMailboxQuota(modRemoteAdmin.gHost)
                    If nQuota = 0 Then
                        CreateMailbox(sPostoffice, "postmaster", AdminPassword, -1, "ADMIN")
                    Else
                        CreateMailbox(sPostoffice, "postmaster", AdminPassword, nQuota, "ADMIN")
                    End If
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Error creating postoffice. Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Tears a postoffice down in order: mappings, logins, domains and directory entries go first,
    ''' then the postoffice record, then the default-account setting, IP bindings and, on a local
    ''' host, its config and mail folders. An empty name returns at once, before any of the removal
    ''' calls run. An exception stops the remaining steps and is shown, leaving earlier removals in
    ''' place.
    ''' </summary>
    Public Sub DeletePostoffice(ByVal sPostoffice As String, ByVal sHost As String)
        If sPostoffice.Length = 0 Then
            Exit Sub
        End If

        Dim oAddresses As System.Net.IPAddress()
        Dim sAccount As String

        Try
            Using oPostoffice As New Postoffice
                DeleteMapping("", sPostoffice, "")
                RemoveAuth(sPostoffice, "")
                RemoveDomain(sPostoffice, "")
                RemoveDirectoryEntries(sPostoffice, "")

                ' RemovePostoffice is called twice, once matched by Account and once by Name, each
                ' time with the other field blank.
                oPostoffice.Host = modRemoteAdmin.gHost
                oPostoffice.SetHost()
                oPostoffice.Account = sPostoffice
                oPostoffice.Name = ""
                oPostoffice.Status = -1
                oPostoffice.RemovePostoffice()

                oPostoffice.Host = modRemoteAdmin.gHost
                oPostoffice.SetHost()
                oPostoffice.Account = ""
                oPostoffice.Name = sPostoffice
                oPostoffice.Status = -1
                oPostoffice.RemovePostoffice()

                ' If this postoffice was the default account, the default is cleared and disabled.
                If sPostoffice = modConfig.GetDefaultAccount(modRemoteAdmin.gHost) Then
                    modConfig.SetDefaultAccount("", modRemoteAdmin.gHost)
                    modConfig.SetDefaultAccountEnabled(0, modRemoteAdmin.gHost)
                End If

                ' Clear any IP bindings to this postoffice
                oAddresses = GetIPAddresses(4)
                ' Bindings are keyed by this machine's IPv4 addresses from GetIPAddresses, while
                ' the registry reads and writes go to the shared host. A binding held by this
                ' postoffice has its account cleared and its Account Status set to 0.
                For Each oAddress As System.Net.IPAddress In oAddresses
                    sAccount = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\" & oAddress.ToString(), "Account", "", modRemoteAdmin.gHost)
                    If sAccount = sPostoffice Then
                        modRegistry.SetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\" & oAddress.ToString(), "Account", "", modRemoteAdmin.gHost)
                        modRegistry.SetRegistryLong("SOFTWARE\cylatia\cylatia\Bindings\" & oAddress.ToString(), "Account Status", 0, modRemoteAdmin.gHost)
                    End If
                Next

                sAccount = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\127.0.0.1", "Account", "", modRemoteAdmin.gHost)
                If sAccount = sPostoffice Then
                    modRegistry.SetRegistryString("SOFTWARE\cylatia\cylatia\Bindings\127.0.0.1", "Account", "", modRemoteAdmin.gHost)
                    modRegistry.SetRegistryLong("SOFTWARE\cylatia\cylatia\Bindings\127.0.0.1", "Account Status", 0, modRemoteAdmin.gHost)
                End If

                If Not IsRemote(modRemoteAdmin.gHost) Then
                    ' The postoffice's config folder and mail-root folder are each deleted
                    ' recursively, and only when they exist.
                    If IO.Directory.Exists(modConfig.GetMailConfigDirectory(sHost) & "\postoffices\" & sPostoffice) Then
                        IO.Directory.Delete(modConfig.GetMailConfigDirectory(sHost) & "\postoffices\" & sPostoffice, True)
                    End If
                    If IO.Directory.Exists(modConfig.GetMailRoot(sHost) & "\" & sPostoffice) Then
                        IO.Directory.Delete(modConfig.GetMailRoot(sHost) & "\" & sPostoffice, True)
                    End If
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Error deleting postoffice. Error:" & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Calls RemoveDirectory with only the account set and every other criterion blank or -1.
    ''' Returns its result, or 0 after showing an error if it throws.
    ''' </summary>
    Public Function RemoveDirectoryEntries(ByVal sPostoffice As String, Optional ByVal sHost As String = "") As Integer
        Dim oDirectory As New Directory

        Try
            With oDirectory
                .Host = sHost
                .SetHost()
                .Account = sPostoffice
                .DirectoryEntryID = ""
                .DisplayName = ""
                .EntryType = -1
                .MailAddress = ""
                .DirectoryLocatorID = ""
                RemoveDirectoryEntries = .RemoveDirectory()
            End With
        Catch ex As Exception
            MessageBox.Show("Error removing postoffice directory entries. Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            RemoveDirectoryEntries = 0
        End Try
    End Function

    ''' <summary>
    ''' Removes a domain of the postoffice on the shared host; DeletePostoffice passes an empty
    ''' domain name. Errors are shown, not rethrown.
    ''' </summary>
    Public Sub RemoveDomain(ByVal sPostoffice As String, ByVal sDomain As String)
        Try
            Using oDomain As New Domain
                With oDomain
                    .Host = modRemoteAdmin.gHost
                    .SetHost()
                    .AccountName = sPostoffice
                    .DomainName = sDomain
                    .DomainRedirectionHosts = ""
                    .DomainRedirectionStatus = -1
                    .Status = -1
                    .RemoveDomain()
                End With
            End Using
        Catch ex As Exception
            MessageBox.Show("Error removing domain. Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' An empty host falls back to the shared host. AddressMap.DeleteMapping reports success as a
    ''' Boolean, and False only produces a message. DeletePostoffice calls this with an empty
    ''' destination, and DeleteMailbox with the mailbox's SF address.
    ''' </summary>
    Public Sub DeleteMapping(ByRef sDestination As String, ByRef sPostoffice As String, Optional ByVal sHost As String = "")
        If String.IsNullOrEmpty(sHost) Then
            sHost = modRemoteAdmin.gHost
        End If

        If Not AddressMap.DeleteMapping(sDestination, sPostoffice, sHost) Then
            MessageBox.Show("Error deleting mapping for address. ", "Address Map Removal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Function ValidEmail(ByRef sEmail As String) As Boolean
        Dim nAtCount As Short
        Dim i As Short

        If InStr(1, sEmail, "@") < 2 Then
            ValidEmail = False
        Else
            For i = 1 To Len(sEmail)
                If Mid(sEmail, i, 1) = "@" Then
                    nAtCount = nAtCount + 1
                    If nAtCount > 1 Then
                        ValidEmail = False
                        Exit Function
                    End If
                    If i = Len(sEmail) Then
                        ValidEmail = False
                        Exit Function
                    End If
                End If

                If InStr(1, ".@!#$&'*+-/0123456789=?ABCDEFGHIJKLMNOPQRSTUVWXYZ^_`abcdefghijklmnopqrstuvwxyz{|}~", Mid(sEmail, i, 1)) = 0 Then
                    ValidEmail = False
                    Exit Function
                End If
            Next

            If Right(sEmail, 1) = "." Then
                ValidEmail = False
            Else
                ValidEmail = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Allows ASCII letters, digits, '-', '.' and '_' only; 'sales.team' passes and 'sales team'
    ''' fails. An empty string passes because the loop never runs.
    ''' </summary>
    Public Function ValidName(ByRef SName As String) As Boolean
        Dim i As Short

        For i = 1 To Len(SName)
            If InStr(1, "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz1234567890-._", Mid(SName, i, 1)) = 0 Then
                ValidName = False
                Exit Function
            End If
        Next

        ValidName = True
    End Function

    ''' <summary>
    ''' Argument order is reversed on the way to Utilities.RandomPassword, which takes mailbox,
    ''' postoffice, host.
    ''' </summary>
    Public Function RandomPassword(ByVal sHost As String, ByVal sPostoffice As String, ByVal sMailbox As String) As String
        Return Utilities.RandomPassword(sMailbox, sPostoffice, sHost)
    End Function

    ''' <summary>
    ''' Maps a tree-node key to a folder and deletes sItem there. Returns 1 on success and 0 if any
    ''' error is raised. Only two keys are mapped; any other key leaves the folder empty, so the
    ''' path becomes '\' followed by the item. File.Delete raises nothing for a missing file, so 1
    ''' also comes back when nothing was there.
    ''' </summary>
    Public Function DeleteLogFile(ByRef sLog As String, ByRef sItem As String) As Integer
        On Error GoTo L0

        Dim sPath As String = ""
        Select Case sLog
            Case "nodBadMail"
                sPath = modConfig.GetBadMailDirectory(modRemoteAdmin.gHost)
            Case "nodManagementDebugLog"
                sPath = modConfig.GetRADebugLogPath(modRemoteAdmin.gHost)
        End Select

        IO.File.Delete(sPath & "\" & sItem)
        DeleteLogFile = 1
        Exit Function
L0:
        DeleteLogFile = 0
    End Function

    ''' <summary>
    ''' An empty host falls back to the shared host before the call is handed to
    ''' AddressMap.CreateMapping.
    ''' </summary>
    Public Sub CreateMapping(ByRef sType As String, ByRef sAddress As String, ByRef sPostoffice As String, ByRef sMailbox As String, Optional ByVal sHost As String = "")
        If String.IsNullOrEmpty(sHost) Then
            sHost = modRemoteAdmin.gHost
        End If

        AddressMap.CreateMapping(sType, sAddress, sPostoffice, sMailbox, sHost)
    End Sub

    ''' <summary>
    ''' Finds the mapping whose destination is the connector address of a group and returns its
    ''' source as a plain SMTP address. For example, ConnectorCode 'SF', group 'sales' and
    ''' postoffice 'PO' search for '[SF:PO/sales]'. Returns an empty string when GetAddressMap finds
    ''' nothing.
    ''' </summary>
    Public Function GetSourceMapping(ByVal ConnectorCode As String, ByRef sGroup As String, ByRef sPostoffice As String, Optional ByVal sHost As String = "") As String
        If String.IsNullOrEmpty(sHost) Then
            sHost = modRemoteAdmin.gHost
        End If

        Using oMapping As New AddressMap
            With oMapping
                .Host = sHost
                .SetHost()
                .Account = sPostoffice
                .DestinationAddress = "[" & ConnectorCode & ":" & sPostoffice & "/" & sGroup & "]"
                .Scope = ""
                .SourceAddress = ""
            End With

            If oMapping.GetAddressMap() > 0 Then
                Return CylaTia.Provision.ProvisionCylaTia.GetAddressMapAddress(oMapping.SourceAddress, "SMTP")
            End If

            Return ""
        End Using
    End Function

    Public Sub RenameDomainMappings(ByRef sPostoffice As String, ByRef sOldDomain As String, ByRef sNewDomain As String)
        Using oMapping As New AddressMap
            Dim sParts() As String
            Dim sDomain As String
            Dim sUser As String

            Try
                With oMapping
                    .Host = modRemoteAdmin.gHost
                    .SetHost()
                    .Account = sPostoffice
                    .DestinationAddress = ""
                    .Scope = ""
                    .SourceAddress = ""
                    .Status = -1

                    If .FindFirstAddressMap() = 1 Then
                        Do
                            sParts = CylaTia.Provision.ProvisionCylaTia.GetAddressMapAddress(.SourceAddress, "SMTP").Split("@".ToCharArray)
                            ' Addresses that do not split into exactly two parts at @ are skipped;
                            ' the search fields are reset for every mapping.
                            If sParts.Length = 2 Then
                                sUser = sParts(0)
                                sDomain = sParts(1)
                                If String.Compare(sDomain, sOldDomain, True) = 0 Then
                                    .EditAddressMap(sPostoffice, "[SMTP:" & sUser & "@" & sNewDomain & "]", .DestinationAddress, .Scope, .Status)
                                End If
                            End If

                            .Account = sPostoffice
                            .DestinationAddress = ""
                            .Scope = ""
                            .SourceAddress = ""
                            .Status = -1
                        Loop While .FindNextAddressMap() = 1
                    End If
                End With
            Catch ex As Exception
                MessageBox.Show("Error editing mapping. Error: " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    Public Sub EditMapping(ByRef sOriginalDestination As String, ByRef sOriginalSource As String, ByRef sType As String, ByRef sAddress As String, ByRef sPostoffice As String, ByRef sMailbox As String, Optional ByVal sHost As String = "")
        If String.IsNullOrEmpty(sHost) Then
            sHost = modRemoteAdmin.gHost
        End If

        Dim lResult As Long

        Try
            Using oMapping As New AddressMap
                With oMapping
                    .Host = sHost
                    .SetHost()
                    .Account = sPostoffice
                    .DestinationAddress = sOriginalDestination
                    .Scope = ""
                    .SourceAddress = sOriginalSource
                    ' GetAddressMap loads Scope and Status of the match, and the edit below passes
                    ' them back unchanged.
                    lResult = .GetAddressMap()
                End With

                If lResult = 0 Then
                    MessageBox.Show("Failed to retrieve address map to edit.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                With oMapping
                    lResult = .EditAddressMap(sPostoffice, "[SMTP:" & sAddress & "]", "[" & sType & ":" & sPostoffice & "/" & sMailbox & "]", .Scope, .Status)
                End With

                If lResult = 0 Then
                    MessageBox.Show("Failed to edit address map.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Error editing mapping. Error: " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds address sMember to group sGroup of the postoffice on the shared host, with the address
    ''' stored exactly as given.
    ''' </summary>
    Public Function CreateGroupMember(ByRef sMember As String, ByRef sGroup As String, ByRef sPostoffice As String) As GroupMember
        Using oGroupMember As New GroupMember
            With oGroupMember
                .Host = modRemoteAdmin.gHost
                .SetHost()
                .Address = sMember
                .Mailbox = sGroup
                .Postoffice = sPostoffice
                .AddGroupMember()
            End With
            CreateGroupMember = oGroupMember
        End Using
    End Function

    ''' <summary>
    ''' Reads a delimited text file and adds the address in column nEmailCol of each line to a list
    ''' when TargetList is True, or to a group otherwise. Returns True when at least one line held
    ''' an address that failed ValidEmail. Lines that throw are skipped silently, and a missing file
    ''' returns False with nothing added.
    ''' </summary>
    Public Function ImportGroupMembers(ByRef sFile As String, ByRef sGroup As String, ByRef sPostoffice As String, ByRef nEmailCol As Short, ByRef sDelimiter As String, ByRef bIgnoreFirst As Boolean, ByVal TargetList As Boolean) As Boolean
        Dim bInvalidFound As Boolean = False

        Try
            Using oGroupMember As New GroupMember, oListMember As New ListMember
                Dim sListAddress As String = String.Empty
                Dim oFile As New IO.FileInfo(sFile)

                If oFile.Exists Then
                    Using sr As New IO.StreamReader(oFile.OpenRead)
                        While Not sr.EndOfStream
                            Dim sLine As String = sr.ReadLine
                            ' bIgnoreFirst is ByRef and is cleared after the first line whatever
                            ' it held. Only the first line is skipped, and the caller's variable
                            ' is False afterwards. Empty lines are skipped without counting as
                            ' invalid, though an empty first line still uses up the skip.
                            If Not bIgnoreFirst AndAlso Not String.IsNullOrEmpty(sLine) Then
                                Try
                                    Dim sAddress As String = CylaTia.Administration.modConfig.GetListItem(sLine, sDelimiter, nEmailCol).Trim
                                    ' The qualifier is folded into the delimiter, so the first and last fields keep one quote each.
                                    sAddress = sAddress.Trim(""""c)
                                    sAddress = CylaTia.Administration.modConfig.GetSMTPAddress(sAddress)

                                    If ValidEmail(sAddress) Then
                                        If TargetList Then
                                            ' The list's own address is fetched on the first valid
                                            ' line. If GetList does not return 1 it stays empty,
                                            ' and the lookup is repeated on the next valid line.
                                            If String.IsNullOrEmpty(sListAddress) Then
                                                Dim oList As New CylaTia.Administration.List
                                                oList.Host = modRemoteAdmin.gHost
                                                oList.SetHost()
                                                oList.AccountName = sPostoffice
                                                oList.ListName = sGroup
                                                If oList.GetList() = 1 Then
                                                    sListAddress = oList.ListAddress
                                                End If
                                            End If

                                            ' The list's own address is not added as a member
                                            If Not sListAddress.Equals("[SMTP:" & sAddress & "]", StringComparison.InvariantCultureIgnoreCase) Then
                                                oListMember.Host = modRemoteAdmin.gHost
                                                oListMember.SetHost()
                                                ' Members are stored as '[SMTP:address]' with type 0
                                                ' and status 1; group members below use the same
                                                ' address form.
                                                oListMember.Address = "[SMTP:" & sAddress & "]"
                                                oListMember.ListMemberType = 0
                                                oListMember.ListName = sGroup
                                                oListMember.AccountName = sPostoffice
                                                oListMember.Status = 1
                                                oListMember.AddListMember()
                                            End If
                                        Else
                                            oGroupMember.Host = modRemoteAdmin.gHost
                                            oGroupMember.SetHost()
                                            oGroupMember.Address = "[SMTP:" & sAddress & "]"
                                            oGroupMember.Mailbox = sGroup
                                            oGroupMember.Postoffice = sPostoffice
                                            oGroupMember.AddGroupMember()
                                        End If
                                    Else
                                        bInvalidFound = True
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            bIgnoreFirst = False
                        End While
                        sr.Close()
                    End Using
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Error importing group members. Error: " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return bInvalidFound
    End Function

#End Region

#Region "Settings cast to strings"

    ''' <summary>
    ''' Packs up to four characters into an Integer by reading their bytes in the system default
    ''' encoding as a little-endian value. Shorter strings are padded with null characters, and
    ''' because sTemp is ByRef the caller's string is padded too. An empty or all-space string, or
    ''' one longer than four characters after trimming, returns 0. For example, 'A' gives 65, 'AB'
    ''' gives 16,961 (0x4241), and 'ABCD' gives 1,145,258,561 (0x44434241).
    ''' </summary>
    Public Function String_to_Long(ByRef sTemp As String) As Integer
        Dim l As Integer

        Select Case Len(Trim(sTemp))
            Case 0
                Exit Function
            Case 1
                sTemp = sTemp & vbNullChar & vbNullChar & vbNullChar
            Case 2
                sTemp = sTemp & vbNullChar & vbNullChar
            Case 3
                sTemp = sTemp & vbNullChar
            Case Is > 4
                Exit Function
        End Select

        l = BitConverter.ToInt32(System.Text.Encoding.Default.GetBytes(sTemp), 0)

        String_to_Long = l
    End Function

    ''' <summary>
    ''' Same packing into a Short. One character is padded with a null, two are used as they are,
    ''' and empty or longer strings return 0. For example, 'A' gives 65 and 'AB' gives 16,961.
    ''' </summary>
    Public Function String_to_Int(ByRef sTemp As String) As Short
        Dim iTemp As Short


        Select Case Len(Trim(sTemp))
            Case 0
                Exit Function
            Case 1
                sTemp = sTemp & vbNullChar
            Case Is > 2
                Exit Function
        End Select

        iTemp = BitConverter.ToInt16(System.Text.Encoding.Default.GetBytes(sTemp), 0)

        String_to_Int = iTemp
    End Function

#End Region

    ''' <summary>
    ''' Counts delimiter occurrences plus one, capped at 50. 'a,b,c' with ',' gives 3, and a string
    ''' without the delimiter, including an empty one, gives 1.
    ''' </summary>
    Public Function GetFieldCount(ByRef InString As String, ByRef FieldDelimiter As String) As Integer
        Dim lTemp As Integer = 0

        Dim lStart As Integer

        Do
            lStart = InStr(lStart + 1, InString, FieldDelimiter)
            lTemp = lTemp + 1
        Loop While (lStart > 0 And lTemp < 50)

        GetFieldCount = lTemp
    End Function

#Region "Registry Existence Checking"
    ''' <summary>
    ''' Looks the postoffice up by Name on the shared host, with Account blank. Any non-zero result
    ''' from GetPostoffice counts as existing.
    ''' </summary>
    Public Function PostofficeExists(ByRef sPostoffice As String) As Boolean
        Dim lResult As Integer

        Using oPostoffice As New Postoffice
            With oPostoffice
                .Host = CylaTia.Administration.modRemoteAdmin.gHost
                .SetHost()

                .Account = ""
                .Name = sPostoffice
                .Status = -1
                lResult = .GetPostoffice
            End With
        End Using

        PostofficeExists = (lResult <> 0)

    End Function

#End Region

#Region "Valid Hostname Checks"

    Public Function IsRemote(ByRef sHost As Object) As Boolean
        If Len(sHost) > 0 And UCase(sHost) <> "LOCALHOST" Then
            IsRemote = True
        Else
            IsRemote = False
        End If
    End Function

#End Region

#Region "Postoffice and Mail Addresses"
    ''' <summary>
    ''' Adds the domain to the account with status 1, redirection status 0 and no redirection hosts.
    ''' </summary>
    Public Sub CreateDomain(ByRef sDomain As String, ByRef sAccount As String)

        Using oDomain As New CylaTia.Administration.Domain
            With oDomain
                .AccountName = sAccount
                .DomainName = sDomain
                .DomainRedirectionHosts = ""
                .DomainRedirectionStatus = 0
                .Status = 1
                .AddDomain()
            End With
        End Using
    End Sub


#End Region

#Region "Set Data Location"
    ''' <summary>
    ''' Normalises the path to end in a backslash, then stores every data location beneath it on the
    ''' local host. For example, 'D:\Data' gives 'D:\Data\Config', 'D:\Data\Bad Mail',
    ''' 'D:\Data\Queues', 'D:\Data\postoffices' as the mail root, and 'D:\Data\Quarantine', with
    ''' 'D:\Data\' itself as the base folder.
    ''' </summary>
    Public Sub SetDataPath(ByRef sNewPath As String)
        Dim sPath As String

        If Right(sNewPath, 1) <> "\" Then
            sPath = sNewPath & "\"
        Else
            sPath = sNewPath
        End If

        CylaTia.Administration.modConfig.SetMailConfigDirectory((sPath & "Config"), "")
        CylaTia.Administration.modConfig.SetBadMailDirectory(sPath & "Bad Mail", "")
        CylaTia.Administration.modConfig.SetCylaTiaDirectory(sPath, "")
        CylaTia.Administration.modConfig.SetQueueDirectory(sPath & "Queues", "")
        CylaTia.Administration.modConfig.SetMailRoot(sPath & "postoffices", "")
        CylaTia.Administration.modConfig.SetQuarantineDirectory(sPath & "Quarantine", "")
    End Sub

#End Region

#Region "Handle C style strings"
    ''' <summary>
    ''' Cuts a buffer at its first null character. 'abc', a null, then 'junk' gives 'abc'; a string
    ''' without a null comes back unchanged.
    ''' </summary>
    Public Function NonCString(ByVal InString As String) As String
        Dim lIn As Integer

        lIn = InStr(1, InString, vbNullChar)

        If lIn > 0 Then
            NonCString = Left(InString, lIn - 1)
        Else
            NonCString = InString
        End If

    End Function

    ''' <summary>
    ''' Appends a single terminating null so the string can be handed to APIs that expect one.
    ''' </summary>
    Public Function CString(ByVal InString As String) As String
        CString = InString & vbNullChar
    End Function

#End Region

    Public Function IsIncrementingNumber(ByVal sIn As String) As Boolean
        If sIn.Length = 0 Then Return False

        Return False
    End Function

    ''' <summary>
    ''' Checks a password against the host's policy plus fixed rules. Returns the unmet rules as
    ''' text lines, each ending in CRLF; an empty result means the password passes. Policy values
    ''' are read fresh on every call, and each on/off rule applies only when its setting equals 1.
    ''' </summary>
    Public Function PasswordPassesPolicy(ByVal sHost As String, _
                                         ByRef sPassword As String, _
                                         ByRef sPostoffice As String, _
                                         ByVal sMailbox As String) As String
        Dim sFailedRules As String = ""

        Dim lChar As Integer
        Dim lCurrentChar As Integer

        Dim lUpper As Boolean
        Dim lLower As Boolean

        Dim lNumeric As Integer
        Dim lLetter As Integer
        Dim lSymbol As Integer

        Dim lMinLength As Integer
        Dim lMixedCase As Integer
        Dim lHasNumeric As Integer
        Dim lHasLetter As Integer
        Dim lHasSymbol As Integer

        lMinLength = CylaTia.Administration.modConfig.GetPasswordPolicy_MiminumLength(sHost)
        lMixedCase = CylaTia.Administration.modConfig.GetPasswordPolicy_MixedCase(sHost)
        lHasNumeric = CylaTia.Administration.modConfig.GetPasswordPolicy_HasNumeric(sHost)
        lHasLetter = CylaTia.Administration.modConfig.GetPasswordPolicy_HasLetter(sHost)
        lHasSymbol = CylaTia.Administration.modConfig.GetPasswordPolicy_HasSymbol(sHost)
        ' A stored minimum length equal to Asc('B'), which is 66, is replaced by 7.
        If lMinLength = Asc("B") Then
            lMinLength = 7
        End If

        If lMinLength > 0 Then
            If Len(sPassword) < lMinLength Then
                sFailedRules = sFailedRules & "Be at least " & lMinLength & " characters long" & vbCrLf
            End If
        End If

        ' These are whole-word checks that ignore case: 'Password' fails, while 'password1' does
        ' not trigger this rule.
        If LCase(sPassword) = "password" Then
            sFailedRules = sFailedRules & "Not be the word 'password'" & vbCrLf
        End If

        If LCase(sPassword) = "test" Then
            sFailedRules = sFailedRules & "Not be the word 'test'" & vbCrLf
        End If

        If LCase(sPassword) = "pass" Then
            sFailedRules = sFailedRules & "Not be the word 'pass'" & vbCrLf
        End If

        If (Len(sMailbox) > 0) Then
            ' InStr returning 1 means the password begins with the mailbox name, ignoring case; a
            ' name appearing later is not flagged. With mailbox 'bob', 'Bob2024x' fails and 'xbob'
            ' passes. The postoffice check below works the same way.
            If InStr(1, sPassword, sMailbox, CompareMethod.Text) = 1 Then
                sFailedRules = sFailedRules & "Not include mailbox name" & vbCrLf
            End If
        End If

        If (Len(sPostoffice) > 0) Then
            If InStr(1, sPassword, sPostoffice, CompareMethod.Text) = 1 Then
                sFailedRules = sFailedRules & "Not include postoffice name" & vbCrLf
            End If
        End If

        Dim bIsIncrementingNumber As Boolean
        Dim nPreviousChar As Integer = 0

        bIsIncrementingNumber = True
        ' Each character is classed by ASCII code: 97-122 is lower case, 65-90 upper case, '0'-'9'
        ' numeric, and the printable punctuation ranges 33-47, 58-64, 91-96 and 123-126 count as
        ' symbols. Spaces and characters above 126 fall into no class.
        For lChar = 1 To Len(sPassword)
            lCurrentChar = Asc(Mid(sPassword, lChar, 1))

            If lCurrentChar >= 97 And lCurrentChar <= 122 Then
                ' Lowercase. 
                lLower = True
                lLetter = 1
            ElseIf lCurrentChar >= 65 And lCurrentChar <= 90 Then
                ' Uppercase
                lUpper = True
                lLetter = 1
            ElseIf lCurrentChar >= Asc("0") And lCurrentChar <= Asc("9") Then
                ' numeric
                lNumeric = 1
            ElseIf lCurrentChar >= 33 And lCurrentChar <= 47 _
                    Or lCurrentChar >= 58 And lCurrentChar <= 64 _
                    Or lCurrentChar >= 91 And lCurrentChar <= 96 _
                    Or lCurrentChar >= 123 And lCurrentChar <= 126 Then
                ' Symbol
                lSymbol = 1
            End If
            ' The string counts as incrementing only if every character is a digit and each one is
            ' exactly one above the one before it. '1234' and '56' fail; '1357' and '890' do not;
            ' and any non-digit clears the flag. The first digit sees nPreviousChar 0, so it is
            ' never compared.
            If lCurrentChar >= Asc("0") And lCurrentChar <= Asc("9") Then
                If nPreviousChar > 0 Then
                    If (lCurrentChar) <> (nPreviousChar + 1) Then
                        bIsIncrementingNumber = False
                    End If
                End If
            Else
                ' Not numeric
                bIsIncrementingNumber = False
            End If
            ' Set previous just in case next is alphabet
            nPreviousChar = lCurrentChar

        Next

        ' A single character is never reported. An empty password keeps the flag True but is
        ' excluded by the length test.
        If bIsIncrementingNumber And sPassword.Length > 1 Then
            sFailedRules = sFailedRules & "Not be an incrementing number string" & vbCrLf
        End If

        If lMixedCase = 1 Then
            ' Mixed case needs at least one upper-case and one lower-case ASCII letter.
            If Not lUpper Or Not lLower Then
                sFailedRules = sFailedRules & "Have mixed case" & vbCrLf
            End If
        End If

        If lHasNumeric = 1 Then
            If lNumeric = 0 Then
                sFailedRules = sFailedRules & "Have at least one number" & vbCrLf
            End If
        End If

        If lHasLetter = 1 Then
            If lLetter = 0 Then
                sFailedRules = sFailedRules & "Have at least one letter" & vbCrLf
            End If
        End If

        If lHasSymbol = 1 Then
            If lSymbol = 0 Then
                sFailedRules = sFailedRules & "Have at least one symbol" & vbCrLf
            End If
        End If

        Return sFailedRules
    End Function

    ''' <summary>
    ''' A Nothing host means the shared host, while an empty string is used as given. Any non-zero
    ''' GetGroup result counts as existing.
    ''' </summary>
    Public Function GroupExists(ByRef sPostoffice As String, ByRef sGroup As String, Optional ByVal sHost As String = Nothing) As Boolean

        Dim lResult As Integer

        Using oGroup As New Group
            With oGroup
                .Host = IIf(sHost Is Nothing, CylaTia.Administration.modRemoteAdmin.gHost, sHost)
                .SetHost()
                .GroupFile = ""
                .GroupName = sGroup
                .GroupStatus = -1
                .Postoffice = sPostoffice
                .RecipientAddress = ""
                lResult = .GetGroup

            End With
        End Using

        GroupExists = (lResult <> 0)

    End Function

    ''' <summary>
    ''' Checks for a map whose destination is '[SF:postoffice/sDestination]', with Account left
    ''' blank. For example, 'PO' and 'bob' look for '[SF:PO/bob]'. The host rule is the same as in
    ''' GroupExists.
    ''' </summary>
    Public Function DestinationMappingExists(ByRef sPostoffice As String, ByRef sDestination As String, Optional ByVal sHost As String = Nothing) As Boolean
        Dim lResult As Integer

        Using oAddressMap As New AddressMap
            With oAddressMap
                .Host = IIf(sHost Is Nothing, CylaTia.Administration.modRemoteAdmin.gHost, sHost)
                .SetHost()
                .Account = ""
                .DestinationAddress = "[SF:" & sPostoffice & "/" & sDestination & "]"
                .Scope = ""
                .SourceAddress = ""
                .Status = -1
                lResult = .GetAddressMap()

            End With
        End Using

        DestinationMappingExists = (lResult <> 0)
    End Function

#Region "Autoresponders"
    ''' <summary>
    ''' Builds the autoresponder headers and body for a mailbox, stores them with
    ''' Mailbox.SetAutoResponderContents, then sets its enabled state. The reply address comes from
    ''' the mailbox's ReplyAddress option, else from the first mapping to the mailbox, else from the
    ''' host's bad-mail address. The display name comes from the DisplayName option. Results of the
    ''' store calls are not checked.
    ''' </summary>
    Public Sub UpdateAutoresponder(ByRef sPostoffice As String, ByRef sMailbox As String, ByRef sHost As String, ByRef sSubject As String, ByRef sMessage As String, ByRef lEnabled As Integer)
        Dim sBuffer As String
        Dim lResult As Integer
        Dim sDisplay As String
        Dim sReplyAddress As String


        Using oDomain As New SystemOption
            ' The body always ends in CRLF. A message longer than two characters gets one only if
            ' it is missing, while a shorter one, even a bare CRLF, always gets one appended.
            ' sMessage is ByRef, so the caller sees the change.
            If sMessage.Length > 2 Then
                If sMessage.Substring(sMessage.Length - 2) <> vbCrLf Then
                    sMessage = sMessage & vbCrLf
                End If
            Else
                sMessage = sMessage & vbCrLf
            End If

            With oDomain
                .Host = sHost
                .SetHost()
                ' Both options are read with scope 2 and the query 'postoffice/mailbox', such as
                ' 'PO/bob'.
                .Scope = 2
                .Query = sPostoffice & "/" + sMailbox
                .ValueName = "ReplyAddress"
                lResult = .GetOption()
                sReplyAddress = .Value

                .Host = sHost
                .SetHost()
                .Scope = 2
                .Query = sPostoffice & "/" + sMailbox
                .ValueName = "DisplayName"
                lResult = .GetOption()
                sDisplay = .Value
            End With
        End Using


        If String.IsNullOrEmpty(sReplyAddress) Then
            Using oMapping As New AddressMap
                With oMapping
                    .Host = sHost
                    .SetHost()
                    .Account = sPostoffice
                    .DestinationAddress = "[SF:" & sPostoffice & "/" & sMailbox & "]"
                    .SourceAddress = ""
                    .Scope = ""
                    .Status = -1
                    ' Only the first mapping found is used; GetAddressMapAddress reduces its
                    ' source to the plain SMTP address.
                    If oMapping.FindFirstAddressMap = 1 Then
                        Dim sourceAddress As String = .SourceAddress
                        Dim cleanSourceAddress As String = CylaTia.Provision.ProvisionCylaTia.GetAddressMapAddress(sourceAddress, "SMTP")
                        .SourceAddress = sourceAddress
                        sReplyAddress = cleanSourceAddress
                    End If
                End With
            End Using
            If String.IsNullOrEmpty(sReplyAddress) Then
                sReplyAddress = CylaTia.Administration.modConfig.GetSMTPBadMailAddress(sHost)
            End If
        End If

        If String.IsNullOrEmpty(sDisplay) Then
            sBuffer = "From: <" & sReplyAddress & ">"
        Else
            sBuffer = "From: """ & sDisplay & """ <" & sReplyAddress & ">"
        End If

        ' A blank subject gets a fixed default. Otherwise the trimmed subject is MIME-encoded as
        ' UTF-8, which GetAutoresponderText decodes with the same settings.
        If String.IsNullOrEmpty(sSubject.Trim) Then
            sBuffer = sBuffer & vbCrLf & "Subject: " & "[AUTORESPONSE]" & " - " & "Automatic Mailbox Response"
        Else
            sBuffer = sBuffer & vbCrLf & "Subject: " & ARPDev.TransferEncoding.EncodeMIMEHeader(sSubject.Trim, "UTF-8", False, False)
        End If


        sBuffer = sBuffer & vbCrLf & "Reply-To: <" & sReplyAddress & ">"

        ' The header text and the body are stored separately. The body is encoded to UTF-8 bytes,
        ' converted to quoted-printable, and passed through QuotedPrintableSplitBody.
        lResult = CylaTia.Administration.Mailbox.SetAutoResponderContents(sPostoffice, _
                                                                             sMailbox, _
                                                                             sBuffer, _
                                                                             ARPDev.modQuotedPrintable.QuotedPrintableSplitBody(ARPDev.modQuotedPrintable.QuotedPrintableEncode(System.Text.Encoding.UTF8.GetBytes(sMessage), False), 0))


        lResult = CylaTia.Administration.Mailbox.SetAutoResponderStatus(sPostoffice, sMailbox, lEnabled)
    End Sub

    ''' <summary>
    ''' Reverses the stored format. Text before the first blank line is the header block and its
    ''' Subject is MIME-decoded. Everything after the blank line is quoted-printable decoded as
    ''' UTF-8. A file without a blank line is decoded whole as the body. Both outputs are cleared
    ''' first, and an exception leaves them as far as they had been filled.
    ''' </summary>
    Public Sub GetAutoresponderText(ByRef sSourcePath As String, ByRef sSubject As String, ByRef sMessage As String)
        Dim lPos As Integer

        sSubject = ""
        sMessage = ""

        Try
            Dim sContent As String = IO.File.ReadAllText(sSourcePath)
            lPos = InStr(1, sContent, vbCrLf & vbCrLf, CompareMethod.Binary)
            If lPos > 0 Then
                Dim lPosSubject As Integer = InStr(1, sContent, vbCrLf & "Subject: ", CompareMethod.Binary)
                ' The Subject header must be preceded by CRLF and come before the blank line, so a
                ' Subject on the very first line is not found. UpdateAutoresponder always writes
                ' From first.
                If lPosSubject > 0 AndAlso lPosSubject < lPos Then
                    Dim lPosSubjectEnd As Integer = InStr(lPosSubject + 1, sContent, vbCrLf, CompareMethod.Binary)
                    ' lPosSubject points at the CR before 'Subject: ', so the value starts 2 + 9
                    ' characters later and runs up to the next CRLF. For example, a CR at position
                    ' 20 gives a value starting at 31.
                    Dim sEncodedSubject As String = Mid(sContent, lPosSubject + Len("Subject: ") + 2, lPosSubjectEnd - lPosSubject - Len("Subject: ") - 2)
                    sSubject = ARPDev.TransferEncoding.DecodeMIMEHeader(sEncodedSubject, "UTF-8", False, False)
                End If
                sMessage = Mid(sContent, lPos + Len(vbCrLf & vbCrLf))
            Else
                sMessage = sContent
            End If

            sMessage = System.Text.Encoding.UTF8.GetString(ARPDev.modQuotedPrintable.QuotedPrintableDecode(sMessage, False))
        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "Make Dirty"
    ''' <summary>
    ''' Creates or empties a zero-length _CHANGE.DTY marker in the folder. The separator is added
    ''' only when sPath lacks a trailing backslash, so 'D:\box\inbox' and 'D:\box\inbox\' give the
    ''' same file. The stream File.Create returns is closed at once so the marker is not left open.
    ''' Errors such as a missing folder are ignored.
    ''' </summary>
    Public Sub MakeDirty(ByRef sPath As String)
        Try
            Dim sFile As String
            If Right(sPath, 1) = "\" Then
                sFile = sPath & "_CHANGE.DTY"
            Else
                sFile = sPath & "\_CHANGE.DTY"
            End If
            System.IO.File.Create(sFile).Close()
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Formats a byte count using 1024 steps: under 1 MB as whole kilobytes, under 1 GB as
    ''' megabytes with two decimals, otherwise as gigabytes. For example, 500,000 gives '488 KB',
    ''' 5,242,880 gives '5.00 MB', and 3,221,225,472 gives '3.00 GB'.
    ''' </summary>
    Public Function GetSizeDisplay(ByVal dBytes As Double) As String
        Dim dKilobytes As Double
        Dim dMegabytes As Double
        Dim dGigabytes As Double


        dKilobytes = dBytes / 1024
        dMegabytes = dKilobytes / 1024
        dGigabytes = dMegabytes / 1024

        If dGigabytes < 1 Then
            ' Less than a gigabyte

            If dMegabytes < 1 Then
                ' Less than a megabyte. Use kilobytes
                Return Format(dKilobytes, "0 KB")
            Else
                ' Greater than a Megabyte
                Return Format(dMegabytes, "0.00 MB")
            End If
        Else
            Return Format(dGigabytes, "0.00 GB")
        End If

    End Function

    ''' <summary>
    ''' Deletes .MAI files from mailbox inboxes under the mail root of the shared host. An empty
    ''' postoffice or mailbox name selects all of them, and a given name is used as a GetDirectories
    ''' search pattern. nType takes the DELETE_ constants; any other value deletes no message, but
    ''' the caches and marker below are still handled. Any exception stops the whole walk and is
    ''' shown.
    ''' </summary>
    Public Sub DeleteMailMessages(ByVal lDays As Long, ByVal dDate As Date, ByVal sPostoffice As String, ByVal nType As Integer, ByVal sMailbox As String)
        Try
            ' nType = 1 = message delete all
            ' nType = 2 = message delete OverDays
            ' nType = 3 = message delete BeforeDate

            Dim di As System.IO.DirectoryInfo
            Dim dirs As System.IO.DirectoryInfo()
            Dim diMbx As System.IO.DirectoryInfo()
            Dim dirD As System.IO.DirectoryInfo
            Dim dirK As System.IO.DirectoryInfo
            Dim fil As System.IO.FileInfo

            di = New System.IO.DirectoryInfo(CylaTia.Administration.modConfig.GetMailRoot(CylaTia.Administration.modRemoteAdmin.gHost))

            dirs = di.GetDirectories(IIf(String.IsNullOrEmpty(sPostoffice), "*", sPostoffice))

            For Each dirD In dirs
                ' Enumerate each dir in mailroot, to get each postoffice
                Dim diMR As New System.IO.DirectoryInfo(dirD.FullName & "\mailroot")
                diMbx = diMR.GetDirectories(IIf(String.IsNullOrEmpty(sMailbox), "*", sMailbox))
                For Each dirK In diMbx
                    ' Enumerate each dir in mailbox, to get each mailbox
                    Dim cacheFile As New System.IO.FileInfo(dirK.FullName & "\_DIRSIZE.TMP")
                    ' Deleting the mailbox's cached size makes GetCachedDirectorySize recount it
                    ' on its next call.
                    If cacheFile.Exists Then
                        cacheFile.Delete()
                    End If

                    Dim diI As New System.IO.DirectoryInfo(dirK.FullName & "\inbox")

                    If diI.Exists Then
                        For Each fil In diI.GetFiles("*.MAI")
                            ' A file with a .mai file extension. Now based on the nType parameter, delete based on criteria.
                            Dim lDelete As Boolean = False
                            Select Case nType

                                Case DELETE_ALL
                                    ' Delete message. Act regardless of criteria.
                                    lDelete = True


                                ' Age is measured from each file's last write time. With lDays 30,
                                ' a message written 31.5 days ago is deleted, and one written
                                ' exactly 30 days ago is kept.
                                Case DELETE_OVERDAYS
                                    ' Delete messages more than lDays
                                    Dim tsDiff As TimeSpan
                                    tsDiff = DateTime.Now - fil.LastWriteTime
                                    lDelete = tsDiff.TotalDays > lDays


                                ' Only files strictly earlier than dDate are deleted, with the
                                ' time of day counting as well as the date.
                                Case DELETE_BEFOREDATE
                                    ' Delete messages before date
                                    lDelete = DateTime.Compare(fil.LastWriteTime, dDate) < 0
                            End Select

                            If lDelete Then
                                ' Matches the criteria. Delete.
                                fil.Delete()
                            End If
                        Next
                        ' The inbox's own cache file is removed too, and MakeDirty leaves a marker
                        ' in every existing inbox visited, even when no file matched.
                        Dim cacheFile2 As New System.IO.FileInfo(diI.FullName & "\_DIRSIZE.TMP")
                        If cacheFile2.Exists Then
                            cacheFile2.Delete()
                        End If
                        Dim dirty As String = diI.FullName
                        MakeDirty(dirty)
                    End If
                Next
            Next

        Catch ex As Exception
            MessageBox.Show("Error deleting messages: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes queued messages that belong to a mailbox. Each .mai command file in sDir is read,
    ''' and when it holds both 'Account=&lt;postoffice&gt;' and 'User=&lt;mailbox&gt;' as whole
    ''' CRLF-delimited lines, that command file and the same-named body in the Messages subfolder
    ''' are deleted. Matching is case-sensitive and never matches on the file's first line. Per-file
    ''' errors are ignored; only a failure to list the folder is shown.
    ''' </summary>
    Public Sub DeleteEmailsInQueueDirectory(ByRef sDir As String, ByRef sPostoffice As String, ByRef sMailbox As String)
        Dim sFile As String = ""
        Dim sFileCont As String = ""

        Try
            For Each sFile In System.IO.Directory.GetFiles(sDir, "*.mai")
                Try
                    sFileCont = System.IO.File.ReadAllText(sFile)
                    If sFileCont.IndexOf(vbNewLine & "Account=" & sPostoffice & vbNewLine) > 0 _
                            And sFileCont.IndexOf(vbNewLine & "User=" & sMailbox & vbNewLine) > 0 Then
                        ' Delete this message.
                        Dim infoFile As New System.IO.FileInfo(sFile)
                        Dim sMessageFile As String = System.IO.Path.Combine(infoFile.DirectoryName, "Messages\" & infoFile.Name)
                        ' The command file goes first. File.Delete raises nothing for a missing
                        ' body, so a command file without a body is still removed cleanly.
                        infoFile.Delete()
                        System.IO.File.Delete(sMessageFile)
                    End If
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception
            MessageBox.Show("Error deleting messages: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Takes its arguments as one Object indexed late-bound, with element 0 the postoffice and
    ''' element 1 the mailbox; this single-Object signature is the shape a ParameterizedThreadStart
    ''' accepts. A blank postoffice or mailbox returns before any queue is scanned.
    ''' </summary>
    Public Sub DeleteEmailsInSMTPQueues(ByVal oDetails As Object)
        Dim sPostoffice As String = oDetails(0)
        Dim sMailbox As String = oDetails(1)
        If sPostoffice.Trim.Length = 0 Or sMailbox.Trim.Length = 0 Then
            Exit Sub
        End If

        Dim sQueue As String = ""
        ' Four queues are scanned in turn: the default outgoing queue, '_Campaigns', '_Priority',
        ' and then the inbound queue.
        sQueue = modConfig.GetSMTPOutgoingMessageQueue("", "")
        DeleteEmailsInQueueDirectory(sQueue, sPostoffice, sMailbox)
        sQueue = modConfig.GetSMTPOutgoingMessageQueue("", "_Campaigns")
        DeleteEmailsInQueueDirectory(sQueue, sPostoffice, sMailbox)
        sQueue = modConfig.GetSMTPOutgoingMessageQueue("", "_Priority")
        DeleteEmailsInQueueDirectory(sQueue, sPostoffice, sMailbox)
        sQueue = modConfig.GetSMTPInboundMessageQueue("")
        DeleteEmailsInQueueDirectory(sQueue, sPostoffice, sMailbox)

    End Sub

#Region "Mailbox Filters"
    ''' <summary>
    ''' Removes the filter with this entry ID from the mailbox, with every other criterion blank or
    ''' -1.
    ''' </summary>
    Public Sub DeleteFilter(ByVal FilterEntryID As String, ByVal sPostoffice As String, ByVal sMailbox As String, ByVal sHost As String)
        Using oFilters As New CylaTia.Administration.Filter
            With oFilters
                .Host = sHost
                .SetHost()
                .ActionID = ""
                .CriteriaID = ""
                .Description = ""
                .FilterEntryID = FilterEntryID
                .Note = ""
                .Status = -1
                .Postoffice = sPostoffice
                .Mailbox = sMailbox
                .RemoveFilter()
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Reads the filter into oFilters, then edits through a second object so the values just read
    ''' stay intact. The ID, description, action, note and criteria are passed back unchanged, and
    ''' only the status is replaced by bStatus.
    ''' </summary>
    Public Sub EnableFilter(ByVal FilterEntryID As String, ByVal bStatus As Long, ByVal sPostoffice As String, ByVal sMailbox As String, ByVal sHost As String)
        Using oFilterDelete As New CylaTia.Administration.Filter
            Using oFilters As New CylaTia.Administration.Filter
                With oFilters
                    .Host = sHost
                    .SetHost()
                    .ActionID = ""
                    .CriteriaID = ""
                    .FilterEntryID = FilterEntryID
                    .Description = ""
                    .Note = ""
                    .CriteriaID = ""
                    .Status = -1
                    .Postoffice = sPostoffice
                    .Mailbox = sMailbox
                    .GetFilter()
                End With

                With oFilterDelete
                    .ActionID = ""
                    .Host = sHost
                    .SetHost()
                    .CriteriaID = ""
                    .FilterEntryID = FilterEntryID
                    .Description = ""
                    .Note = ""
                    .CriteriaID = ""
                    .Status = -1
                    .Postoffice = sPostoffice
                    .Mailbox = sMailbox
                    .EditFilter(oFilters.FilterEntryID, bStatus, oFilters.Description, oFilters.ActionID, oFilters.Note, oFilters.CriteriaID, 0, -1)
                End With
            End Using

        End Using
    End Sub
#End Region

#Region "XML Config File Parsing"
    ''' <summary>
    ''' Returns the text between the first opening tag and its matching closing tag. sValue names
    ''' the tag with angle brackets, such as '&lt;Port&gt;', and the regex takes the name inside;
    ''' given '&lt;a&gt;&lt;Port&gt;25&lt;/Port&gt;&lt;/a&gt;' the result is '25'. Matching is
    ''' literal and case-sensitive, and a tag carrying attributes is not found. A missing tag, or an
    ''' sValue without brackets, gives an empty string.
    ''' </summary>
    Public Function GetValueFromXML(sXML As String, ByVal sValue As String) As String
        Dim result As String = String.Empty
        Dim oRegex As New Regex("<([^>]*)>")
        Dim oMatch As Match = oRegex.Match(sValue)

        If oMatch.Success Then
            Dim values As String = oMatch.Groups(1).Value
            Dim startValue As String = String.Format("<{0}>", values)
            Dim endValue As String = String.Format("</{0}>", values)
            Dim startIndex As Integer = sXML.IndexOf(startValue)

            If startIndex >= 0 Then
                Dim endIndex As Integer
                startIndex += startValue.Length
                endIndex = sXML.IndexOf(endValue, startIndex)

                If endIndex >= startIndex Then
                    result = sXML.Substring(startIndex, endIndex - startIndex)
                End If
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Finds KeyName followed by a hyphen and returns the run of non-hyphen characters after it.
    ''' 'PO-main-MB-bob' with 'MB' gives 'bob', and with 'PO' gives 'main'. The match may start
    ''' anywhere in ItemKey. When nothing matches, KeyValue is left untouched and False is returned.
    ''' </summary>
    Public Function GetKeyItem(ByVal ItemKey As String, ByVal KeyName As String, ByRef KeyValue As String) As Boolean

        GetKeyItem = False

        Dim oRegex As New Regex(String.Format("{0}-([^-]+)", KeyName))
        Dim oMatch As Match = oRegex.Match(ItemKey)

        If oMatch.Success Then
            KeyValue = oMatch.Groups(1).Value
            GetKeyItem = True
        End If

    End Function


#End Region



    ''' <summary>
    ''' Passes True as the second argument of Domain.ValidIP and forwards the partial and IPv6
    ''' options unchanged.
    ''' </summary>
    Public Function ValidWildcardIP(ByVal sIP As String, _
                                    Optional ByVal AllowPartial As Boolean = False, _
                                    Optional ByVal AllowIPv6Address As Boolean = True) As Boolean

        Return CylaTia.Administration.Domain.ValidIP(sIP, True, AllowPartial, AllowIPv6Address)
    End Function


#Region "List Migration"
    ''' <summary>
    ''' Copies every member of list sSource to sDestination on the given host, keeping address, type
    ''' and status. The source members are removed only if no AddListMember call returned 0. When
    ''' any copy fails the source list stays complete, and members already copied remain in the
    ''' destination.
    ''' </summary>
    Public Sub MoveListMembers(ByVal sAccount As String, ByVal sHost As String, ByVal sSource As String, ByVal sDestination As String)
        Dim bFail As Boolean = False

        Using oSource As New CylaTia.Administration.ListMember, _
              oDest As New CylaTia.Administration.ListMember

            With oSource

                .Host = sHost
                .SetHost()
                .AccountName = sAccount
                .Address = ""
                .ListMemberType = -1
                .ListName = sSource
                .Status = -1
            End With
            If oSource.FindFirstListMember = 1 Then
                Do
                    With oDest
                        .Host = sHost
                        .SetHost()
                        .AccountName = sAccount
                        .Address = oSource.Address
                        .ListMemberType = oSource.ListMemberType
                        .ListName = sDestination
                        .Status = oSource.Status
                    End With
                    If oDest.AddListMember = 0 Then
                        bFail = True
                    End If


                    ' The search criteria are restored after each copy so FindNextListMember
                    ' continues with the same blank criteria as the first search.
                    With oSource
                        .AccountName = sAccount
                        .Address = ""
                        .ListMemberType = -1
                        .ListName = sSource
                        .Status = -1
                    End With

                Loop While oSource.FindNextListMember() = 1
            End If

            If Not bFail Then
                With oSource
                    .AccountName = sAccount
                    .Address = ""
                    .ListMemberType = -1
                    .ListName = sSource
                    .Status = -1
                    ' The removal uses the same blank address and -1 type as the search, with only
                    ' the account and list name set.
                    .RemoveListMember()
                End With
            End If

        End Using

    End Sub
#End Region

#Region "Filter Status"
    ''' <summary>
    ''' Loads the filter by entry ID for the mailbox and reports True only when its Status is 1.
    ''' </summary>
    Public Function FilterEnabled(ByVal FilterEntryID As String, ByVal sPostoffice As String, ByVal sMailbox As String, ByVal sHost As String) As Boolean
        Using oFilters As New CylaTia.Administration.Filter
            With oFilters
                .Host = sHost
                .SetHost()
                .ActionID = ""
                .CriteriaID = ""
                .FilterEntryID = FilterEntryID
                .Description = ""
                .Note = ""
                .CriteriaID = ""
                .Status = -1
                .Postoffice = sPostoffice
                .Mailbox = sMailbox
                .GetFilter()
                FilterEnabled = (.Status = 1)

            End With
        End Using

    End Function
#End Region

    ''' <summary>
    ''' Returns the host name of the first binding that has one, in the site's binding order, or an
    ''' empty string when no binding names a host.
    ''' </summary>
    Public Function GetFirstHostHeader(ByVal Site As CylaTia.Administration.Web.Servers.IWebSite) As String
        Dim result As String = String.Empty

        For Each Binding As IBinding In Site.Bindings
            If Not String.IsNullOrEmpty(Binding.Host) Then
                result = Binding.Host
                Exit For
            End If
        Next

        Return result
    End Function

#Region "Debug logging"
    Public Sub LogActivity(ByRef Level As Object, ByRef sString As Object)

    End Sub
#End Region

#Region "NTFS Volume test"
    ''' <summary>
    ''' Asks Windows for the file-system name of the volume holding PathName and returns True when
    ''' it is 'NTFS' in any case. The API expects a root path such as 'C:\'. The buffers are
    ''' pre-filled with null characters so the first null after the call marks the end of the name.
    ''' Any runtime error returns False.
    ''' </summary>
    Public Function IsNTFS(ByRef PathName As String) As Boolean
        On Error GoTo L0
        Dim sBuffer As String
        Dim sBuffer1 As String
        Dim lBuffer As Integer
        Dim lBuffer1 As Integer
        Dim lBuffer2 As Integer

        sBuffer = New String(vbNullChar, FORMAT_MESSAGE_MAX_WIDTH_MASK)
        sBuffer1 = New String(vbNullChar, FORMAT_MESSAGE_MAX_WIDTH_MASK)
        Dim lResult As Integer = GetVolumeInformation(PathName, sBuffer, FORMAT_MESSAGE_ALLOCATE_BUFFER, lBuffer2, lBuffer, lBuffer1, sBuffer1, FORMAT_MESSAGE_ALLOCATE_BUFFER)
        Dim lPos As Integer
        lPos = InStr(1, sBuffer1, vbNullChar)
        If lPos > 0 Then
            Return UCase(Left(sBuffer1, lPos - 1)) = "NTFS"
        Else
            Return False
        End If
L0:
        Return False
    End Function

    Private Declare Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer
#End Region

#Region "Host and Binding Functions"
    ''' <summary>
    ''' Joins every non-empty binding host with colons and closes the list with one more colon.
    ''' Hosts 'a.com' and 'b.com' give ':a.com:b.com:', and no hosts give an empty string. Because
    ''' every name is enclosed in colons, a search for ':name:' matches whole entries only.
    ''' </summary>
    Public Function GetHostHeadersForSite(ByRef Site As CylaTia.Administration.Web.Servers.IWebSite) As String
        Dim HostHeaders As String = String.Empty
        For Each binding As CylaTia.Administration.Web.Servers.IBinding In Site.Bindings
            If Not String.IsNullOrEmpty(binding.Host) Then
                HostHeaders &= ":" & binding.Host
            End If
        Next

        If Not String.IsNullOrEmpty(HostHeaders) Then
            HostHeaders &= ":"
        End If

        Return HostHeaders
    End Function

#End Region

#Region "Error Handling"
    ''' <summary>
    ''' Turns the numbered outcomes of CheckAntivirusSupport into user text. ValueString is inserted
    ''' for 1000, 1001, 1004 and 1006 and ignored otherwise. Any number not listed gives the AV-2000
    ''' general message.
    ''' </summary>
    Public Function GetErrorString(ByVal ErrorNumber As Long, ByVal ValueString As String) As String
        Select Case ErrorNumber
            Case 1000
                Return "Error: AV-1000 Antivirus module returned " & ValueString & " but no return codes were configured. Please check registry settings."
            Case 1001
                Return "Error: AV-1001 Antivirus module returned " & ValueString & " but no return codes were configured. The test appears to have passed, but you should check registry settings for this antivirus module."
            Case 1002
                Return "Warning: AV-1002 Real Time Antivirus Protection is protecting the CylaTia Scan Directory. You should disable Real Time Protection of the Scratch directory and CylaTia Queues. The test virus used by this application could not be removed from your scratch directory because your antivirus protector prevented access to it."
            Case 1003
                Return "Warning: AV-1003 Real Time Antivirus Protection is protecting the CylaTia Scan Directory. You should disable Real Time Protection of the Scratch directory and CylaTia Queues."
            Case 1004
                Return "Error: AV-1004 Antivirus agent could not run because the path to the antivirus module is incorrect or invalid. The current path is (" & ValueString & ")"
            Case 1005
                Return "Error: AV-1005 Antivirus Checker Failed - Virus Not Detected"
            Case 1006
                Return "Error: AV-1006 The Scratch Directory (" & ValueString & ") configured in the registry for this antivirus application does not exist. Please check your registry settings."
            Case Else
                Return "Error: AV-2000 A General Error Occurred"
        End Select
    End Function
#End Region


#Region "Antivirus Testing"

    ' Returns 1 if the antivirus application has been successfully tested.
    Public Function CheckAntivirusSupport(ByVal AVAppCode As String, ByVal sHost As String) As Integer

        Dim bResult As Integer
        Dim processReturnCode As Integer
        Dim exitCodeEnabled As Integer
        Dim exitCodesErrorInclusive As Integer
        Dim exitCodeCaptureOutput As Integer
        Dim antivirusCommandLinePath As String
        Dim avParameters As String
        Dim avExitCodes As String

        Dim translatedAntivirusAgentParameters As String
        Dim reconstructedAVKeyLocation As String

        ' All settings come from the registry key named by the antivirus code under the MTA
        ' filters key. Agent path, parameters and the exit-code list are read with an empty host,
        ' while the three numeric flags are read from sHost.
        reconstructedAVKeyLocation = "SOFTWARE\CylaTia\CylaTia\Agents\MTA\Filters\" & AVAppCode

        antivirusCommandLinePath = RegistryAccess.GetRegistryString(reconstructedAVKeyLocation, "Antivirus Agent", "", "")
        avParameters = RegistryAccess.GetRegistryString(reconstructedAVKeyLocation, "Antivirus Parameters", "", "")

        Dim sPath As String = CylaTia.Administration.modConfig.GetScratchDir("MTAFILTER")
        exitCodeEnabled = RegistryAccess.GetRegistryLong(reconstructedAVKeyLocation, "Exit Code Enabled", 0, sHost)
        exitCodesErrorInclusive = RegistryAccess.GetRegistryLong(reconstructedAVKeyLocation, "Exit Codes Error Inclusive", 0, sHost)
        exitCodeCaptureOutput = RegistryAccess.GetRegistryLong(reconstructedAVKeyLocation, "Capture Output", 0, sHost)
        avExitCodes = RegistryAccess.GetRegistryString(reconstructedAVKeyLocation, "Exit Codes", "", "")

        Dim sFilename As String
        sFilename = sPath & "\EICAR.ZIP"

        Dim bVirusFoundAndECKnown As Boolean ' Used to determine whether the test virus was found

        ' The result stays 0 unless the test runs and its outcome is judged a pass. A missing
        ' agent executable or scratch folder is reported and returns 0 without running anything.
        bResult = 0

        ' Determine whether the executable path is incorrect, this being the MOST common problem.
        If Not System.IO.File.Exists(antivirusCommandLinePath) Then
            MessageBox.Show(GetErrorString(1004, antivirusCommandLinePath), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' Make sure that the scratch directory exists.
        ElseIf Not System.IO.Directory.Exists(sPath) Then
            MessageBox.Show(GetErrorString(1006, sPath), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Try
                ' Delete the scratch file if it exists (It shouldn't)
                System.IO.File.Delete(sFilename)

                ' Try to write the scratch file to determine whether RT protection is running
                Try
                    ' A throw while writing the test file is read as real-time protection blocking
                    ' it. After that warning the agent is still run.
                    Using sw As New System.IO.StreamWriter(System.IO.File.Open(sFilename, System.IO.FileMode.Create))
                        sw.Write("X5O!P%@AP[4\PZX54(P^)7CC)7}$EICAR-STANDARD-ANTIVIRUS-TEST-FILE!$H+H*")
                    End Using
                Catch ex As Exception
                    MessageBox.Show(GetErrorString(1003, ""), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                ' Convert the agent parameters to the user parameters
                translatedAntivirusAgentParameters = avParameters.Replace("""[AGENT]"" ", String.Empty).Replace("[FILENAME]", sFilename)

                'Create the Diagnostics object
                Dim sProcess As New System.Diagnostics.Process

                ' The agent runs with the stored parameters, after the literal '"[AGENT]" ' token,
                ' quotes and trailing space included, has been removed and [FILENAME] replaced by
                ' the test file's path. For example, '"[AGENT]" /scan [FILENAME]' becomes '/scan '
                ' followed by the scratch path and '\EICAR.ZIP'.
                sProcess.StartInfo.FileName = antivirusCommandLinePath
                sProcess.StartInfo.Arguments = translatedAntivirusAgentParameters
                sProcess.StartInfo.UseShellExecute = False      ' Used to support window redirection

                ' Start the process execution, and redirecting the output.
                sProcess.StartInfo.RedirectStandardOutput = True

                sProcess.Start()

                ' Read the output from the command line application, in case we wish to display it
                Dim processOutputString As String

                ' Standard output is read to the end before WaitForExit, because waiting first can
                ' stall when the agent fills the output pipe while the code is waiting for it to
                ' exit.
                processOutputString = sProcess.StandardOutput.ReadToEnd

                sProcess.WaitForExit()
                processReturnCode = sProcess.ExitCode


                bVirusFoundAndECKnown = False

                ' Check if the virus is known
                If exitCodeEnabled = 1 Then
                    Dim arrExitCodes() As String
                    arrExitCodes = avExitCodes.Split(" ".ToCharArray)
                    Dim arrLength As Integer = arrExitCodes.Length

                    If arrLength > 0 Then
                        ' The value 'any' treats every non-zero exit code as a detection and
                        ' forces the inclusive reading. Otherwise the exit code is compared as
                        ' text with each space-separated entry, so exit code 2 matches '1 2 5'.
                        If avExitCodes = "any" Then
                            If processReturnCode <> 0 Then
                                exitCodesErrorInclusive = 1
                                bVirusFoundAndECKnown = True
                            End If
                        Else
                            For Each ec As String In arrExitCodes
                                If CStr(processReturnCode) = ec Then
                                    bVirusFoundAndECKnown = True
                                    Exit For
                                End If
                            Next
                        End If

                        ' Inclusive means the listed codes signal a detection, so a match is a
                        ' pass. Otherwise the listed codes signal a clean scan, so a match is a
                        ' failure and any other code a pass. For example, with list '1 2' and exit
                        ' code 2 the result is 1 when inclusive and 0 when not.
                        If exitCodesErrorInclusive = 1 Then
                            If bVirusFoundAndECKnown Then
                                bResult = 1
                            Else
                                bResult = 0
                            End If
                        Else
                            If bVirusFoundAndECKnown Then
                                bResult = 0
                            Else
                                bResult = 1
                            End If
                        End If
                    Else
                        If Not System.IO.File.Exists(sFilename) Then
                            MessageBox.Show(GetErrorString(1001, CStr(processReturnCode)), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            bResult = 1
                        Else
                            MessageBox.Show(GetErrorString(1000, CStr(processReturnCode)), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            bResult = 0
                        End If
                    End If
                Else
                    ' Without exit-code checking, the test passes only if the agent removed the
                    ' test file.
                    If Not System.IO.File.Exists(sFilename) Then
                        bResult = 1
                    Else
                        MessageBox.Show(GetErrorString(1005, ""), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        bResult = 0
                    End If
                End If

                ' A test file still present is removed. Failing to delete it is reported as
                ' real-time protection holding the file.
                If System.IO.File.Exists(sFilename) Then
                    Try
                        System.IO.File.Delete(sFilename)
                    Catch ex As Exception
                        MessageBox.Show(GetErrorString(1002, ""), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If

                ' A non-zero Capture Output setting shows the exit code and the agent's full
                ' output in a modal dialog after the result is decided.
                If exitCodeCaptureOutput <> 0 Then
                    Dim avTestOutputPage As New frmAVTest

                    avTestOutputPage.lblReturncode.Text = "Command line scanner returned: " & CStr(processReturnCode)
                    avTestOutputPage.txtResult.Text = processOutputString
                    avTestOutputPage.ShowDialog()
                End If
            Catch Ex As Exception
                MessageBox.Show(String.Format("Error testing antivirus agent: {0}", Ex.Message), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        Return bResult
    End Function

#End Region


    ''' <summary>
    ''' Rebuilds the antivirus process order as the comma-joined names of all subkeys under
    ''' Agents\MTA\Filters, in the order the registry returns them, such as 'AV1,AV2'. Any error
    ''' leaves the stored order unchanged.
    ''' </summary>
    Public Sub FixAVKeys()
        Dim sKeys As String

        Try
            Using oKeys As Microsoft.Win32.RegistryKey = CylaTia.CylaTiaRegistry.OpenKey("Agents\MTA\Filters", False)
                sKeys = String.Empty
                For Each sKey As String In oKeys.GetSubKeyNames()
                    If Not String.IsNullOrEmpty(sKeys) Then sKeys += ","
                    sKeys += sKey
                Next
                modConfig.SetAVProcessOrder(sKeys)
            End Using
        Catch ex As Exception

        End Try

    End Sub

#Region "Reset Message"

    ''' <summary>
    ''' Changes a queue command file in memory and saves it once at the end. Lines are trimmed and
    ''' split at '=', and only lines with exactly one '=' are examined. Mode 0 returns without
    ''' writing when the Status value is not 'Unsent' in any case, so the file is untouched. Mode 1
    ''' sets the line to 'Status=UnDelivered'. Every NextSendTime line becomes the current time in
    ''' both modes.
    ''' </summary>
    Public Sub ResetMessage(ByVal sFile As String, ByVal Mode As Integer)

        'Reset queued messages.  Modes are:  0 = Reset only if message is Unsent; 1 = Set to UnDelivered state.
        Try
            Dim lines() As String = System.IO.File.ReadAllLines(sFile)
            For i As Integer = 0 To lines.Length - 1
                Dim sPair() As String = lines(i).Trim().Split("="c)
                If sPair.Length = 2 Then
                    Dim sName As String = sPair(0)
                    Dim sValue As String = sPair(1)
                    Select Case sName.ToUpper
                        Case "STATUS"
                            Select Case Mode
                                Case 0
                                    If Not sValue.Equals("UNSENT", StringComparison.CurrentCultureIgnoreCase) Then Return
                                Case 1
                                    lines(i) = "Status=UnDelivered"
                            End Select
                        Case "NEXTSENDTIME"
                            Dim epochdate As Date = New DateTime(1970, 1, 1)
                            Dim tsDiff As TimeSpan = DateTime.UtcNow - epochdate
                            ' The value is seconds since 1970-01-01 UTC, and assigning the Double
                            ' to an Integer rounds it to the nearest second.
                            Dim lTime As Integer = tsDiff.TotalSeconds
                            lines(i) = "NextSendTime=" & lTime
                    End Select
                End If
            Next

            Dim retry As Integer = 0
            ' Up to five write attempts, one second apart. A file that cannot be written, for
            ' example because it is locked, is retried, and a file removed in the meantime ends
            ' the method quietly. If all five attempts fail, the changes are dropped without
            ' notice.
            While retry < 5
                If System.IO.File.Exists(sFile) Then
                    Try
                        System.IO.File.WriteAllLines(sFile, lines)
                        Return
                    Catch ex As Exception
                    End Try
                Else
                    Return  'cannot do anything more since message file has been removed.
                End If
                retry = retry + 1
                Threading.Thread.Sleep(TimeSpan.FromSeconds(1))
            End While
        Catch ex As Exception
        End Try


    End Sub
#End Region

#Region "Private functions for domain recipients"
    ''' <summary>
    ''' Looks the address up in one list of the postoffice on the shared host, with type and status
    ''' -1, and treats any non-zero result as a member.
    ''' </summary>
    Private Function ListHasAddress(ByVal sAddress As String, ByVal sList As String, ByVal sPostoffice As String) As Boolean
        Using oLists As New CylaTia.Administration.ListMember
            With oLists
                .Host = CylaTia.Administration.modRemoteAdmin.gHost
                .SetHost()
                .AccountName = sPostoffice
                .Address = sAddress
                .ListMemberType = -1
                .ListName = sList
                .Status = -1
                ListHasAddress = (.GetListMember <> 0)
            End With
        End Using
    End Function

    ''' <summary>
    ''' Returns True at the first list of the postoffice that contains sAddress, checked with
    ''' ListHasAddress. Returns False when the postoffice has no lists or none contains the address.
    ''' </summary>
    Private Function FindAddressinList(ByVal sPostoffice As String, ByVal sAddress As String) As Boolean
        Using oLists As New CylaTia.Administration.List
            With oLists
                .Host = CylaTia.Administration.modRemoteAdmin.gHost
                .SetHost()
                .AccountName = sPostoffice
                .Description = ""
                .FooterAnnotation = ""
                .FooterAnnotationStatus = -1
                .HeaderAnnotation = ""
                .HeaderAnnotationStatus = -1
                .ListAddress = ""
                .ListName = ""
                .ListStatus = -1
                .ListType = -1
                .ModeratorAddress = ""
                ' ListHasAddress works through its own object, so the enumeration held here is not
                ' disturbed. The criteria are restored after each list because the match has
                ' overwritten them.
                If .FindFirstList = 1 Then
                    Do
                        With oLists
                            If ListHasAddress(sAddress, .ListName, sPostoffice) Then
                                Return True
                            End If
                            .AccountName = sPostoffice
                            .Description = ""
                            .FooterAnnotation = ""
                            .FooterAnnotationStatus = -1
                            .HeaderAnnotation = ""
                            .HeaderAnnotationStatus = -1
                            .ListAddress = ""
                            .ListName = ""
                            .ListStatus = -1
                            .ListType = -1
                            .ModeratorAddress = ""
                        End With

                    Loop While .FindNextList = 1
                End If

                Return False
            End With
        End Using
    End Function

    ''' <summary>
    ''' Removes the address from one list without prompting; the result is not checked.
    ''' </summary>
    Private Sub ListMemberDeleteNoAsk(ByVal sAddress As String, ByVal sList As String, ByVal sPostoffice As String)
        Using oListMember As New CylaTia.Administration.ListMember
            With oListMember
                .Host = CylaTia.Administration.modRemoteAdmin.gHost
                .SetHost()
                .AccountName = sPostoffice
                .Address = sAddress
                .ListMemberType = -1
                .ListName = sList
                .Status = -1
                oListMember.RemoveListMember()
            End With
        End Using

    End Sub

    ''' <summary>
    ''' Attempts the removal from every list of the postoffice without checking membership first.
    ''' </summary>
    Private Sub RemoveAddressFromLists(ByVal sPostoffice As String, ByVal sAddress As String)
        Using oLists As New CylaTia.Administration.List
            With oLists
                .Host = CylaTia.Administration.modRemoteAdmin.gHost
                .SetHost()
                .AccountName = sPostoffice
                .Description = ""
                .FooterAnnotation = ""
                .FooterAnnotationStatus = -1
                .HeaderAnnotation = ""
                .HeaderAnnotationStatus = -1
                .ListAddress = ""
                .ListName = ""
                .ListStatus = -1
                .ListType = -1
                .ModeratorAddress = ""
                If .FindFirstList = 1 Then
                    Do
                        With oLists
                            ListMemberDeleteNoAsk(sAddress, .ListName, sPostoffice)
                            .AccountName = sPostoffice
                            .Description = ""
                            .FooterAnnotation = ""
                            .FooterAnnotationStatus = -1
                            .HeaderAnnotation = ""
                            .HeaderAnnotationStatus = -1
                            .ListAddress = ""
                            .ListName = ""
                            .ListStatus = -1
                            .ListType = -1
                            .ModeratorAddress = ""
                        End With

                    Loop While oLists.FindNextList = 1
                End If
            End With
        End Using
    End Sub

    ''' <summary>
    ''' For each address mapped to the mailbox's SF address, removes that address from the
    ''' postoffice's lists. Until the user agrees, each address is first checked with
    ''' FindAddressinList and skipped when no list holds it. At the first address found the user is
    ''' asked once: Yes removes that and every following address without further checks or prompts;
    ''' No ends the method with nothing removed. The mapping search uses sHost, and the list work
    ''' uses the shared host.
    ''' </summary>
    Private Sub DeleteMappingsFromLists(ByVal sPostoffice As String, ByVal sMailbox As String, ByVal sHost As String)
        Dim bAsk As Boolean = True

        Using oMapping As New CylaTia.Administration.AddressMap
            With oMapping
                .Host = sHost
                .SetHost()
                .Account = sPostoffice
                .DestinationAddress = "[SF:" & sPostoffice & "/" & sMailbox & "]"
                .Scope = ""
                .SourceAddress = ""
                .Status = -1

                If oMapping.FindFirstAddressMap() = 1 Then
                    Do
                        If bAsk Then

                            If FindAddressinList(sPostoffice, .SourceAddress) Then
                                If MessageBox.Show("An email address mapped to the mailbox being deleted belongs to one or more lists. " & _
                                                    "Do you wish to remove all the mailbox addresses from the postoffice lists?", _
                                                     "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                                    ' Remove all addresses.
                                    bAsk = False
                                    RemoveAddressFromLists(sPostoffice, .SourceAddress)
                                Else
                                    Exit Sub
                                End If
                            End If

                        Else
                            RemoveAddressFromLists(sPostoffice, .SourceAddress)
                        End If
                        .Account = sPostoffice
                        .DestinationAddress = "[SF:" & sPostoffice & "/" & sMailbox & "]"
                        .Scope = ""
                        .SourceAddress = ""
                        .Status = -1
                    Loop While .FindNextAddressMap() = 1
                End If
            End With
        End Using

    End Sub

    ''' <summary>
    ''' True only when GetGroupMember returns exactly 1 for this address in the named group.
    ''' </summary>
    Public Function GroupHasAddress(ByVal sAddress As String, ByVal sGroupname As String, ByVal sPostoffice As String) As Boolean
        Dim bResult As Boolean = False
        Using oMember As New CylaTia.Administration.GroupMember
            With oMember
                .Host = CylaTia.Administration.modRemoteAdmin.gHost
                .SetHost()
                .Postoffice = sPostoffice
                .Address = sAddress
                .Mailbox = sGroupname
                bResult = (oMember.GetGroupMember() = 1)
            End With
        End Using
        Return bResult
    End Function

    ''' <summary>
    ''' Returns True at the first group of the postoffice that holds sAddress, checked with
    ''' GroupHasAddress, which uses its own object so this enumeration keeps its place. Returns
    ''' False when there are no groups or none hold the address.
    ''' </summary>
    Private Function FindAddressinGroup(ByVal sPostoffice As String, ByVal sAddress As String) As Boolean
        Using oGroup As New CylaTia.Administration.Group
            With oGroup
                .Host = CylaTia.Administration.modRemoteAdmin.gHost
                .SetHost()
                .GroupFile = ""
                .GroupName = ""
                .Postoffice = sPostoffice
                .RecipientAddress = ""
                .GroupStatus = -1
                If .FindFirstGroup = 1 Then
                    Do
                        With oGroup
                            If GroupHasAddress(sAddress, .GroupName, sPostoffice) Then
                                Return True
                            End If
                            .GroupFile = ""
                            .GroupName = ""
                            .Postoffice = sPostoffice
                            .RecipientAddress = ""
                            .GroupStatus = -1
                        End With
                    Loop While .FindNextGroup = 1
                End If

                Return False
            End With
        End Using
    End Function

    ''' <summary>
    ''' Removes the address from one group without prompting; the result is not checked.
    ''' </summary>
    Public Sub GroupMemberDeleteNoAsk(ByVal sAddress As String, ByVal sMailbox As String, ByVal sPostoffice As String)
        Using oGroupMember As New CylaTia.Administration.GroupMember
            With oGroupMember
                .Host = CylaTia.Administration.modRemoteAdmin.gHost
                .SetHost()
                .Address = sAddress
                .Mailbox = sMailbox
                .Postoffice = sPostoffice
                oGroupMember.RemoveGroupMember()
            End With
        End Using

    End Sub

    ''' <summary>
    ''' Attempts the removal from every group of the postoffice without checking membership first.
    ''' </summary>
    Private Sub RemoveAddressFromGroups(ByVal sPostoffice As String, ByVal sAddress As String)
        Using oGroup As New CylaTia.Administration.Group
            With oGroup
                .Host = CylaTia.Administration.modRemoteAdmin.gHost
                .SetHost()
                .GroupFile = ""
                .GroupName = ""
                .Postoffice = sPostoffice
                .RecipientAddress = ""
                .GroupStatus = -1

                If .FindFirstGroup = 1 Then
                    Do
                        GroupMemberDeleteNoAsk(sAddress, .GroupName, sPostoffice)
                        With oGroup
                            .GroupFile = ""
                            .GroupName = ""
                            .Postoffice = sPostoffice
                            .RecipientAddress = ""
                            .GroupStatus = -1
                        End With
                    Loop While oGroup.FindNextGroup = 1
                End If
            End With
        End Using

    End Sub

    ''' <summary>
    ''' Same ask-once flow as DeleteMappingsFromLists, applied to groups through FindAddressinGroup
    ''' and RemoveAddressFromGroups. A No answer ends the method with nothing removed.
    ''' </summary>
    Private Sub DeleteMappingsFromGroups(ByVal sPostoffice As String, ByVal sMailbox As String, ByVal sHost As String)
        Dim bAsk As Boolean = True

        Using oMapping As New CylaTia.Administration.AddressMap
            With oMapping
                .Host = sHost
                .SetHost()
                .Account = sPostoffice
                .DestinationAddress = "[SF:" & sPostoffice & "/" & sMailbox & "]"
                .Scope = ""
                .SourceAddress = ""
                .Status = -1

                If oMapping.FindFirstAddressMap() = 1 Then
                    Do
                        If bAsk Then
                            If FindAddressinGroup(sPostoffice, .SourceAddress) Then
                                If MessageBox.Show("An email address mapped to the mailbox being deleted belongs to one or more groups. " & _
                                    "Do you wish to remove all the mailbox addresses from the postoffice groups?", _
                                                    "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                                    ' Remove all addresses.
                                    bAsk = False
                                    RemoveAddressFromGroups(sPostoffice, .SourceAddress)
                                Else
                                    Exit Sub
                                End If
                            End If
                        Else
                            RemoveAddressFromGroups(sPostoffice, .SourceAddress)
                        End If
                        .Account = sPostoffice
                        .DestinationAddress = "[SF:" & sPostoffice & "/" & sMailbox & "]"
                        .Scope = ""
                        .SourceAddress = ""
                        .Status = -1
                    Loop While .FindNextAddressMap() = 1
                End If
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Removes a mailbox and the references to it in a fixed order: the mailbox record, its search
    ''' index, its mapped addresses from lists and groups, its SF address from every group, its
    ''' mappings and login, and finally its main directory entry. The list and group cleanups find
    ''' addresses through the mailbox's mappings, so they must run before DeleteMapping removes
    ''' them. A No answer in either prompt only skips that cleanup; the rest still runs.
    ''' </summary>
    Public Sub DeleteMailbox(ByVal sPostoffice As String, ByVal sMailbox As String)

        Using oMailbox As New CylaTia.Administration.Mailbox
            With oMailbox
                .Host = CylaTia.Administration.modRemoteAdmin.gHost
                .SetHost()
                .Postoffice = sPostoffice
                .MailboxName = sMailbox
                .Limit = 0
                .RedirectAddress = ""
                .RedirectStatus = 0
                .Size = 0
                .RemoveMailbox()
            End With

            ' Delete search index.
            CylaTia.MailboxSearching.MailboxSearch.DeleteSearchIndex(sPostoffice, sMailbox)

            ' Delete from any lists/groups
            DeleteMappingsFromLists(sPostoffice, sMailbox, CylaTia.Administration.modRemoteAdmin.gHost)
            DeleteMappingsFromGroups(sPostoffice, sMailbox, CylaTia.Administration.modRemoteAdmin.gHost)

            ' Delete from any groups
            Using oGroup As New CylaTia.Administration.Group
                With oGroup
                    .Host = CylaTia.Administration.modRemoteAdmin.gHost
                    .SetHost()
                    .GroupFile = ""
                    .GroupName = ""
                    .Postoffice = sPostoffice
                    .RecipientAddress = ""
                    .GroupStatus = -1

                    If .FindFirstGroup = 1 Then
                        Do
                            ' Groups can also hold the mailbox's internal SF address directly,
                            ' such as '[SF:PO/bob]', which the mapping-based cleanup above does
                            ' not reach.
                            GroupMemberDeleteNoAsk("[SF:" & sPostoffice & "/" & sMailbox & "]", .GroupName, sPostoffice)
                            With oGroup
                                .GroupFile = ""
                                .GroupName = ""
                                .Postoffice = sPostoffice
                                .RecipientAddress = ""
                                .GroupStatus = -1
                            End With
                        Loop While oGroup.FindNextGroup = 1
                    End If
                End With

                ' Remove mapping and auth
                DeleteMapping("[SF:" & sPostoffice & "/" & sMailbox & "]", sPostoffice, "")
                ' The login name is 'mailbox@postoffice', the same form CreateMailbox adds.
                RemoveAuth(sPostoffice, (sMailbox & "@" & sPostoffice))

                ' Delete main address in directory
                Dim sDLID As String
                sDLID = "VCF://" & sPostoffice & "/" & sMailbox & "/$VCFROOT/[" & sMailbox & "]"
                CylaTia.StoreLibrary.Directory_ClearFilter()
                CylaTia.StoreLibrary.Directory_SetFilterProperty("POSTOFFICE", sPostoffice)
                CylaTia.StoreLibrary.Directory_SetFilterProperty("MAILBOX", "")
                CylaTia.StoreLibrary.Directory_SetFilterProperty("DLID", sDLID)
                CylaTia.StoreLibrary.Directory_GetEntry()
                Directory.Directory_DeleteEntry()
            End Using
        End Using
    End Sub

#Region "Addresses and Mailboxes"

    ''' <summary>
    ''' Delegates the deletion to the provisioning library and shows a message only when it reports
    ''' failure; the Boolean is returned either way.
    ''' </summary>
    Public Function DeleteList(ByVal sList As String, ByVal sPostoffice As String, ByVal sHost As String) As Boolean
        Dim bReturn As Boolean = CylaTia.Provision.ProvisionCylaTia.DeleteList(sList, sPostoffice, sHost)
        If Not bReturn Then
            MessageBox.Show("Could not delete list!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Return bReturn
    End Function

#End Region

#End Region

#Region "Domains"
    Public Sub DomainDelete(ByVal sAccount As String, ByVal sDomain As String)
        Using oDomain As New CylaTia.Administration.Domain
            With oDomain
                .Host = CylaTia.Administration.modRemoteAdmin.gHost
                .SetHost()
                .AccountName = sAccount
                .DomainName = sDomain
                .DomainRedirectionHosts = ""
                .DomainRedirectionStatus = -1
                .Status = -1
                oDomain.RemoveDomain()
            End With


            ' Remove any mapping for the domain.
            Using oMapping As New CylaTia.Administration.AddressMap
                With oMapping
                    .Host = CylaTia.Administration.modRemoteAdmin.gHost
                    .SetHost()
                    .Account = sAccount
                    .DestinationAddress = ""
                    .Scope = ""
                    .SourceAddress = "[SMTP:*@" & sDomain & "]"
                    oMapping.RemoveAddressMap(True)

                End With
            End Using
            Using oBlack As New CylaTia.Administration.DomainBlacklist
                With oBlack
                    .Host = CylaTia.Administration.modRemoteAdmin.gHost
                    .SetHost()
                    .Account = sAccount
                    .BannedDomainName = ""
                    .Status = -1
                    .TargetDomainName = sDomain
                    .RemoveBlacklist()
                End With
            End Using
        End Using

    End Sub
#End Region

    ''' <summary>
    ''' The body is expected in a Messages folder beside the command file and is moved to
    ''' sDestination\Messages. If the body is missing, nothing moves and False is returned.
    ''' </summary>
    Public Function CopyMailMessage(CommandFile As IO.FileInfo, sDestination As String, _
                                    Optional AddFilterHeader As Boolean = False) As Boolean
        Dim bResult As Boolean = False
        Try
            Dim srcEmailFile As New IO.FileInfo(String.Format("{0}\Messages\{1}", _
                                                              CommandFile.DirectoryName, _
                                                              CommandFile.Name))
            ' The body is moved before the command file. If that move throws, for example because
            ' the destination body already exists, False is returned with the command file still
            ' in its original folder.
            If srcEmailFile.Exists Then
                Dim destEmailFile As String = String.Format("{0}\Messages\{1}", sDestination, CommandFile.Name)
                If AddFilterHeader Then
                    If Not MoveWithHeader(srcEmailFile, New IO.FileInfo(destEmailFile), _
                                          "X-MEFilter: 1") Then
                        Throw New Exception("MoveWithHeader failed")
                    End If
                Else
                    srcEmailFile.MoveTo(destEmailFile)
                End If
                ' A missing command file does not change the result; True is still returned once
                ' the body has moved.
                If CommandFile.Exists Then
                    Dim pathD As String = System.IO.Path.Combine(sDestination, CommandFile.Name)
                    ' After the move, the command file is reset in mode 1, so its status becomes
                    ' UnDelivered and its next send time the current time.
                    CommandFile.MoveTo(pathD)
                    'Remove lock status for new email
                    ResetMessage(pathD, 1)
                End If
                bResult = True
            End If
        Catch ex As Exception
            bResult = False
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Copies the source line by line into DestinationFile, writing sHeader just before the first
    ''' empty line, which ends the header block, and then deletes the source. For example, 'Subject:
    ''' x', '', 'body' becomes 'Subject: x', 'X-MEFilter: 1', '', 'body'. A file with no empty line
    ''' gets no header. Lines are rewritten with WriteLine, so line endings become the platform
    ''' newline. The source is deleted only after both streams are closed, and any error returns
    ''' False.
    ''' </summary>
    Public Function MoveWithHeader(SourceFile As IO.FileInfo, DestinationFile As IO.FileInfo, ByVal sHeader As String) As Boolean
        Dim bResult As Boolean = False
        Try
            Using sr As New IO.StreamReader(SourceFile.OpenRead), _
                  sw As New IO.StreamWriter(DestinationFile.Open(IO.FileMode.Create))
                Dim InHeader As Boolean = True
                Do While Not sr.EndOfStream
                    Dim sLine As String = sr.ReadLine
                    If Len(sLine) = 0 And InHeader Then
                        ' Write header prior to body
                        sw.WriteLine(sHeader)
                        sw.WriteLine(sLine)
                        InHeader = False
                    Else
                        sw.WriteLine(sLine)
                    End If
                Loop
            End Using
            SourceFile.Delete()
            bResult = True
        Catch ex As Exception
            bResult = False
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Offers the file under its own name with a .txt extension, so 'auth.tab' is suggested as
    ''' 'auth.txt'. The file is copied to the chosen path, overwriting any existing file; cancelling
    ''' does nothing.
    ''' </summary>
    Public Sub ExportTabFile(ByVal FilePath As String)
        Dim dialog As SaveFileDialog = New SaveFileDialog()
        dialog.FileName = System.IO.Path.GetFileNameWithoutExtension(FilePath) & ".txt"
        dialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        dialog.OverwritePrompt = True
        If (dialog.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            System.IO.File.Copy(FilePath, dialog.FileName, True)
        End If
        dialog.Dispose()
    End Sub

#Region "UTF-8 support for addresses"

    Public Function EncodeEmailAddress(ByVal sAddress As String) As String
        Dim sParts() As String = sAddress.Split("@".ToCharArray)
        Dim sMailbox As String = String.Empty
        Dim sDomain As String = String.Empty
        Dim idnMap As New IdnMapping
        If GetMMCProductVersion("") > 8 Then
            If sParts.Length >= 1 Then
                sMailbox = sParts(0)
            End If
            If sParts.Length >= 2 Then
                Try
                    sDomain = idnMap.GetAscii(sParts(1))
                Catch ex As Exception
                    sDomain = sParts(1)
                End Try
                Return sMailbox & "@" & sDomain
            Else
                Return sAddress
            End If
        Else
            Return sAddress
        End If

    End Function

    Public Function DecodeEmailAddress(ByVal sAddress As String) As String
        Dim sParts() As String = sAddress.Split("@".ToCharArray)
        Dim sMailbox As String = String.Empty
        Dim sDomain As String = String.Empty
        Dim idnMap As New IdnMapping
        If GetMMCProductVersion("") > 8 Then
            If sParts.Length >= 1 Then
                sMailbox = sParts(0)
            End If
            If sParts.Length >= 2 Then
                Try
                    sDomain = idnMap.GetUnicode(sParts(1))
                    Return sMailbox & "@" & sDomain
                Catch ex As Exception
                    Return sMailbox & "@" & sParts(1)
                End Try
            Else
                Return sAddress
            End If
        Else
            Return sAddress
        End If

    End Function

#End Region

#Region "RPC Server communication"

    ''' <summary>
    ''' Shows the message through the MMC console rather than MessageBox.Show, so MMC owns and
    ''' parents the dialog. Returns the button the user chose.
    ''' </summary>
    Public Function ShowMessageboxForConsole(oSnapin As Microsoft.ManagementConsole.Advanced.Console, _
                                             ByVal sText As String, ByVal sCaption As String, _
                                             ByVal oButtons As MessageBoxButtons, ByVal oIcon As MessageBoxIcon) As DialogResult

        Dim messageBoxParam As New Microsoft.ManagementConsole.Advanced.MessageBoxParameters
        messageBoxParam.Text = sText
        messageBoxParam.Caption = sCaption
        messageBoxParam.Buttons = oButtons
        messageBoxParam.Icon = oIcon
        Return oSnapin.ShowDialog(messageBoxParam)

    End Function

    ''' <summary>
    ''' Same as ShowMessageboxForConsole, but the dialog is shown through the property page's parent
    ''' sheet.
    ''' </summary>
    Public Function ShowMessageboxForPropertyPage(oPage As GenericPropertyPage, _
                                             ByVal sText As String, ByVal sCaption As String, _
                                             ByVal oButtons As MessageBoxButtons, ByVal oIcon As MessageBoxIcon) As DialogResult

        Dim messageBoxParam As New Microsoft.ManagementConsole.Advanced.MessageBoxParameters
        messageBoxParam.Text = sText
        messageBoxParam.Caption = sCaption
        messageBoxParam.Buttons = oButtons
        messageBoxParam.Icon = oIcon
        Return oPage.ParentSheet.ShowDialog(messageBoxParam)

    End Function

#End Region


End Module
