Imports System.Runtime.InteropServices

'* Module defines SSL certificate functions
Module modSSL

    ''' <summary>
    ''' The default certificate is stored under this key as the value "Default SSL Certificate".
    ''' </summary>
    Private Const mRegSecurityRoot = "SOFTWARE\CylaTia\CylaTia\Security"
#Region " SSL DLL Declares "

    ''' <summary>
    ''' ReturnBuffer must be preallocated by the caller. The third argument is passed the buffer
    ''' size.
    ''' </summary>
    Private Declare Ansi Function SSL_ListCertificates Lib "MESSL.DLL" (ByVal StoreType As String, ByVal ReturnBuffer As String, ByRef StoreAlg As Integer) As Integer

#End Region

#Region " Internal Functions "

    ' Sets the certificate to the value chosen if it exists
    Private Sub SetListItemByValue(ByRef oList As ComboBox, ByRef TargetValue As String)

        ' Exact, case-sensitive string match. If nothing matches, the selection is unchanged, and
        ' with duplicates the last match wins.
        For Each oObject In oList.Items
            If oObject.Equals(TargetValue) Then
                oList.SelectedItem = oObject
            End If
        Next

    End Sub

#End Region

#Region " Configuration Functions "

    Public Sub SetSSLListDefaultValue(ByRef lstCertificates As ComboBox, ByVal DefaultValue As String)

        ' Find the appropriate value in the list:
        SetListItemByValue(lstCertificates, DefaultValue)

    End Sub
    Public Sub ClearSSLCertificateList(ByRef lstCertificates As ComboBox)
        lstCertificates.Items.Clear()
    End Sub
    Public Sub AddItemToCertificateList(ByRef lstCertificates As ComboBox, ByRef ItemLabel As String)
        lstCertificates.Items.Add(ItemLabel)
    End Sub
    Public Sub ListSSLCertificates(ByRef lstCertificates As ComboBox)
        Dim iRet As String
        Dim sRet As String
        Dim lLoop As Integer
        Try
            ' Fill up the return buffer
            Dim ReturnBuffer As String
            Dim CertName As String
            Dim CertFriendlyName As String

            ' The buffer size here must match the 65536 passed below.
            ReturnBuffer = Space(65536)
            ' List all certificates attached to the server
            ' We need to now search the return string for each certificate - and its name
            iRet = SSL_ListCertificates("", ReturnBuffer, 65536)

            ' IDs are probed from 1 to 500 regardless of gaps, so a missing ID is skipped rather
            ' than ending the scan. Certificates above ID 500 are never listed.
            lLoop = 1
            Do
                ' Limit: 500 certificates - avoid possible infinite loops
                CertName = "<CERTIFICATE ID=""" & lLoop & """>"
                sRet = GetSubString(ReturnBuffer, CertName, "</CERTIFICATE>")
                If sRet <> "" Then
                    CertFriendlyName = GetSubString(sRet, "<FRIENDLY-NAME>", "</FRIENDLY-NAME>")
                    ' Add the certificate name to the list here:
                    lstCertificates.Items.Add(CertFriendlyName)
                End If

                lLoop = lLoop + 1
            Loop Until lLoop > 500

            ' Set the index to 0
            lstCertificates.SelectedIndex = 0

        Catch ex As Exception
            ' If no certificate was added, SelectedIndex = 0 throws and this entry is added
            ' instead. Inside a Catch, Err.Description carries the exception message.
            lstCertificates.Items.Add("Problem: " & Err.Description)
        End Try

    End Sub
    Public Function GetDefaultSSLCertificate() As String
        ' Returns an empty string when the value is absent.
        Return RegistryAccess.GetRegistryString(mRegSecurityRoot, "Default SSL Certificate", "", "")
    End Function
    ''' <summary>
    ''' Returns 1 whatever the registry write did.
    ''' </summary>
    Public Function SetDefaultSSLCertificate(ByRef SSLCertificateString As String) As Integer

        SetRegistryString(mRegSecurityRoot, "Default SSL Certificate", SSLCertificateString, "")

        Return 1 ' SUCCESS

    End Function
    Public Function HasDefaultSSLCertificate() As Boolean
        Dim SSLCert As String

        SSLCert = GetDefaultSSLCertificate()

        ' The label "(None)" counts as having no default, the same as an empty value.
        If String.IsNullOrEmpty(SSLCert) OrElse SSLCert = "(None)" Then
            Return False
        End If

        Return True
    End Function

#End Region

End Module
