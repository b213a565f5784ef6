' Lists the maintenance agents available on a managed host in an MMC list view, lets the user
' switch each one on or off through the item status control, and opens an agent's settings form on
' double-click. PopulateImplementation decides which agents exist from the host's edition, product
' version and licence, then hands each one to AddAgent through SnapIn.BeginInvoke, where it
' becomes a row tagged with the agent object itself. Status reads, status changes and
' double-clicks cast that tag back to ManagementAgent and delegate to it. Each concrete agent
' reads and writes its enabled flag on the host through a get/set pair, so nothing is cached
' locally.
Imports Microsoft.ManagementConsole
Imports CylaTia.Administration
Imports System.Windows.Forms

Public Class ManagementServiceView
    Inherits MmcDoubleClickListView

    Public Sub New()
        ' Enables the per-item status control, which the GetItemStatus and SetItemStatus overrides
        ' in this class answer.
        ItemStatusControlEnabled = True
    End Sub

    Protected Overrides Sub OnInitialize(ByVal status As AsyncStatus)
        MyBase.OnInitialize(status)

        ' Column order must match the value order built in AddAgent, which is status, then name,
        ' then description; the Sort call there uses index 1, the name column.
        AddColumn("Status", 100, True, HorizontalAlignment.Left)
        AddColumn("Name", 200, False, HorizontalAlignment.Left)
        AddColumn("Description", 500, False, HorizontalAlignment.Left)

        ' Columns are added before population starts, so rows arriving from AddAgent find all
        ' three columns in place.
        PopulateAsynchronously(status)
    End Sub

    Protected Overrides Sub OnItemDoubleClicked(ByVal Item As Object)
        ' The row tag is the ManagementAgent passed to AddItem in AddAgent, so the cast holds for
        ' every row this view creates.
        Dim agent As ManagementAgent = CType(Item, ManagementAgent)
        agent.Configure()
    End Sub

    Protected Overrides Function GetItemStatus(ByVal Item As Object) As ItemStatus
        Dim Agent As ManagementAgent = CType(Item, ManagementAgent)
        ' IIf returns Object, hence the CType back to ItemStatus; the flag is read from the host
        ' on every call.
        Return CType(IIf(Agent.Enabled, ItemStatus.Enabled, ItemStatus.Disabled), ItemStatus)
    End Function

    Protected Overrides Function SetItemStatus(ByVal Item As Object, ByVal Status As ItemStatus) As ItemStatus
        Dim Agent As ManagementAgent = CType(Item, ManagementAgent)
        ' The first = assigns and the second compares, so Enabled becomes True only when the
        ' requested status is ItemStatus.Enabled; any other status turns the agent off.
        Agent.Enabled = Status = ItemStatus.Enabled
        MessageBox.Show("This change requires a restart of the CylaTia Management service before it becomes active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ' Status is read back from the host after the write, so the returned value reflects what
        ' the host now reports rather than only the request.
        Return CType(IIf(Agent.Enabled, ItemStatus.Enabled, ItemStatus.Disabled), ItemStatus)
    End Function

    Protected Overrides Sub PopulateImplementation()
        Progress.Initialise("Listing Management Agents")

        Dim Agents As New List(Of ManagementAgent)

        ' Enterprise installs get the quota and mailbox agents; version 3 or later adds greylist
        ' cleanup, plus the report agent on enterprise and log archiving when the log-purge
        ' licence is granted. For example, a non-enterprise version 3 host without that licence
        ' lists only the greylist agent, and an enterprise version 2 host lists only the quota and
        ' mailbox agents.
        If IsEnterpriseInstalled(HostAddress) Then
            Agents.Add(New QuotaNotificationAgent(HostAddress))
            Agents.Add(New MailboxCleanupAgent(HostAddress))
        End If
        If GetCylaTiaProductVersion(HostAddress) >= 3 Then
            Agents.Add(New GreylistCleanupAgent(HostAddress))
            If IsEnterpriseInstalled(HostAddress) Then
                Agents.Add(New ReportAgent(HostAddress))
            End If


            ' The licence check takes no host argument, unlike the edition and version checks
            ' around it.
            If GrantedLicense(LICENSEDPRODUCTTYPES.LICFEATURE_LOGPURGE) Then
                Agents.Add(New LogArchiveAgent(HostAddress))
            End If

        End If

        For Each Agent As ManagementAgent In Agents
            ' BeginInvoke queues AddAgent on the snap-in's thread, so rows are created there
            ' rather than on the thread running this method; progress moves on without waiting for
            ' the row to appear.
            SnapIn.BeginInvoke(New AddAgentSignature(AddressOf AddAgent), Agent)
            Progress.Increment(Agent.Name)
        Next

        Progress.Complete()
    End Sub

    Private Delegate Sub AddAgentSignature(ByVal Agent As ManagementAgent)

    ''' <summary>
    ''' Builds one row for an agent, with values in the column order set in OnInitialize.
    ''' </summary>
    Private Sub AddAgent(ByVal Agent As ManagementAgent)
        Dim Items As New List(Of Object)

        ' The status text comes from the host's flag at the moment the row is built.
        Items.Add(GetStatusString(CType(IIf(Agent.Enabled, ItemStatus.Enabled, ItemStatus.Disabled), ItemStatus)))
        Items.Add(Agent.Name)
        Items.Add(Agent.Description)

        ' The agent is stored as the row tag, which every override above casts back.
        AddItem(Agent.Name, Items, Agent)

        ' Re-sorting by name after each row keeps the list ordered however the queued additions
        ' land.
        Sort(1, SortOrder.Ascending)
    End Sub


    ''' <summary>
    ''' Base for every agent row: subclasses supply fixed name and description text, a live enabled
    ''' flag and a Configure action, all bound to the host address given at construction.
    ''' </summary>
    Private MustInherit Class ManagementAgent
        Public MustOverride ReadOnly Property Name() As String
        Public MustOverride ReadOnly Property Description() As String
        Public MustOverride Property Enabled() As Boolean
        Public MustOverride Sub Configure()

        Private _HostAddress As String
        Protected ReadOnly Property HostAddress() As String
            Get
                Return _HostAddress
            End Get
        End Property

        Public Sub New(ByVal HostAddress As String)
            _HostAddress = HostAddress
        End Sub
    End Class

    ''' <summary>
    ''' Listed only on hosts at product version 3 or later.
    ''' </summary>
    Private Class GreylistCleanupAgent
        Inherits ManagementAgent

        Public Overrides ReadOnly Property Description() As String
            Get
                Return "Clean old greylist entries"
            End Get
        End Property

        Public Overrides ReadOnly Property Name() As String
            Get
                Return "Greylist Cleanup Agent"
            End Get
        End Property

        Public Overrides Property Enabled() As Boolean
            Get
                ' The host keeps the flag as an integer, and only 1 counts as enabled.
                Return GetGreylistClean(HostAddress) = 1
            End Get
            Set(ByVal Value As Boolean)
                ' Writes 1 for True and 0 for False.
                SetGreylistClean(IIf(Value, 1, 0), HostAddress)
            End Set
        End Property

        Public Overrides Sub Configure()
            ' Opens the settings form for this host; the row's status column is not refreshed from
            ' here.
            frmServerGreylistClean.FormLoad(HostAddress)
        End Sub

        Public Sub New(ByVal HostAddress As String)
            MyBase.New(HostAddress)
        End Sub

    End Class

    ''' <summary>
    ''' Added only when the log-purge licence is granted on a version 3 or later host.
    ''' </summary>
    Private Class LogArchiveAgent
        Inherits ManagementAgent

        Public Overloads Overrides ReadOnly Property Description() As String
            Get
                Return "Archives log files"
            End Get
        End Property

        Public Overrides ReadOnly Property Name() As String
            Get
                Return "Log Archive Agent"
            End Get
        End Property

        Public Overrides Property Enabled() As Boolean
            Get
                Return GetLogAgentEnabled(HostAddress) = 1
            End Get
            Set(ByVal Value As Boolean)
                SetLogAgentEnabled(IIf(Value, 1, 0), HostAddress)
            End Set
        End Property

        Public Overrides Sub Configure()
            frmLogPurgeSettings.FormLoad(HostAddress)
        End Sub

        Public Sub New(ByVal HostAddress As String)
            MyBase.New(HostAddress)
        End Sub

    End Class

    ''' <summary>
    ''' Listed on enterprise hosts at any product version.
    ''' </summary>
    Private Class MailboxCleanupAgent
        Inherits ManagementAgent

        Public Overloads Overrides ReadOnly Property Description() As String
            Get
                Return "Clean mailboxes by deleting old messages meeting specified criteria"
            End Get
        End Property

        Public Overrides ReadOnly Property Name() As String
            Get
                Return "Mailbox Cleanup Agent"
            End Get
        End Property

        Public Overrides Property Enabled() As Boolean
            Get
                Return GetMailboxClean(HostAddress) = 1
            End Get
            Set(ByVal Value As Boolean)
                SetMailboxClean(IIf(Value, 1, 0), HostAddress)
            End Set
        End Property

        Public Overrides Sub Configure()
            frmServerMailboxCleanUp.FormLoad(HostAddress)
        End Sub

        Public Sub New(ByVal HostAddress As String)
            MyBase.New(HostAddress)
        End Sub
    End Class

    ''' <summary>
    ''' Listed on enterprise hosts at any product version; its enabled state is the host's quota
    ''' management flag.
    ''' </summary>
    Private Class QuotaNotificationAgent
        Inherits ManagementAgent

        Public Overloads Overrides ReadOnly Property Description() As String
            Get
                Return "Notify mail users when their quota is near exceeded"
            End Get
        End Property

        Public Overrides ReadOnly Property Name() As String
            Get
                Return "Quota Notification Agent"
            End Get
        End Property

        Public Overrides Property Enabled() As Boolean
            Get
                Return GetQuotaManagementEnabled(HostAddress) = 1
            End Get
            Set(ByVal Value As Boolean)
                SetQuotaManagementEnabled(IIf(Value, 1, 0), HostAddress)
            End Set
        End Property

        Public Overrides Sub Configure()
            frmServerQuotaNotification.FormLoad(HostAddress)
        End Sub

        Public Sub New(ByVal HostAddress As String)
            MyBase.New(HostAddress)
        End Sub

    End Class

    ''' <summary>
    ''' Needs both an enterprise install and product version 3 or later.
    ''' </summary>
    Private Class ReportAgent
        Inherits ManagementAgent

        Public Overrides ReadOnly Property Description() As String
            Get
                Return "Produces various server reports"
            End Get
        End Property

        Public Overrides ReadOnly Property Name() As String
            Get
                Return "Report Agent"
            End Get
        End Property

        Public Overrides Property Enabled() As Boolean
            Get
                Return GetReportAgentEnabled(HostAddress) = 1
            End Get
            Set(ByVal Value As Boolean)
                SetReportAgentEnabled(IIf(Value, 1, 0), HostAddress)
            End Set
        End Property

        Public Overrides Sub Configure()
            frmServerReportAgent.FormLoad(HostAddress)
        End Sub

        Public Sub New(ByVal HostAddress As String)
            MyBase.New(HostAddress)
        End Sub

    End Class

End Class
