' Base for the snap-in's scope nodes. It sets a shared help topic and works out which host to
' manage by walking up through the parent nodes.
Imports Microsoft.ManagementConsole

Public MustInherit Class ScopeNodeBase
    Inherits ScopeNode

    Public Sub New(ByVal hideExpandIcon As Boolean)
        MyBase.New(hideExpandIcon)
        HelpTopic = "mehelp.chm::/cylatia.htm"
    End Sub

    Public Sub New()
        Me.New(False)
    End Sub

    ''' <summary>
    ''' Returns the nearest ScopeNodeBase parent's answer, recursively, and falls back to the global
    ''' host at the top. ServerNode overrides this, so every node below a server uses that server's
    ''' address.
    ''' </summary>
    Public Overridable ReadOnly Property HostAddress() As String
        Get
            Dim host As String = gHost
            If Parent IsNot Nothing AndAlso GetType(ScopeNodeBase).IsAssignableFrom(Parent.GetType()) Then
                Dim parentNode As ScopeNodeBase = CType(Parent, ScopeNodeBase)
                host = parentNode.HostAddress
            End If
            Return host
        End Get
    End Property

End Class
