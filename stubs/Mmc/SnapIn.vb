' Stand-in for the MMC 3.0 managed API (Microsoft.ManagementConsole): the snap-in base, its attributes, image lists and installer.
Imports System.Drawing
Imports System.Reflection
Imports System.Runtime.ExceptionServices

Namespace Microsoft.ManagementConsole

    ''' <summary>
    ''' Base of a snap-in. The host creates the subclass, then calls OnInitialize; nodes and views reach
    ''' the console and the window's thread through it.
    ''' </summary>
    Public MustInherit Class SnapIn

        Private _RootNode As ScopeNode
        Private ReadOnly _SmallImages As New SnapInImageList
        Private ReadOnly _LargeImages As New SnapInImageList
        Private ReadOnly _Console As Advanced.Console
        Private ReadOnly PendingCalls As New List(Of KeyValuePair(Of [Delegate], Object()))
        Private _Window As MmcHost.ConsoleWindow

        Public Sub New()
            _Console = New Advanced.Console(Me)
        End Sub

        ''' <summary>Called by the host once its console window exists.</summary>
        Protected Friend Overridable Sub OnInitialize()
        End Sub

        Public Property RootNode As ScopeNode
            Get
                Return _RootNode
            End Get
            Set(value As ScopeNode)
                If _RootNode IsNot Nothing Then _RootNode.OwnerSnapIn = Nothing
                _RootNode = value
                If value IsNot Nothing Then value.OwnerSnapIn = Me
                Dim w As MmcHost.ConsoleWindow = _Window
                If w IsNot Nothing Then w.QueueRootChanged()
            End Set
        End Property

        Public ReadOnly Property SmallImages As SnapInImageList
            Get
                Return _SmallImages
            End Get
        End Property

        Public ReadOnly Property LargeImages As SnapInImageList
            Get
                Return _LargeImages
            End Get
        End Property

        Public ReadOnly Property Console As Advanced.Console
            Get
                Return _Console
            End Get
        End Property

        ''' <summary>The console window showing this snap-in (Nothing before the host made one).</summary>
        Friend Property Window As MmcHost.ConsoleWindow
            Get
                Return _Window
            End Get
            Set(value As MmcHost.ConsoleWindow)
                _Window = value
            End Set
        End Property

        ''' <summary>
        ''' Runs the delegate on the console window's thread and waits for it; runs it directly when the
        ''' caller is already on that thread or no window is up.
        ''' </summary>
        Public Function Invoke(method As [Delegate], ParamArray args As Object()) As Object
            Dim w As MmcHost.ConsoleWindow = _Window
            If w IsNot Nothing AndAlso w.IsHandleCreated AndAlso Not w.IsDisposed AndAlso w.InvokeRequired Then
                Return MmcHost.UiThread.InvokeOn(w, method, args)
            End If
            Try
                Return method.DynamicInvoke(args)
            Catch ex As TargetInvocationException When ex.InnerException IsNot Nothing
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Posts the delegate to the console window's thread. Calls made before the window has a handle
        ''' wait until it has one.
        ''' </summary>
        Public Function BeginInvoke(method As [Delegate], ParamArray args As Object()) As IAsyncResult
            Dim w As MmcHost.ConsoleWindow = _Window
            If w IsNot Nothing AndAlso w.IsHandleCreated AndAlso Not w.IsDisposed Then
                Return w.BeginInvoke(method, args)
            End If
            SyncLock PendingCalls
                PendingCalls.Add(New KeyValuePair(Of [Delegate], Object())(method, args))
            End SyncLock
            Return Nothing
        End Function

        ''' <summary>Posts the calls queued before the window had a handle.</summary>
        Friend Sub FlushPendingCalls()
            Dim calls As KeyValuePair(Of [Delegate], Object())()
            SyncLock PendingCalls
                calls = PendingCalls.ToArray()
                PendingCalls.Clear()
            End SyncLock
            For Each c As KeyValuePair(Of [Delegate], Object()) In calls
                _Window.BeginInvoke(c.Key, c.Value)
            Next
        End Sub
    End Class

    ''' <summary>The snap-in's images; one index addresses the same icon in the small and large lists.</summary>
    Public NotInheritable Class SnapInImageList
        Implements IEnumerable

        Private ReadOnly Images As New List(Of Image)

        Friend Sub New()
        End Sub

        Public Sub Add(image As Image)
            SyncLock Images
                Images.Add(image)
            End SyncLock
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                SyncLock Images
                    Return Images.Count
                End SyncLock
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Image
            Get
                SyncLock Images
                    Return Images(index)
                End SyncLock
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            SyncLock Images
                Return Images.ToArray().GetEnumerator()
            End SyncLock
        End Function
    End Class

    ''' <summary>Names the snap-in class and its registered identity; the host finds the snap-in through it.</summary>
    <AttributeUsage(AttributeTargets.Class, AllowMultiple:=False, Inherited:=False)>
    Public NotInheritable Class SnapInSettingsAttribute
        Inherits Attribute

        Private ReadOnly _Guid As String

        Public Sub New(guid As String)
            _Guid = guid
        End Sub

        Public ReadOnly Property Guid As String
            Get
                Return _Guid
            End Get
        End Property

        Public Property DisplayName As String
        Public Property Description As String
        Public Property Vendor As String
    End Class

    ''' <summary>The snap-in's help file (help is not shown by this host).</summary>
    <AttributeUsage(AttributeTargets.Class, AllowMultiple:=False, Inherited:=False)>
    Public NotInheritable Class SnapInHelpTopicAttribute
        Inherits Attribute

        Private ReadOnly _HelpTopic As String

        Public Sub New(helpTopic As String)
            _HelpTopic = helpTopic
        End Sub

        Public ReadOnly Property HelpTopic As String
            Get
                Return _HelpTopic
            End Get
        End Property

        Public Property ApplicationBaseRelative As Boolean
    End Class

    ''' <summary>A help file linked into the console's help (help is not shown by this host).</summary>
    <AttributeUsage(AttributeTargets.Class, AllowMultiple:=False, Inherited:=False)>
    Public NotInheritable Class SnapInLinkedHelpTopicAttribute
        Inherits Attribute

        Private ReadOnly _HelpTopic As String

        Public Sub New(helpTopic As String)
            _HelpTopic = helpTopic
        End Sub

        Public ReadOnly Property HelpTopic As String
            Get
                Return _HelpTopic
            End Get
        End Property

        Public Property ApplicationBaseRelative As Boolean
    End Class

    ''' <summary>
    ''' Lets InstallUtil register a snap-in. This host needs no registration, so it adds nothing to the
    ''' base installer.
    ''' </summary>
    Public Class SnapInInstaller
        Inherits System.Configuration.Install.Installer
    End Class

End Namespace
