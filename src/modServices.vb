' Reads and changes the logon account of Windows services through WMI. ChangeUsernameofServices
' walks four branches of the product registry and reads each subkey's ServiceName. It hands each
' name to ChangeUsernameOfService, which runs Win32_Service's Change method with the new StartName
' and StartPassword. Names pass through EscapeWqlString before being placed inside quoted WQL
' conditions.
Imports CylaTia.Administration.ADSI
Imports System.Management
Imports System.Data.SqlTypes


Module modServices

    Public Function GetUsernameOfService(ByRef sService As String) As String

        Dim sUsername As String = String.Empty
        ' Only the first matching service's StartName is used; with no match the result stays the
        ' empty string.
        Dim objServices = ROOT.CIMV2.Win32.Service.GetInstances(String.Format("Name = ""{0}""", EscapeWqlString(sService)))
        If objServices.Count > 0 Then
            For Each objService As ROOT.CIMV2.Win32.Service In objServices
                sUsername = objService.StartName
                Exit For
            Next
        End If

        GetUsernameOfService = sUsername

    End Function

    Public Sub ChangeUsernameofServices(ByRef sUser As String, ByRef sPassword As String)

        Dim sKey As String = "Agents"
        ChangeServiceRegistryBranch(sKey, sUser, sPassword)

        sKey = "Connectors"
        ChangeServiceRegistryBranch(sKey, sUser, sPassword)
        sKey = "Providers"
        ChangeServiceRegistryBranch(sKey, sUser, sPassword)
        sKey = "Services"
        ChangeServiceRegistryBranch(sKey, sUser, sPassword)

    End Sub

    Private Sub ChangeServiceRegistryBranch(ByRef sSubKey As String, ByRef sUser As String, ByRef sPassword As String)

        Using objBaseKey As Microsoft.Win32.RegistryKey = CylaTiaRegistry.OpenKey(sSubKey, False)
            For Each sKey In objBaseKey.GetSubKeyNames()

                ' Each subkey has its own Try, so one that cannot be opened or read is skipped and
                ' the loop moves on to the next.
                Try
                    Using objChild = objBaseKey.OpenSubKey(sKey)
                    Dim objKeyValue = objChild.GetValue("ServiceName")
                    If Not objKeyValue Is Nothing Then
                        Dim sServiceName As String = objKeyValue.ToString
                        If Not String.IsNullOrEmpty(sServiceName) Then
                            ChangeUsernameOfService(sServiceName, sUser, sPassword)
                        End If
                    End If
                    objChild.Close()
                    End Using
                Catch

                End Try
            Next

            objBaseKey.Close()
        End Using

    End Sub

    Public Function ChangeUsernameOfService(ByRef sService As String, ByRef sUser As String, ByRef sPassword As String) As Boolean

        Dim bRetVal As Boolean = False

        Dim objSearcher As New ManagementObjectSearcher(String.Format("SELECT * FROM Win32_Service WHERE Name = ""{0}""", EscapeWqlString(sService)))
        Dim objCollection = objSearcher.Get()
        If objCollection.Count > 0 Then

            For Each objService As ManagementObject In objCollection

                Dim objParams = objService.GetMethodParameters("Change")
                objParams("StartName") = sUser
                objParams("StartPassword") = sPassword

                Dim objResult = objService.InvokeMethod("Change", objParams, Nothing)
                Dim returnValue As Integer = Convert.ToInt32(objResult.Properties("ReturnValue").Value)

                ' Change reports 0 on success. Only the first matching service is changed, and
                ' False is returned when none matches.
                bRetVal = (returnValue = 0)
                Exit For

            Next
        End If

        Return bRetVal

    End Function

    Private Function EscapeWqlString(ByVal sValue As String) As String
        If sValue Is Nothing Then Return sValue
        ' Backslashes are doubled before quotes are escaped, so the backslash added for a quote is
        ' not doubled again: a"b\c becomes a\"b\\c.
        Return sValue.Replace("\", "\\").Replace("""", "\""")
    End Function

End Module
