' Stand-in for the mail server's administration library (CylaTia.Administration): SMTP and POP access
' control, blocked sender addresses, greylisting exceptions, the outbound whitelist and the IP block list.
' Access entries: SMTPACCESS.TAB / POPACCESS.TAB in the configuration directory, one entry a line:
' Account, AddressMask, Mode (the default mode the entry is an exception to), Right, Status.
' Blocked sender addresses: SMTPBLOCK.TAB there, one address a line. Greylisting exceptions and blocked
' IPs are files Connections\Greylist\Exceptions\<ip>.tab and Connections\Spam\<ip>.tab there (":" written
' "_"), as the property pages read them. The outbound whitelist is the value names of
' HKLM\SOFTWARE\CylaTia\CylaTia\Connectors\SMTP\Outbound White List, like the inbound White List.
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports CylaTiaAdministrationServicesStore

Namespace CylaTiaAdministrationServicesStore

    ''' <summary>The access entry files shared by SMTPAccess and POPAccess.</summary>
    Friend NotInheritable Class AccessStore
        Friend Const Width As Integer = 5

        Private Sub New()
        End Sub

        Friend Shared Function Matches(ByVal row As String(), ByVal account As String, ByVal mask As String, ByVal mode As Integer,
                                       ByVal right As String, ByVal status As Integer) As Boolean
            Return ServicesStore.Same(account, row(0)) AndAlso ServicesStore.Same(mask, row(1)) AndAlso
                ServicesStore.SameNumber(mode, row(2)) AndAlso ServicesStore.Same(right, row(3)) AndAlso
                ServicesStore.SameNumber(status, row(4))
        End Function

        ''' <summary>Adds an entry; 0 when the store is not to be had, the mask is empty or the entry exists.</summary>
        Friend Shared Function Add(ByVal path As String, ByVal account As String, ByVal mask As String, ByVal mode As Integer,
                                   ByVal right As String, ByVal status As Integer) As Integer
            If path.Length = 0 OrElse String.IsNullOrEmpty(mask) Then Return 0
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, Width)
                For Each row As String() In rows
                    If String.Equals(row(1), mask, StringComparison.OrdinalIgnoreCase) AndAlso row(2) = CStr(mode) AndAlso
                        String.Equals(row(3), If(right, ""), StringComparison.OrdinalIgnoreCase) Then Return 0
                Next
                rows.Add(New String() {If(account, ""), mask.Trim(), CStr(mode), If(right, ""), ServicesStore.Stored(status, 1)})
                ServicesStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        ''' <summary>Removes the entries matching the fields; 0 when none did.</summary>
        Friend Shared Function Remove(ByVal path As String, ByVal account As String, ByVal mask As String, ByVal mode As Integer,
                                      ByVal right As String, ByVal status As Integer) As Integer
            If path.Length = 0 OrElse String.IsNullOrEmpty(mask) Then Return 0
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, Width)
                If rows.RemoveAll(Function(row) Matches(row, account, mask, mode, right, status)) = 0 Then Return 0
                ServicesStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        ''' <summary>The masks stored for accessType (its right) as exceptions to defaultMode.</summary>
        Friend Shared Function List(ByVal path As String, ByVal accessType As String, ByVal defaultMode As Integer) As List(Of String)
            Dim masks As New List(Of String)
            Dim right As String = CylaTia.Administration.modConfig.GetRight(accessType)
            For Each row As String() In ServicesStore.ReadTable(path, Width)
                If row(2) = CStr(defaultMode) AndAlso String.Equals(row(3), right, StringComparison.OrdinalIgnoreCase) Then masks.Add(row(1))
            Next
            Return masks
        End Function

        ''' <summary>The file name an IP address or domain gets in a Connections folder (":" becomes "_").</summary>
        Friend Shared Function AddressFile(ByVal folder As String, ByVal address As String) As String
            If folder.Length = 0 OrElse String.IsNullOrEmpty(address) Then Return ""
            Dim name As String = address.Trim().Replace(":", "_")
            If name.Length = 0 OrElse name.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) >= 0 Then Return ""
            Return ServicesStore.Child(folder, name & ".tab")
        End Function
    End Class

End Namespace

Namespace CylaTia.Administration

    ''' <summary>The outcome of a call that failed, for a message box.</summary>
    Public Class ExtendedStatusResult
        Private mDescription As String = ""
        Private mErrorTitle As String = ""
        Private mIconType As MessageBoxIcon = MessageBoxIcon.None

        Public ReadOnly Property Description As String
            Get
                Return mDescription
            End Get
        End Property

        Public ReadOnly Property ErrorTitle As String
            Get
                Return mErrorTitle
            End Get
        End Property

        Public ReadOnly Property IconType As MessageBoxIcon
            Get
                Return mIconType
            End Get
        End Property

        Friend Sub SetResult(ByVal description As String, ByVal errorTitle As String, ByVal iconType As MessageBoxIcon)
            mDescription = description
            mErrorTitle = errorTitle
            mIconType = iconType
        End Sub
    End Class

    ''' <summary>An SMTP access entry of the SYSTEM account (SMTPACCESS.TAB) and the SMTP block and exception lists.</summary>
    Public Class SMTPAccess
        Implements IDisposable

        Private Const OutboundWhiteListKey As String = "SOFTWARE\CylaTia\CylaTia\Connectors\SMTP\Outbound White List"

        Private mHost As String = ""

        Public Property Account As String = ""
        Public Property AddressMask As String = ""
        Public Property Mode As Integer = -1
        Public Property Right As String = ""
        Public Property Status As Integer = -1

        Public Property Host As String
            Get
                Return mHost
            End Get
            Set(ByVal value As String)
                mHost = If(value, "")
            End Set
        End Property

        Public Sub SetHost()
        End Sub

        Private Shared Function StorePath(ByVal host As String) As String
            Return ServicesStore.ConfigPath(host, "SMTPACCESS.TAB")
        End Function

        Public Function AddAccess() As Integer
            Return AccessStore.Add(StorePath(mHost), Account, AddressMask, Mode, Right, Status)
        End Function

        Public Function RemoveAccess() As Integer
            Return AccessStore.Remove(StorePath(mHost), Account, AddressMask, Mode, Right, Status)
        End Function

        Public Shared Function GetAccessList(ByVal accessType As String, ByVal defaultMode As Integer, ByVal host As String) As List(Of String)
            Return AccessStore.List(StorePath(host), accessType, defaultMode)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

#Region "Blocked sender addresses"

        Private Shared Function BlockedPath(ByVal host As String) As String
            Return ServicesStore.ConfigPath(host, "SMTPBLOCK.TAB")
        End Function

        Public Shared Function GetSMTPBlockedAddressList(ByVal host As String) As List(Of String)
            Dim result As New List(Of String)
            For Each row As String() In ServicesStore.ReadTable(BlockedPath(host), 1)
                result.Add(row(0))
            Next
            Return result
        End Function

        ''' <summary>
        ''' Blocks a sender address ("user@domain", "*@domain" for a whole domain); on False, status says why.
        ''' </summary>
        Public Shared Function AddSMTPBlockedAddress(ByVal address As String, ByVal host As String, ByRef status As ExtendedStatusResult) As Boolean
            If status Is Nothing Then status = New ExtendedStatusResult()
            address = If(address, "").Trim()
            Dim path As String = BlockedPath(host)
            If path.Length = 0 Then
                status.SetResult("The blocked address list of this server cannot be reached.", "Block address", MessageBoxIcon.Error)
                Return False
            End If
            Dim at As Integer = address.IndexOf("@"c)
            If address.Length = 0 OrElse at <= 0 OrElse at <> address.LastIndexOf("@"c) OrElse at = address.Length - 1 OrElse
                address.IndexOfAny(New Char() {" "c, ","c, ";"c, "<"c, ">"c, ControlChars.Tab}) >= 0 Then
                status.SetResult("'" & address & "' is not a valid email address.", "Invalid address", MessageBoxIcon.Exclamation)
                Return False
            End If
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, 1)
                For Each row As String() In rows
                    If String.Equals(row(0), address, StringComparison.OrdinalIgnoreCase) Then
                        status.SetResult("The address " & address & " is already blocked.", "Address already blocked", MessageBoxIcon.Information)
                        Return False
                    End If
                Next
                rows.Add(New String() {address})
                ServicesStore.WriteTable(path, rows)
            End SyncLock
            Return True
        End Function

        Public Shared Sub DeleteSMTPBlockedAddress(ByVal address As String, ByVal host As String)
            Dim path As String = BlockedPath(host)
            If path.Length = 0 OrElse String.IsNullOrEmpty(address) Then Return
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, 1)
                If rows.RemoveAll(Function(row) String.Equals(row(0), address.Trim(), StringComparison.OrdinalIgnoreCase)) > 0 Then
                    ServicesStore.WriteTable(path, rows)
                End If
            End SyncLock
        End Sub

#End Region

#Region "Greylisting exceptions, outbound whitelist, IP block list"

        Private Shared Function GreylistExceptionFile(ByVal ipOrDomain As String) As String
            Return AccessStore.AddressFile(ServicesStore.ConfigPath("", "Connections", "Greylist", "Exceptions"), ipOrDomain)
        End Function

        ''' <summary>Adds an exception file that notes who added it and when.</summary>
        Public Shared Sub AddIPToGreylistExceptions(ByVal ipOrDomain As String)
            Dim path As String = GreylistExceptionFile(ipOrDomain)
            If path.Length = 0 Then Throw New ArgumentException("Not a valid IP address or domain: " & ipOrDomain)
            System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(path))
            If Not File.Exists(path) Then
                File.WriteAllText(path, String.Format("Exception for {0} added by the administrator on {1:yyyy-MM-dd HH:mm:ss}.", ipOrDomain.Trim(), Date.Now) & vbCrLf)
            End If
        End Sub

        Public Shared Sub RemoveIPFromGreylistExceptions(ByVal ipOrDomain As String)
            Dim path As String = GreylistExceptionFile(ipOrDomain)
            If path.Length > 0 AndAlso File.Exists(path) Then File.Delete(path)
        End Sub

        Public Shared Sub AddIPToOutboundWhitelist(ByVal ip As String)
            If String.IsNullOrEmpty(ip) Then Return
            Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(OutboundWhiteListKey)
                key.SetValue(ip.Trim(), 0, RegistryValueKind.DWord)
            End Using
        End Sub

        Public Shared Sub RemoveIPFromOutboundWhitelist(ByVal ip As String)
            If String.IsNullOrEmpty(ip) Then Return
            Using key As RegistryKey = Registry.LocalMachine.OpenSubKey(OutboundWhiteListKey, True)
                If key Is Nothing Then Return
                For Each name As String In key.GetValueNames()
                    If String.Equals(name, ip.Trim(), StringComparison.OrdinalIgnoreCase) Then key.DeleteValue(name, False)
                Next
            End Using
        End Sub

        ''' <summary>Lifts the server-wide block of an IP (its Connections\Spam file); 1 when it was blocked.</summary>
        Public Shared Function RemoveIPFromBlockList(ByVal ip As String) As Integer
            Try
                Dim path As String = AccessStore.AddressFile(ServicesStore.ConfigPath("", "Connections", "Spam"), ip)
                If path.Length = 0 OrElse Not File.Exists(path) Then
                    ' The pages name the file after the address as typed.
                    path = If(String.IsNullOrEmpty(ip), "", ServicesStore.Child(ServicesStore.ConfigPath("", "Connections", "Spam"), ip.Trim() & ".tab"))
                End If
                If path.Length = 0 OrElse Not File.Exists(path) Then Return 0
                File.Delete(path)
                Return 1
            Catch ex As Exception
                Return 0
            End Try
        End Function

#End Region

    End Class

    ''' <summary>A POP access entry of the SYSTEM account (POPACCESS.TAB).</summary>
    Public Class POPAccess

        Private mHost As String = ""

        Public Property Account As String = ""
        Public Property AddressMask As String = ""
        Public Property Mode As Integer = -1
        Public Property Right As String = ""
        Public Property Status As Integer = -1

        Public Property Host As String
            Get
                Return mHost
            End Get
            Set(ByVal value As String)
                mHost = If(value, "")
            End Set
        End Property

        Public Sub SetHost()
        End Sub

        Private Shared Function StorePath(ByVal host As String) As String
            Return ServicesStore.ConfigPath(host, "POPACCESS.TAB")
        End Function

        Public Function AddAccess() As Integer
            Return AccessStore.Add(StorePath(mHost), Account, AddressMask, Mode, Right, Status)
        End Function

        Public Function RemoveAccess() As Integer
            Return AccessStore.Remove(StorePath(mHost), Account, AddressMask, Mode, Right, Status)
        End Function

        Public Shared Function GetAccessList(ByVal accessType As String, ByVal defaultMode As Integer, ByVal host As String) As List(Of String)
            Return AccessStore.List(StorePath(host), accessType, defaultMode)
        End Function

    End Class

End Namespace
