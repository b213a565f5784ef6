' Stand-in for ROOT.CIMV2.Win32 (classes generated for WMI's Win32_Share and Win32_Service): the members
' modCluster and modServices call, over System.Management. Without WMI the calls throw, as the callers expect.
Imports System.Management

Namespace ROOT.CIMV2.Win32

    ''' <summary>A Win32_Share instance.</summary>
    Public Class Share

        Private Const CLASS_NAME As String = "Win32_Share"
        Private ReadOnly moObject As ManagementObject

        ''' <summary>Scope (server\root\cimv2) of the Shared calls; Nothing is the local machine.</summary>
        Public Shared Property StaticScope As ManagementScope

        ''' <summary>
        ''' Keeps any ManagementObject it is given, unlike the generated Win32_Share class, whose
        ''' constructor checks the object's class name and throws ArgumentException when it is not
        ''' Win32_Share.
        ''' </summary>
        Public Sub New(ByVal oObject As ManagementObject)
            moObject = oObject
        End Sub

        ''' <summary>Creates a share through Win32_Share.Create; the method's ReturnValue (0 = success).</summary>
        Public Shared Function Create(ByVal Access As ManagementBaseObject, ByVal Description As String, ByVal MaximumAllowed As UInteger, ByVal Name As String, ByVal Password As String, ByVal Path As String, ByVal Type As UInteger) As UInteger
            Using oClass As New ManagementClass(If(StaticScope, New ManagementScope("root\cimv2")), New ManagementPath(CLASS_NAME), Nothing)
                Dim oParams As ManagementBaseObject = oClass.GetMethodParameters("Create")
                oParams("Access") = Access
                oParams("Description") = Description
                oParams("MaximumAllowed") = MaximumAllowed
                oParams("Name") = Name
                oParams("Password") = Password
                oParams("Path") = Path
                oParams("Type") = Type
                Dim oResult As ManagementBaseObject = oClass.InvokeMethod("Create", oParams, Nothing)
                Return Convert.ToUInt32(oResult("ReturnValue"))
            End Using
        End Function

        ''' <summary>Removes the share through Win32_Share.Delete; the method's ReturnValue.</summary>
        Public Function Delete() As UInteger
            Dim oResult As ManagementBaseObject = moObject.InvokeMethod("Delete", Nothing, Nothing)
            Return Convert.ToUInt32(oResult("ReturnValue"))
        End Function

        ''' <summary>The shares in StaticScope matching a WQL condition ("Name = ""x""").</summary>
        Public Shared Function GetInstances(ByVal condition As String) As ShareCollection
            Return New ShareCollection(Query(StaticScope, CLASS_NAME, condition))
        End Function

        Public Class ShareCollection
            Implements IEnumerable(Of Share)

            Private ReadOnly moCollection As ManagementObjectCollection

            Public Sub New(ByVal oCollection As ManagementObjectCollection)
                moCollection = oCollection
            End Sub

            Public ReadOnly Property Count As Integer
                Get
                    Return moCollection.Count
                End Get
            End Property

            Public Function GetEnumerator() As IEnumerator(Of Share) Implements IEnumerable(Of Share).GetEnumerator
                Return moCollection.Cast(Of ManagementObject)().Select(Function(o) New Share(o)).GetEnumerator()
            End Function

            Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
                Return GetEnumerator()
            End Function
        End Class

        Friend Shared Function Query(ByVal oScope As ManagementScope, ByVal sClass As String, ByVal sCondition As String) As ManagementObjectCollection
            Dim oQuery As New SelectQuery(sClass, sCondition)
            Dim oSearcher As New ManagementObjectSearcher(If(oScope, New ManagementScope("root\cimv2")), oQuery)
            Return oSearcher.Get()
        End Function

    End Class

    ''' <summary>A Win32_Service instance.</summary>
    Public Class Service

        Private Const CLASS_NAME As String = "Win32_Service"
        Private ReadOnly moObject As ManagementObject

        ''' <summary>Scope (server\root\cimv2) of the Shared calls; Nothing is the local machine.</summary>
        Public Shared Property StaticScope As ManagementScope

        ''' <summary>
        ''' Keeps any ManagementObject it is given, unlike the generated Win32_Service class, whose
        ''' constructor checks the object's class name and throws ArgumentException when it is not
        ''' Win32_Service.
        ''' </summary>
        Public Sub New(ByVal oObject As ManagementObject)
            moObject = oObject
        End Sub

        ''' <summary>Account the service logs on as.</summary>
        Public ReadOnly Property StartName As String
            Get
                Return CStr(moObject("StartName"))
            End Get
        End Property

        ''' <summary>The services in StaticScope matching a WQL condition ("Name = ""x""").</summary>
        Public Shared Function GetInstances(ByVal condition As String) As ServiceCollection
            Return New ServiceCollection(Share.Query(StaticScope, CLASS_NAME, condition))
        End Function

        Public Class ServiceCollection
            Implements IEnumerable(Of Service)

            Private ReadOnly moCollection As ManagementObjectCollection

            Public Sub New(ByVal oCollection As ManagementObjectCollection)
                moCollection = oCollection
            End Sub

            Public ReadOnly Property Count As Integer
                Get
                    Return moCollection.Count
                End Get
            End Property

            Public Function GetEnumerator() As IEnumerator(Of Service) Implements IEnumerable(Of Service).GetEnumerator
                Return moCollection.Cast(Of ManagementObject)().Select(Function(o) New Service(o)).GetEnumerator()
            End Function

            Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
                Return GetEnumerator()
            End Function
        End Class

    End Class

End Namespace
