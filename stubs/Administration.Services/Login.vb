' Stand-in for the mail server's administration library (CylaTia.Administration): logins (AUTH.TAB) and
' two-factor options (kept among the mailbox's and postoffice's options, through SystemOption).
' AUTH.TAB in the configuration directory holds one login a line: UserName, Password, Account, Description,
' Rights, Status, LoginAttempts, LastAttempt, LastSuccessfulLogin. With an encryption key set
' (HKLM\SOFTWARE\CylaTia\CylaTia\Providers\Authentication "Encryption Key"), a password is stored as
' "ENC:" + Base64(IV + AES-256-CBC cipher text), the AES key being SHA-256 of the encryption key.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports CylaTiaAdministrationServicesStore

Namespace CylaTia.Administration

    Public Class Login
        Implements IDisposable

        ''' <summary>
        ''' How a mailbox is challenged for a second factor: the ids that ListTwoFactorAuthenticationModels
        ''' returns. Only Challenge uses the mailbox's two-factor address.
        ''' </summary>
        Public Enum TwoFactorAuthenticationModel
            Challenge = 0
            Disabled = 1
        End Enum

        Private Const AuthKey As String = "SOFTWARE\CylaTia\CylaTia\Providers\Authentication"
        Private Const EncryptedPrefix As String = "ENC:"
        Private Const Width As Integer = 9

        ' The key the server's passwords are stored with, as last loaded from the registry.
        Private Shared mSharedKey As String = Nothing

        Private mHost As String = ""
        Private mCypherKey As String = Nothing
        Private mCursor As FindCursor

        Public Property UserName As String = ""
        Public Property Password As String = ""
        Public Property Account As String = ""
        Public Property Description As String = ""
        Public Property Rights As String = ""
        Public Property Status As Integer = -1
        Public Property LoginAttempts As Integer
        Public Property LastAttempt As Long
        Public Property LastSuccessfulLogin As Long

        Public Property Host As String
            Get
                Return mHost
            End Get
            Set(ByVal value As String)
                mHost = If(value, "")
            End Set
        End Property

        ''' <summary>Binds the object to Host: a new enumeration starts with the next find-first.</summary>
        Public Sub SetHost()
            mCursor = Nothing
        End Sub

#Region "Store"

        Private Function StorePath() As String
            Return ServicesStore.ConfigPath(mHost, "AUTH.TAB")
        End Function

        Private Function Matches(ByVal row As String()) As Boolean
            Return ServicesStore.Same(UserName, row(0)) AndAlso ServicesStore.Same(Account, row(2)) AndAlso
                ServicesStore.Same(Description, row(3)) AndAlso ServicesStore.Same(Rights, row(4)) AndAlso
                ServicesStore.SameNumber(Status, row(5)) AndAlso
                (String.IsNullOrEmpty(Password) OrElse Password = DecryptPassword(row(1)))
        End Function

        Private Sub Load(ByVal row As String())
            UserName = row(0)
            Password = DecryptPassword(row(1))
            Account = row(2)
            Description = row(3)
            Rights = row(4)
            Status = CInt(ServicesStore.ToNumber(row(5)))
            LoginAttempts = CInt(ServicesStore.ToNumber(row(6)))
            LastAttempt = ServicesStore.ToNumber(row(7))
            LastSuccessfulLogin = ServicesStore.ToNumber(row(8))
        End Sub

        Private Function IndexOfUser(ByVal rows As List(Of String()), ByVal user As String) As Integer
            For i As Integer = 0 To rows.Count - 1
                If String.Equals(rows(i)(0), user, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

#End Region

#Region "Records"

        ''' <summary>Adds the login from the fields; 0 when the user name is empty or taken.</summary>
        Public Function AddLogin() As Integer
            Dim path As String = StorePath()
            If path.Length = 0 OrElse String.IsNullOrEmpty(UserName) Then Return 0
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, Width)
                If IndexOfUser(rows, UserName) >= 0 Then Return 0
                rows.Add(New String() {UserName, EncryptPassword(Password), If(Account, ""), If(Description, ""), If(Rights, ""),
                                       ServicesStore.Stored(Status, 1), CStr(LoginAttempts), CStr(LastAttempt), CStr(LastSuccessfulLogin)})
                ServicesStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        ''' <summary>Rewrites the login called userName with the values given; 1 = ok.</summary>
        Public Function EditLogin(ByVal userName As String, ByVal status As Integer, ByVal password As String, ByVal account As String,
                                  ByVal description As String, ByVal loginAttempts As Integer, ByVal lastAttempt As Long,
                                  ByVal lastSuccessfulLogin As Long, ByVal rights As String) As Integer
            Dim path As String = StorePath()
            If path.Length = 0 OrElse String.IsNullOrEmpty(userName) Then Return 0
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, Width)
                Dim index As Integer = IndexOfUser(rows, userName)
                If index < 0 Then Return 0
                rows(index) = New String() {rows(index)(0), EncryptPassword(password), If(account, ""), If(description, ""), If(rights, ""),
                                            ServicesStore.Stored(status, CInt(ServicesStore.ToNumber(rows(index)(5)))),
                                            CStr(loginAttempts), CStr(lastAttempt), CStr(lastSuccessfulLogin)}
                ServicesStore.WriteTable(path, rows)
            End SyncLock
            Return 1
        End Function

        ''' <summary>Loads the login matching the fields (UserName is needed); 1 = found.</summary>
        Public Function GetLogin() As Integer
            If String.IsNullOrEmpty(UserName) Then Return 0
            For Each row As String() In ServicesStore.ReadTable(StorePath(), Width)
                If Matches(row) Then
                    Load(row)
                    Return 1
                End If
            Next
            Return 0
        End Function

        ''' <summary>Deletes the logins matching UserName and Account ("" = any, not both: a postoffice's logins go with it).</summary>
        Public Sub RemoveLogin()
            Dim path As String = StorePath()
            If path.Length = 0 OrElse (String.IsNullOrEmpty(UserName) AndAlso String.IsNullOrEmpty(Account)) Then Return
            SyncLock ServicesStore.Gate
                Dim rows As List(Of String()) = ServicesStore.ReadTable(path, Width)
                If rows.RemoveAll(Function(row) ServicesStore.Same(UserName, row(0)) AndAlso
                                      ServicesStore.Same(Account, row(2))) > 0 Then
                    ServicesStore.WriteTable(path, rows)
                End If
            End SyncLock
        End Sub

        Public Function FindFirstLogin() As Integer
            mCursor = New FindCursor(ServicesStore.ReadTable(StorePath(), Width))
            Return FindNextLogin()
        End Function

        Public Function FindNextLogin() As Integer
            If mCursor Is Nothing Then Return 0
            Dim row As String() = mCursor.NextMatch(AddressOf Matches)
            If row Is Nothing Then Return 0
            Load(row)
            Return 1
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Only the enumeration ends; the fields stay readable (callers keep disposed copies).
            mCursor = Nothing
        End Sub

#End Region

#Region "Encryption"

        ''' <summary>The key this object reads and writes passwords with from now on.</summary>
        Public Sub UpdateCypher(ByVal key As String)
            mCypherKey = If(key, "")
        End Sub

        Private Function CypherKey() As String
            If mCypherKey IsNot Nothing Then Return mCypherKey
            If Not ServicesStore.IsLocal(mHost) Then Return ""
            If mSharedKey Is Nothing Then LoadAuthConfiguration()
            Return mSharedKey
        End Function

        ''' <summary>The key the passwords in AUTH.TAB of host are stored with ("" = clear text).</summary>
        Public Shared Function GetEncryptionKey(ByVal host As String) As String
            Return RegistryAccess.GetRegistryString(AuthKey, "Encryption Key", "", host)
        End Function

        ''' <summary>Stores a new key in the registry; False when it cannot be written.</summary>
        Public Shared Function SetEncryptionKey(ByVal newKey As String) As Boolean
            Try
                RegistryAccess.SetRegistryString(AuthKey, "Encryption Key", If(newKey, ""))
                Return GetEncryptionKey("") = If(newKey, "")
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Reads the encryption key again, for objects that were given no key of their own.</summary>
        Public Shared Sub LoadAuthConfiguration()
            mSharedKey = GetEncryptionKey("")
        End Sub

        Private Shared Function AesKey(ByVal key As String) As Byte()
            Using sha As SHA256 = SHA256.Create()
                Return sha.ComputeHash(Encoding.UTF8.GetBytes(key))
            End Using
        End Function

        Private Function EncryptPassword(ByVal plain As String) As String
            plain = If(plain, "")
            Dim key As String = CypherKey()
            If String.IsNullOrEmpty(key) OrElse plain.Length = 0 Then Return plain
            Using aes As Aes = Aes.Create()
                aes.Key = AesKey(key)
                aes.GenerateIV()
                Using encryptor As ICryptoTransform = aes.CreateEncryptor()
                    Dim data As Byte() = Encoding.UTF8.GetBytes(plain)
                    Dim cipher As Byte() = encryptor.TransformFinalBlock(data, 0, data.Length)
                    Dim all(aes.IV.Length + cipher.Length - 1) As Byte
                    aes.IV.CopyTo(all, 0)
                    cipher.CopyTo(all, aes.IV.Length)
                    Return EncryptedPrefix & Convert.ToBase64String(all)
                End Using
            End Using
        End Function

        ''' <summary>The clear text of a stored password; a password that this key cannot read stays as stored.</summary>
        Private Function DecryptPassword(ByVal stored As String) As String
            If stored Is Nothing OrElse Not stored.StartsWith(EncryptedPrefix, StringComparison.Ordinal) Then Return If(stored, "")
            Dim key As String = CypherKey()
            If String.IsNullOrEmpty(key) Then Return stored
            Try
                Dim all As Byte() = Convert.FromBase64String(stored.Substring(EncryptedPrefix.Length))
                Using aes As Aes = Aes.Create()
                    aes.Key = AesKey(key)
                    Dim iv(aes.BlockSize \ 8 - 1) As Byte
                    Array.Copy(all, iv, iv.Length)
                    aes.IV = iv
                    Using decryptor As ICryptoTransform = aes.CreateDecryptor()
                        Return Encoding.UTF8.GetString(decryptor.TransformFinalBlock(all, iv.Length, all.Length - iv.Length))
                    End Using
                End Using
            Catch ex As Exception
                Return stored
            End Try
        End Function

        ''' <summary>True when password can be stored in the encoding named (e.g. "UTF8") without loss.</summary>
        Public Shared Function IsValidPassword(ByVal password As String, ByVal encoding As String) As Boolean
            If password Is Nothing Then Return False
            Dim name As String = If(encoding, "").Trim()
            If String.Equals(name, "UTF8", StringComparison.OrdinalIgnoreCase) Then name = "utf-8"
            Try
                Dim strict As Encoding = System.Text.Encoding.GetEncoding(name, EncoderFallback.ExceptionFallback, DecoderFallback.ExceptionFallback)
                Return strict.GetString(strict.GetBytes(password)) = password
            Catch ex As ArgumentException
                Return False
            End Try
        End Function

#End Region

#Region "Two-factor authentication"

        Private Const TwoFactorKey As String = AuthKey & "\Two Factor"

        ''' <summary>
        ''' The second-factor providers the server offers, as (code, name). A provider is switched off by
        ''' HKLM\...\Providers\Authentication\Two Factor "&lt;code&gt; Enabled" = 0.
        ''' </summary>
        Public Shared Function ListTwoFactorProviders(ByVal includeDisabled As Boolean, ByVal host As String) As IEnumerable(Of KeyValuePair(Of String, String))
            Dim result As New List(Of KeyValuePair(Of String, String))
            If Not ServicesStore.IsLocal(host) Then Return result
            For Each provider As KeyValuePair(Of String, String) In New KeyValuePair(Of String, String)() {
                    New KeyValuePair(Of String, String)("TOTP", "Authenticator app (TOTP)"),
                    New KeyValuePair(Of String, String)("SMTP", "Email address"),
                    New KeyValuePair(Of String, String)("SMS", "Mobile phone (SMS)")}
                If includeDisabled OrElse RegistryAccess.GetRegistryLong(TwoFactorKey, provider.Key & " Enabled", 1, host) <> 0 Then
                    result.Add(provider)
                End If
            Next
            Return result
        End Function

        ''' <summary>The challenge models a mailbox can have, as (id, name).</summary>
        Public Shared Function ListTwoFactorAuthenticationModels(ByVal host As String) As IEnumerable(Of KeyValuePair(Of Integer, String))
            Dim result As New List(Of KeyValuePair(Of Integer, String))
            If Not ServicesStore.IsLocal(host) Then Return result
            result.Add(New KeyValuePair(Of Integer, String)(TwoFactorAuthenticationModel.Challenge, "Challenge for a second factor at login"))
            result.Add(New KeyValuePair(Of Integer, String)(TwoFactorAuthenticationModel.Disabled, "No second factor"))
            Return result
        End Function

        ''' <summary>
        ''' Two-factor authentication is offered on the server (HKLM\...\Providers\Authentication
        ''' "Two Factor Enabled", on unless 0) and, for a postoffice, switched on among its options
        ''' ("Two Factor Status" = 1).
        ''' </summary>
        Public Shared Function TwoFactorIsEnabled(ByVal postoffice As String, ByVal host As String) As Boolean
            If Not ServicesStore.IsLocal(host) Then Return False
            If RegistryAccess.GetRegistryLong(AuthKey, "Two Factor Enabled", 1, host) = 0 Then Return False
            If String.IsNullOrEmpty(postoffice) Then Return True
            Return ReadOption(SystemOption.ScopeEnum.PostOffice, postoffice, "Two Factor Status", host) = "1"
        End Function

        ''' <summary>The challenge model among a mailbox's options (Disabled when none is stored).</summary>
        Public Shared Function GetTwoFactorAuthenticationModel(ByVal mailbox As String, ByVal postoffice As String) As TwoFactorAuthenticationModel
            Dim model As Integer
            If Integer.TryParse(ReadOption(SystemOption.ScopeEnum.Mailbox, postoffice & "/" & mailbox, "TwoFactorChallenge", ""), model) AndAlso
                [Enum].IsDefined(GetType(TwoFactorAuthenticationModel), model) Then
                Return CType(model, TwoFactorAuthenticationModel)
            End If
            Return TwoFactorAuthenticationModel.Disabled
        End Function

        ''' <summary>Stores a mailbox's challenge model and second-factor address among its options.</summary>
        Public Shared Sub SetTwoFactorOptions(ByVal challenge As Integer, ByVal addressType As String, ByVal address As String,
                                              ByVal mailbox As String, ByVal postoffice As String)
            Dim query As String = postoffice & "/" & mailbox
            If Not (WriteOption(query, "TwoFactorChallenge", CStr(challenge)) AndAlso WriteOption(query, "TwoFactorAddressType", addressType) AndAlso
                    WriteOption(query, "TwoFactorAddress", address)) Then
                Throw New InvalidOperationException("The two-factor options of " & query & " could not be stored.")
            End If
        End Sub

        ''' <summary>Forgets a mailbox's remembered devices (and with resetSecret its TOTP secret).</summary>
        Public Shared Sub TwoFactor_Clear(ByVal mailbox As String, ByVal postoffice As String, ByVal resetSecret As Boolean)
            Dim query As String = postoffice & "/" & mailbox
            WriteOption(query, "TwoFactorTrustedDevices", "")
            If resetSecret Then WriteOption(query, "TwoFactorSecret", "")
        End Sub

        Private Shared Function ReadOption(ByVal scope As Integer, ByVal query As String, ByVal name As String, ByVal host As String) As String
            Using options As New SystemOption
                options.Host = If(host, "")
                options.SetHost()
                options.Scope = scope
                options.Query = query
                options.ValueName = name
                If options.GetOption() <> SystemOption.enmReturnCodes.OK Then Return ""
                Return options.Value
            End Using
        End Function

        ''' <summary>Sets a mailbox option of the local server; False when it cannot be stored.</summary>
        Private Shared Function WriteOption(ByVal query As String, ByVal name As String, ByVal value As String) As Boolean
            Using options As New SystemOption
                options.Host = ""
                options.SetHost()
                options.Scope = SystemOption.ScopeEnum.Mailbox
                options.Query = query
                options.ValueName = name
                options.Value = If(value, "")
                Return options.SetOption() = SystemOption.enmReturnCodes.OK
            End Using
        End Function

#End Region

    End Class

End Namespace
