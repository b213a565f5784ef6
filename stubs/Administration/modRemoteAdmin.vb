' Stand-in for the mail server's administration library (CylaTia.Administration): modRemoteAdmin,
' the library's record of the server being administered.
Namespace CylaTia.Administration

    Public Module modRemoteAdmin

        ''' <summary>
        ''' The connected server: "" for the local machine, otherwise its name or address. The console
        ''' sets it when it signs in to a server.
        ''' </summary>
        Public gHost As String = ""

    End Module

End Namespace
