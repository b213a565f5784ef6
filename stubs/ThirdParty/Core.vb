' Stand-in for ARPDev.Core: the status codes of a remote administration session and the criteria enums
' the filter dialogs use.
Namespace ARPDev.Core

    Public Class Constants

        ''' <summary>Result of a remote administration session's Authenticate.</summary>
        Public Enum MessageType
            STS_AUTH_SUCCESS = 0
            STS_AUTH_DENIED = 1
            STS_CONNECT_FAILURE = 2
            STS_COM_FAILURE = 3
        End Enum

    End Class

    ''' <summary>DKIM result of a criterion; the values are the indexes of the result list (Fail, Pass, Indeterminate).</summary>
    Public Enum CriteriaReputationEnum
        Fail = 0
        Pass = 1
        Indeterminate = 2
    End Enum

    ''' <summary>Result of Criteria.EditCriteria, which other callers compare with 1 for success.</summary>
    Public Enum ProvisionError
        ResultOK = 1
    End Enum

End Namespace
