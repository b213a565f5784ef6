' Stand-in for the mail server's administration library (CylaTia.Administration): Options, the
' older option calls keyed by host, option type, key and name, and modEnum with their types. They
' read and write the same option files as SystemOption.
Namespace CylaTia.Administration

    Public Class Options

        ''' <summary>
        ''' Reads option name of key (option type 0 system section, 1/optMaster postoffice,
        ''' 2/optMailbox "postoffice/mailbox") into value. True when the option is stored; value is
        ''' left as it was otherwise.
        ''' </summary>
        Public Shared Function GetOption(ByVal host As String, ByVal optionType As Integer, ByVal key As String, ByVal name As String, ByRef value As String) As Boolean
            Dim sValue As String = Nothing
            If OptionStore.TryRead(host, optionType, key, name, sValue) Then
                value = sValue
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Stores option name of key. Returns 1 when stored, 0 when not.
        ''' </summary>
        Public Shared Function SetOption(ByVal host As String, ByVal optionType As Integer, ByVal key As String, ByVal name As String, ByVal value As String) As Integer
            Return If(OptionStore.Write(host, optionType, key, name, value), 1, 0)
        End Function

    End Class

    Public Module modEnum

        ''' <summary>
        ''' Option types of the Options calls, equal to the SystemOption scopes.
        ''' </summary>
        Public Enum OptionType
            optMaster = 1
            optMailbox = 2
        End Enum

    End Module

End Namespace
