''' <summary>
''' Reads local registry values to report whether remote administration is on and whether a local
''' server is registered.
''' </summary>
Module modRemoteAdmin


    Public gAuthenticated As Boolean
    Public gPort As Integer


    Public Const gcForceDefaultHost = True
    Public gHost As String = ""

    Public Function RemoteAdminEnabled() As Integer

        ' True becomes -1 in the Integer result.
        RemoteAdminEnabled = If(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Administration", "Remote Administration Enabled", 0, "") = 1, True, False)


    End Function

    Public Function LocalServerFound() As Integer

        LocalServerFound = If(RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Registration", "Product Code", 0, "") >= 100, True, False)


    End Function
End Module
