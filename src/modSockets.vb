''' <summary>
''' Declares the Winsock 1.1 constants, the wsock32 entry points and two structures laid out to
''' match what those calls read and write. Under the Winsock rules, WSAStartup must succeed before
''' any socket call, and WSACleanup ends that use. Socket, connect, bind, listen and accept take an
''' ivSockAddr and its byte length.
''' </summary>
Module modSockets
    ''' <summary>
    ''' Passed to WSAStartup: the low byte is the major version and the high byte the minor, so this
    ''' asks for version 1.1.
    ''' </summary>
    Public Const WS_VERSION_REQD As Short = &H101S
    Public Const IPPROTO_TCP As Short = 6
    Public Const SOCK_STREAM As Short = 1
    ''' <summary>
    ''' Command for ioctlsocket that writes into argp how many bytes are waiting to be read on the
    ''' socket.
    ''' </summary>
    Public Const FIONREAD As Integer = &H4004667FL
    Public Const AF_INET As Short = 2
    Public Const SOCKET_ERROR As Short = -1
    
    Declare Function WSAStartup Lib "wsock32" (ByVal wVersionRequired As Integer, ByRef lpWSAData As ivWSAData) As Integer
    Declare Function WSACleanup Lib "wsock32" () As Integer
    Declare Function Socket Lib "wsock32" Alias "socket" (ByVal af As Integer, ByVal s_type As Integer, ByVal Protocol As Integer) As Integer
    Declare Function closesocket Lib "wsock32" (ByVal s As Integer) As Integer
    Declare Function htons Lib "wsock32" (ByVal hostshort As Integer) As Short
    Declare Function bind Lib "wsock32" (ByVal s As Integer, ByRef addr As ivSockAddr, ByVal namelen As Integer) As Integer
    Declare Function inet_addr Lib "wsock32" (ByVal cp As String) As Integer
    Declare Function socketconnect Lib "wsock32" Alias "connect" (ByVal s As Integer, ByRef addr As ivSockAddr, ByVal namelen As Integer) As Integer
    Declare Function ioctlsocket Lib "wsock32" (ByVal s As Integer, ByVal cmd As Integer, ByRef argp As Integer) As Short
    Declare Function recv Lib "wsock32" (ByVal s As Integer, ByRef buf As Integer, ByVal buflen As Integer, ByVal Flags As Integer) As Integer
    Declare Function send Lib "wsock32" (ByVal s As Integer, ByRef buf As Integer, ByVal buflen As Integer, ByVal Flags As Short) As Integer
    Declare Function gethostbyname Lib "wsock32" (ByVal hName As String) As Integer
    Declare Function listen Lib "wsock32" (ByVal s As Integer, ByVal backlog As Integer) As Integer
    Declare Function accept Lib "wsock32" (ByVal s As Integer, ByRef addr As ivSockAddr, ByRef addrlen As Integer) As Integer
    Private Declare Sub RtlMoveMemory Lib "KERNEL32" (ByRef hpvDest As Integer, ByVal hpvSource As Integer, ByVal cbCopy As Integer)
    Structure ivWSAData
        Dim Version As Short
        Dim HighVersion As Short
        ''' <summary>
        ''' VBFixedArray(256) means indices 0 to 256, which is 257 elements, matching SizeConst; the
        ''' two sizes must change together.
        ''' </summary>
        <VBFixedArray(256), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=257)> Dim Description() As Byte
        <VBFixedArray(128), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=129)> Dim SystemStatus() As Byte
        Dim MaxSockets As Short
        Dim MaxUDPdg As Short
        Dim pVendorInfo As Integer

        ''' <summary>
        ''' Must be called before the structure is passed to WSAStartup, so both arrays have the
        ''' lengths the marshaller expects.
        ''' </summary>
        Public Sub Initialize()
            ReDim Description(256)
            ReDim SystemStatus(128)
        End Sub

    End Structure
    Structure ivSockAddr
        Dim sin_family As Short
        ''' <summary>
        ''' Holds the port in network byte order, so fill it with htons(port), not the raw number.
        ''' </summary>
        Dim sin_port As Short
        Dim sin_addr As Integer
        ''' <summary>
        ''' Padding that must stay exactly 8 elements so the structure matches the size the address
        ''' calls expect.
        ''' </summary>
        <VBFixedString(8), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=8)> Dim sin_zero() As Char
    End Structure

End Module
