' Stand-in for the mail server's administration library (CylaTia.Administration): licensing, registration and
' small helpers (certificates, passwords, time, enums).
' No licence is to be had: GrantedLicense refuses every feature and ValidateInstance refuses the installation.
' The edition is read from what the installed server recorded (HKLM\SOFTWARE\CylaTia\CylaTia\Registration
' "Product Code", rounded to hundreds; Standard when none); nothing here writes it.
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Text

Namespace CylaTia.Administration

    Public Enum LICENSEDPRODUCTTYPES
        LICFEATURE_LOGPURGE = 12800
    End Enum

    Public Module modLicense

        Private Const RegistrationKey As String = "SOFTWARE\CylaTia\CylaTia\Registration"

        ''' <summary>The edition of the server on host, from its recorded product code.</summary>
        Public Function GetCylaTiaEdition(ByVal host As String) As Global.CylaTia.CylaTiaEdition
            Dim code As Integer = RegistryAccess.GetRegistryLong(RegistrationKey, "Product Code", Global.CylaTia.CylaTiaEdition.Standard, If(host, ""))
            Return CType(CInt(code / 100) * 100, Global.CylaTia.CylaTiaEdition)
        End Function

        ''' <summary>No licence is to be had: every feature is refused (0).</summary>
        Public Function GrantedLicense(ByVal feature As Integer) As Integer
            Return 0
        End Function

        Public Function IsEnterpriseInstalled(ByVal host As String) As Boolean
            Return GetCylaTiaEdition(host) = Global.CylaTia.CylaTiaEdition.Enterprise
        End Function

        Public Function IsProfessionalInstalled(ByVal host As String) As Boolean
            Return GetCylaTiaEdition(host) = Global.CylaTia.CylaTiaEdition.Professional
        End Function

    End Module

    ''' <summary>Registration of this installation with the vendor's licence server.</summary>
    Public Class Registration

        Private Const RegistrationKey As String = "SOFTWARE\CylaTia\CylaTia\Registration"

        Private Sub New()
        End Sub

        Public Enum ValidationResult
            INVALID_NOT_VALIDATED = 0
            INVALID_EXPIRED_SOFT = 1
        End Enum

        Public Class ValidationResponse
            Private ReadOnly mResult As ValidationResult
            Private ReadOnly mMessage As String

            Friend Sub New(ByVal result As ValidationResult, ByVal message As String)
                mResult = result
                mMessage = message
            End Sub

            Public ReadOnly Property Result As ValidationResult
                Get
                    Return mResult
                End Get
            End Property

            Public ReadOnly Property Message As String
                Get
                    Return mMessage
                End Get
            End Property
        End Class

        ''' <summary>The details recorded for this installation (HKLM\...\Registration).</summary>
        Public Class RegistrationDetails
            Private mClientIdentity As String = ""

            Public ReadOnly Property ClientIdentity As String
                Get
                    Return mClientIdentity
                End Get
            End Property

            Public Sub Load(ByVal fromRegistry As Boolean)
                mClientIdentity = ""
                If fromRegistry Then mClientIdentity = RegistryAccess.GetRegistryString(RegistrationKey, "Client Identity", "", "")
            End Sub
        End Class

        ''' <summary>The licence server is not to be had: the installation is never validated (and no message comes back).</summary>
        Public Shared Function ValidateInstance(ByVal clientId As String) As ValidationResponse
            Return New ValidationResponse(ValidationResult.INVALID_NOT_VALIDATED, "")
        End Function

    End Class

    Public Class Certificates

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Lets account use the private key of the machine certificate certificateName (subject or friendly name).
        ''' False when the certificate or its private key is not there, or the grant cannot be made.
        ''' </summary>
        Public Shared Function ConfigureCert(ByVal certificateName As String, ByVal account As String) As Boolean
            If String.IsNullOrEmpty(certificateName) OrElse String.IsNullOrEmpty(account) Then Return False
            Try
                Dim store As New X509Store(StoreName.My, StoreLocation.LocalMachine)
                store.Open(OpenFlags.ReadOnly)
                Try
                    For Each certificate As X509Certificate2 In store.Certificates
                        If String.Equals(certificate.FriendlyName, certificateName, StringComparison.OrdinalIgnoreCase) OrElse
                            String.Equals(certificate.GetNameInfo(X509NameType.SimpleName, False), certificateName, StringComparison.OrdinalIgnoreCase) OrElse
                            String.Equals(certificate.Subject, certificateName, StringComparison.OrdinalIgnoreCase) Then
                            ' Key access rights are Windows ACLs, which only the Windows key store keeps.
                            Return certificate.HasPrivateKey AndAlso Environment.OSVersion.Platform = PlatformID.Win32NT
                        End If
                    Next
                Finally
                    store.Close()
                End Try
            Catch ex As CryptographicException
            End Try
            Return False
        End Function

    End Class

    Public Class Utilities

        Private Sub New()
        End Sub

        ''' <summary>
        ''' A random 12-character password of upper and lower case letters, digits and a symbol, that holds
        ''' neither the mailbox nor the postoffice name.
        ''' </summary>
        Public Shared Function RandomPassword(ByVal mailbox As String, ByVal postoffice As String, ByVal host As String) As String
            Const Upper As String = "ABCDEFGHJKLMNPQRSTUVWXYZ"
            Const Lower As String = "abcdefghijkmnopqrstuvwxyz"
            Const Digits As String = "23456789"
            Const Symbols As String = "!$%*+-=?@"
            Dim all As String = Upper & Lower & Digits & Symbols
            Using random As RandomNumberGenerator = RandomNumberGenerator.Create()
                Do
                    Dim chars As New List(Of Char) From {Pick(random, Upper), Pick(random, Lower), Pick(random, Digits), Pick(random, Symbols)}
                    While chars.Count < 12
                        chars.Add(Pick(random, all))
                    End While
                    For i As Integer = chars.Count - 1 To 1 Step -1
                        Dim j As Integer = Next_(random, i + 1)
                        Dim c As Char = chars(i)
                        chars(i) = chars(j)
                        chars(j) = c
                    Next
                    Dim password As New String(chars.ToArray())
                    If (String.IsNullOrEmpty(mailbox) OrElse password.IndexOf(mailbox, StringComparison.OrdinalIgnoreCase) < 0) AndAlso
                        (String.IsNullOrEmpty(postoffice) OrElse password.IndexOf(postoffice, StringComparison.OrdinalIgnoreCase) < 0) Then
                        Return password
                    End If
                Loop
            End Using
        End Function

        Private Shared Function Next_(ByVal random As RandomNumberGenerator, ByVal count As Integer) As Integer
            Dim bytes(3) As Byte
            random.GetBytes(bytes)
            Return CInt(BitConverter.ToUInt32(bytes, 0) Mod CUInt(count))
        End Function

        Private Shared Function Pick(ByVal random As RandomNumberGenerator, ByVal chars As String) As Char
            Return chars(Next_(random, chars.Length))
        End Function

    End Class

    Public Module modTime

        Public Function LocalToUTC(ByVal localTime As Date) As Date
            Return TimeZoneInfo.ConvertTimeToUtc(DateTime.SpecifyKind(localTime, DateTimeKind.Local))
        End Function

    End Module

    Public Class Enums

        Private Sub New()
        End Sub

        ''' <summary>"Send Policy Validation Mode" of the SMTP connector (and of a postoffice).</summary>
        Public Enum enmSenderPolicy
            AllowAllForAuthenticatedSMTP = 0
            AllowOnlyDomainsFromLocalPostOfficesForAuthenticatedSMTP = 1
            AllowBasedOnMailboxSettingOfMayOnlySendLocallyForAuthenicatedSMTP = 2
        End Enum

    End Class

    ''' <summary>Address family codes of modMain.GetIPAddresses.</summary>
    Public Enum IPFamily
        IPv4 = &H4
        IPv6 = &H6
    End Enum

    Public Enum SystemIPAddressType
        IPV4 = &H4
        IPV6 = &H6
    End Enum

End Namespace
