' Stand-in for the mail server's configuration providers (CylaTia.Configuration.Providers) and core
' definitions (CylaTia.Core): the address masks allowed to use the administration web services, a
' registry value kept up to date, and the service status codes.
Imports System.IO
Imports Microsoft.Win32

Namespace CylaTia.Configuration.Providers

    ''' <summary>
    ''' Access-control entries of the administration web services, one line per entry in ADMINACCESS.TAB of the
    ''' configuration directory: mask, access kind, flag, scope, flag 2 (tab-separated). FindFirst/FindNext
    ''' walk the entries; GetPropertyAsString reads a column of the current one (0 = the mask).
    ''' </summary>
    Public Class AdminAccess

        Private ReadOnly Host As String
        Private Entries As List(Of String()) = Nothing
        Private Position As Integer = -1

        Public Sub New(ByVal host As String, ByVal store As Object)
            Me.Host = If(host, "")
        End Sub

        Private Function StorePath() As String
            If Administration.RegistryAccess.HostIsRemote(Host) Then Throw New InvalidOperationException("The host " & Host & " cannot be reached.")
            Return Path.Combine(ServerPaths.ConfigDirectory(), "ADMINACCESS.TAB")
        End Function

        Private Function ReadEntries() As List(Of String())
            Dim result As New List(Of String())
            Dim fileName As String = StorePath()
            If File.Exists(fileName) Then
                For Each line As String In File.ReadAllLines(fileName)
                    Dim fields() As String = line.Split(ControlChars.Tab)
                    If fields.Length >= 5 AndAlso fields(0).Length > 0 Then result.Add(fields)
                Next
            End If
            Return result
        End Function

        Private Sub WriteEntries(ByVal entries As List(Of String()))
            Dim fileName As String = StorePath()
            Directory.CreateDirectory(Path.GetDirectoryName(fileName))
            File.WriteAllLines(fileName, entries.ConvertAll(Function(f) String.Join(ControlChars.Tab, f)).ToArray())
        End Sub

        Private Shared Function Matches(ByVal fields() As String, ByVal mask As String, ByVal kind As String, ByVal flag As Integer, ByVal scope As String, ByVal flag2 As Integer) As Boolean
            Return String.Equals(fields(0), mask, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(fields(1), kind, StringComparison.OrdinalIgnoreCase) AndAlso
                fields(2) = CStr(flag) AndAlso String.Equals(fields(3), scope, StringComparison.OrdinalIgnoreCase) AndAlso fields(4) = CStr(flag2)
        End Function

        ''' <summary>Adds an entry; False for an empty mask or one already there.</summary>
        Public Function Add(ByVal mask As String, ByVal kind As String, ByVal flag As Integer, ByVal scope As String, ByVal flag2 As Integer) As Boolean
            If String.IsNullOrEmpty(mask) OrElse mask.IndexOfAny({ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}) >= 0 Then Return False
            Dim current As List(Of String()) = ReadEntries()
            If current.Exists(Function(f) Matches(f, mask, kind, flag, scope, flag2)) Then Return False
            current.Add({mask, If(kind, ""), CStr(flag), If(scope, ""), CStr(flag2)})
            WriteEntries(current)
            Return True
        End Function

        ''' <summary>Deletes the entry; False when there is none.</summary>
        Public Function Delete(ByVal mask As String, ByVal kind As String, ByVal flag As Integer, ByVal scope As String, ByVal flag2 As Integer) As Boolean
            Dim current As List(Of String()) = ReadEntries()
            If current.RemoveAll(Function(f) Matches(f, mask, kind, flag, scope, flag2)) = 0 Then Return False
            WriteEntries(current)
            Return True
        End Function

        ''' <summary>Starts a walk over the entries (filter Nothing: all, otherwise the access kind); False when there are none.</summary>
        Public Function FindFirst(ByVal filter As Object) As Boolean
            Entries = ReadEntries()
            If filter IsNot Nothing Then
                Dim kind As String = filter.ToString()
                Entries = Entries.FindAll(Function(f) String.Equals(f(1), kind, StringComparison.OrdinalIgnoreCase))
            End If
            Position = 0
            Return Entries.Count > 0
        End Function

        Public Function FindNext() As Boolean
            If Entries Is Nothing Then Return False
            Position += 1
            Return Position < Entries.Count
        End Function

        Public Function GetPropertyAsString(ByVal index As Integer, ByVal defaultValue As String) As String
            If Entries Is Nothing OrElse Position < 0 OrElse Position >= Entries.Count Then Return defaultValue
            Dim fields() As String = Entries(Position)
            If index < 0 OrElse index >= fields.Length Then Return defaultValue
            Return fields(index)
        End Function

    End Class

    Public Class Settings

        ''' <summary>
        ''' A DWORD under HKLM read again when it changes: the key is watched by comparing the value at most
        ''' once a second.
        ''' </summary>
        Public Class MonitoredRegistryValue

            Private ReadOnly KeyPath As String
            Private ReadOnly ValueName As String
            Private ReadOnly DefaultValue As Integer
            Private CachedValue As Integer
            Private ReadAt As Date = Date.MinValue

            Public Sub New(ByVal keyPath As String, ByVal valueName As String, ByVal defaultValue As Integer)
                Me.KeyPath = keyPath
                Me.ValueName = valueName
                Me.DefaultValue = defaultValue
            End Sub

            Public Function GetValue() As Integer
                If (Date.UtcNow - ReadAt).TotalSeconds >= 1 Then
                    CachedValue = Administration.RegistryAccess.GetRegistryLong(KeyPath, ValueName, DefaultValue, "")
                    ReadAt = Date.UtcNow
                End If
                Return CachedValue
            End Function

        End Class

    End Class

End Namespace

Namespace CylaTia.Core

    Public Class MEConstants

        ' Option scopes, with the values of SystemOption.Scope (1 = postoffice).
        Public Enum MEScope
            KeyPostoffice = 1
        End Enum

    End Class

    Public Class Service

        ''' <summary>Status of a service for a postoffice.</summary>
        Public Enum ServiceStatus
            Disabled = 0
            Enabled = 1
            EnabledIndividualMailboxes = 2
        End Enum

    End Class

End Namespace
