' Resolves a host name to a dotted address string, returning the input unchanged when
' TCPIsIPAddress already accepts it. The pointer from modSockets.gethostbyname is marshalled into
' HOSTENT, and the first entry of its address list is dereferenced with RtlMoveMemory. Then
' hLength bytes are copied out and joined with dots.
Imports System.Runtime.InteropServices
Imports CylaTia.Administration.Console.modTCP

Module modDNS

    ''' <summary>
    ''' Pointer fields are held as 32-bit Integers, so this layout assumes 32-bit pointers.
    ''' </summary>
    Private Structure HOSTENT
        Dim hName As Integer
        Dim hAliases As Integer
        Dim hAddrType As Short
        Dim hLength As Short
        Dim hAddrList As Integer
    End Structure

    ''' <summary>
    ''' The ByRef destination lets the bytes read from hpvSource land directly in an Integer
    ''' variable.
    ''' </summary>
    Private Declare Sub RtlMoveMemory Lib "KERNEL32" (ByRef hpvDest As Integer, ByVal hpvSource As Integer, ByVal cbCopy As Integer)

    Public Function DNSGetHostIPAddress(ByVal HostName As String) As String
        Dim lpHostAddress As Integer
        Dim lpHost As HOSTENT
        Dim lpHostPtr As IntPtr
        Dim dwIPAddr As Integer
        Dim tmpIPAddr() As Byte
        Dim i As Integer
        Dim retIP As String = ""
        ' Errors from any step below are skipped rather than raised, so the caller never sees an
        ' exception from a failed lookup.
        On Error Resume Next
        'If the string that was passed is already an IP address, then no need to look it up
        If TCPIsIPAddress(HostName) = True Then
            DNSGetHostIPAddress = HostName
            Exit Function
        End If

        Dim sHost As String
        sHost = New String(Chr(0), 64)
        HostName = HostName & Right(sHost, 64 - Len(HostName))
        lpHostAddress = modSockets.gethostbyname(HostName)
        lpHostPtr = New IntPtr(lpHostAddress)
        lpHost = CType(Marshal.PtrToStructure(lpHostPtr, GetType(HOSTENT)), HOSTENT)
        ' hAddrList points to a list of address pointers; copying 4 bytes fetches only the first
        ' one.
        RtlMoveMemory(dwIPAddr, lpHost.hAddrList, 4)
        ' ReDim gives indexes 0 to hLength, and the copy starts at index 1 so the loop can run 1
        ' To hLength; with hLength 4 the loop builds "a.b.c.d." from bytes 1 to 4.
        ReDim tmpIPAddr(lpHost.hLength)

        Marshal.Copy(New IntPtr(dwIPAddr), tmpIPAddr, 1, lpHost.hLength)
        For i = 1 To lpHost.hLength
            retIP = retIP & tmpIPAddr(i) & "."
        Next

        ' Drops the trailing "." that the loop appends after the last byte.
        retIP = Mid(retIP, 1, Len(retIP) - 1)
        DNSGetHostIPAddress = retIP

    End Function

End Module
