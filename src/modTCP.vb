Module modTCP

    ' This module minimises the duplication and is designed to wrapper the TCP 
    ' procedures. It expects to have the following modules and WIN32 API calls:
    '       modSockets          - contains the socket calls and definitions
    '       modDNS              - contains definitions relevant to Host Name resolution

    Public Function TCPIsIPAddress(ByRef gHost As String) As Boolean
        ' Determine whether the specified host Name is an IP Address or not.

        Dim lngX As Integer            ' Temp variable
        ' Empty input is rejected without calling inet_addr.
        If Len(gHost) = 0 Then
            Return False
        End If

        lngX = inet_addr(gHost)

        If lngX = SOCKET_ERROR Then
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Returns a connected socket handle or -1. WSAStartup must already have succeeded.
    ''' </summary>
    Public Function TCPConnect(ByVal HostName As String, ByRef Port As Integer) As Integer
        ' Connects to an SMTP Server and returns a socket or -1 if error
        Dim Address As ivSockAddr
        ' If socket creation fails, connect also fails, and -1 is returned.
        Dim SMTPSocket As Integer

        ' Convert the server name to an IP Address
        HostName = DNSGetHostIPAddress(HostName)

        ' ** Set up socket
        With Address
            ' Set address family to internet
            .sin_family = 2 ' AF_INET

            ' Fill in rest of sin structure with zeros (filler)
            .sin_zero = New String(vbNullChar, 8)

            ' Convert port to Network-Byte Order and copy to
            ' sin structure.
            .sin_port = htons(Port)

            ' IP address of server.
            .sin_addr = inet_addr(HostName)
        End With

        ' ** Create the socket for connecting to the server
        SMTPSocket = Socket(2, 1, 6)

        ' * Connect to the server and return the socket if OK
        System.Windows.Forms.Application.DoEvents()

        ' A blocking connect, so the form does not repaint until it finishes. DoEvents only
        ' flushes pending messages first.
        If socketconnect(SMTPSocket, Address, Len(Address)) = 0 Then
            ' The caller owns this handle and closes it with TCPDisconnect.
            TCPConnect = SMTPSocket
        Else
            closesocket(SMTPSocket)
            TCPConnect = -1
        End If
    End Function

    ''' <summary>
    ''' Returns closesocket's result: 0 on success, SOCKET_ERROR otherwise.
    ''' </summary>
    Public Function TCPDisconnect(ByRef SMTPSocket As Integer) As Integer
        ' Disconnect from an SMTP Server and close out the socket
        TCPDisconnect = closesocket(SMTPSocket)
    End Function
End Module
