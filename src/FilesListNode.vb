' Defines a configurable list-view scope node that shows files from a folder through a
' FilesListView form view. Most of its members are stored flags and icon indices with public
' setters. The only behaviour here is the optional Send All Now action. That action works through
' the FilesListView property, which is Nothing until something assigns it, so sending does nothing
' before then.
Imports System.IO
Imports CylaTia.Administration
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration.Console.BrateTecSnapIn

Public Class FilesListNode
    Inherits ListViewScopeNode
    Private _LogFolder As DirectoryInfo = Nothing
    Private _FilePattern As String = Nothing
    ''' <summary>
    ''' Icon indices default to 0 and the file type to Log. Of the column flags, only the status
    ''' column is on by default, and deletion is allowed by default.
    ''' </summary>
    Private _FilesIconIndex As Integer = 0
    Private _FilesWithFailuresIconIndex As Integer = 0
    Private _FileType As FilesListType = FilesListType.Log
    Private _SendSupport As Boolean = False
    Private _ShowFailureInformation As Boolean = False
    Private _ShowDestinationColumn As Boolean = False
    Private _ShowSenderColumn As Boolean = False
    Private _ShowRecipientColumn As Boolean = False
    Private _ShowStatusColumn As Boolean = True
    ''' <summary>
    ''' Created once per node, so SendSupport can add and later remove this very same instance from
    ''' the actions pane.
    ''' </summary>
    Private SendAllNowAction As New Action("Send All Now", _
                                    "Set all messages in this queue for immediate send.", _
                                    -1, _
                                    "SendAllNow")
    Private _DeletionEnabled As Boolean = True
    Private _CylaTiaServerConnectionRequired As Boolean = False
    ''' <summary>
    ''' Stays Nothing until assigned through the FilesListView property, and PerformAction checks
    ''' for that.
    ''' </summary>
    Private _FilesListView As FilesListView = Nothing

    Public Sub New(ByVal Name As String, ByVal LogFolder As DirectoryInfo, ByVal FilePattern As String, Optional ByVal hideExpandIcon As Boolean = False)
        MyBase.New(hideExpandIcon)

        ' Errors are reported and swallowed, so a failure part-way through leaves a node that may
        ' lack its view description.
        Try

            DisplayName = Name
            Me.LogFolder = LogFolder
            Me.FilePattern = FilePattern

            Dim vwd As New FormViewDescription()

            vwd.DisplayName = "Files List"
            vwd.ViewType = GetType(FilesListView)
            vwd.ControlType = GetType(MmcDoubleClickListViewControl)
            ViewDescriptions.Add(vwd)


        Catch ex As Exception
            ReportSnapInException(ex, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' LogFolder and FilePattern are stored exactly as passed to the constructor, including
    ''' Nothing.
    ''' </summary>
    Public Property LogFolder() As DirectoryInfo
        Get
            Return _LogFolder
        End Get

        Set(ByVal Value As DirectoryInfo)
            _LogFolder = Value
        End Set

    End Property

    Public Property FilePattern() As String
        Get
            Return _FilePattern
        End Get

        Set(ByVal Value As String)
            _FilePattern = Value
        End Set
    End Property

    Public Property FilesIconIndex() As Integer
        Get
            Return _FilesIconIndex
        End Get

        Set(ByVal Value As Integer)
            _FilesIconIndex = Value
        End Set
    End Property

    Public Property FilesWithFailuresIconIndex() As Integer
        Get
            Return _FilesWithFailuresIconIndex
        End Get

        Set(ByVal Value As Integer)
            _FilesWithFailuresIconIndex = Value
        End Set
    End Property

    Public Property FileType() As FilesListType
        Get
            Return _FileType
        End Get

        Set(ByVal Value As FilesListType)
            _FileType = Value
        End Set
    End Property

    Public Property SendSupport() As Boolean
        Get
            Return _SendSupport
        End Get

        Set(ByVal value As Boolean)
            ' The action is changed only when the value really changes. Setting the same value
            ' twice neither adds a duplicate entry nor removes a missing one.
            If (_SendSupport) And (Not value) Then
                ' User is removing send support.  Remove the support
                ActionsPaneItems.Remove(SendAllNowAction)
            ElseIf (Not _SendSupport) And value Then
                ' We are adding.
                ActionsPaneItems.Add(SendAllNowAction)
            End If

            _SendSupport = value
        End Set
    End Property

    Public Property ShowFailureInformation() As Boolean
        Get
            Return _ShowFailureInformation
        End Get

        Set(ByVal Value As Boolean)
            _ShowFailureInformation = Value
        End Set
    End Property

    Public Property ShowDestinationColumn() As Boolean
        Get
            Return _ShowDestinationColumn
        End Get

        Set(ByVal Value As Boolean)
            _ShowDestinationColumn = Value
        End Set
    End Property

    Public Property ShowSenderColumn() As Boolean
        Get
            Return _ShowSenderColumn
        End Get

        Set(ByVal Value As Boolean)
            _ShowSenderColumn = Value
        End Set
    End Property

    Public Property ShowRecipientColumn() As Boolean
        Get
            Return _ShowRecipientColumn
        End Get

        Set(ByVal Value As Boolean)
            _ShowRecipientColumn = Value
        End Set
    End Property

    Public Property ShowStatusColumn() As Boolean
        Get
            Return _ShowStatusColumn
        End Get

        Set(ByVal Value As Boolean)
            _ShowStatusColumn = Value
        End Set
    End Property

    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)

        ' AndAlso keeps Items from being read when no view is attached. Any tag other than
        ' SendAllNow does nothing.
        If action.Tag = "SendAllNow" AndAlso Not FilesListView Is Nothing Then
            ' Send all messages in the current message queue now.
            ' Get the Source path from the node addressed.

            For Each oFile As System.IO.FileInfo In FilesListView.Items
                ' The loop variable casts each listed item to FileInfo and resets it by its full
                ' path. An item of another type would raise an InvalidCastException that this
                ' method does not catch.
                ResetMessage(oFile.FullName, 0)
            Next

        End If

    End Sub

    Public Property DeletionEnabled() As Boolean
        Get
            Return _DeletionEnabled
        End Get

        Set(ByVal Value As Boolean)
            _DeletionEnabled = Value
        End Set
    End Property

    Public Property CylaTiaServerConnectionRequired() As Boolean
        Get
            Return _CylaTiaServerConnectionRequired
        End Get

        Set(ByVal Value As Boolean)
            _CylaTiaServerConnectionRequired = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigned from outside this class; PerformAction reads it to find the files to send.
    ''' </summary>
    Public Property FilesListView() As FilesListView
        Get
            Return _FilesListView
        End Get

        Set(ByVal Value As FilesListView)
            _FilesListView = Value
        End Set
    End Property
End Class
