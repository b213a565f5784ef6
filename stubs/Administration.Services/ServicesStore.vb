' Stand-in for the mail server's administration library (CylaTia.Administration), part 3: the files shared by
' the login, access, filter, server and web classes. Records are tab-separated lines in files under the
' server's configuration directory (HKLM\SOFTWARE\CylaTia\CylaTia "Configuration Directory").
' In a field, "%", tab, CR and LF are written as %25, %09, %0D and %0A.
' A remote host is not to be had: every store of another host is "" and its calls fail.
Imports System.IO
Imports System.Text
Imports CylaTia.Administration

Namespace CylaTiaAdministrationServicesStore

    Friend NotInheritable Class ServicesStore
        Inherits TableStore

        ' One lock for every read-modify-write of a store file in this process.
        Friend Shared ReadOnly Gate As New Object

        Private Sub New()
        End Sub

        ''' <summary>The configuration directory of host, or "" when it has none or is remote.</summary>
        Friend Shared Function ConfigDirectory(ByVal host As String) As String
            If Not IsLocal(host) Then Return ""
            Return RegistryAccess.GetRegistryString(ServerKey, "Configuration Directory", "", "").Trim()
        End Function

        ''' <summary>A file or folder of host's configuration directory; "" when there is none.</summary>
        Friend Shared Function ConfigPath(ByVal host As String, ByVal ParamArray parts() As String) As String
            Dim path As String = ConfigDirectory(host)
            If path.Length = 0 Then Return ""
            For Each part As String In parts
                path = Child(path, part)
            Next
            Return path
        End Function

        ''' <summary>
        ''' The folder that holds the filter rules of a scope: filters\ for the server, postoffices\po\rules\
        ''' for a postoffice and postoffices\po\mailboxes\mb\rules\ for a mailbox ("" when there is none).
        ''' </summary>
        Friend Shared Function RulesDirectory(ByVal host As String, ByVal postoffice As String, ByVal mailbox As String) As String
            If Not String.IsNullOrEmpty(mailbox) Then
                If String.IsNullOrEmpty(postoffice) Then Return ""
                Return ConfigPath(host, "postoffices", postoffice, "mailboxes", mailbox, "rules")
            End If
            If Not String.IsNullOrEmpty(postoffice) Then Return ConfigPath(host, "postoffices", postoffice, "rules")
            Return ConfigPath(host, "filters")
        End Function

    End Class

End Namespace
