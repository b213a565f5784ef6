' Shows the message filters available on a managed host in an MMC list view, with an
' enable/disable status per filter and property pages opened from the Properties verb or a
' double-click. PopulateImplementation picks filters by the host's edition and product version,
' then queues each one to AddFilter on the snap-in thread, where it becomes a row tagged with its
' MessageFilter object. Status reads and writes, the display name and property-page creation all
' cast that tag back and delegate to it. Each filter keeps the host address and this list view,
' and passes both to its property pages, with the host in a dictionary under the key "host".
Imports CylaTia.Administration
Imports Microsoft.ManagementConsole

Public Class MessageFilterListView
    Inherits MmcDoubleClickListView

    Public Sub New()
        ItemStatusControlEnabled = True
        ' Enabled and disabled rows get distinct icons, looked up by name from the snap-in class.
        EnabledIconIndex = BrateTecSnapIn.GetIconIndex("Filter")
        DisabledIconIndex = BrateTecSnapIn.GetIconIndex("FilterDisabled")

        PropertiesVerbEnabled = True
        ' Double-clicking a row opens the same property pages as the Properties verb, built in
        ' OnAddPropertyPages.
        DoubleClickOpensProperties = True
    End Sub

    Protected Overloads Overrides Sub OnInitialize(ByVal status As AsyncStatus)
        MyBase.OnInitialize(status)

        ' Column 0 holds the display name and column 1 the status, matching the value order in
        ' AddFilter and its Sort on column 0.
        AddColumn("Description", 300, False, HorizontalAlignment.Left)
        AddColumn("Status", 200, True, HorizontalAlignment.Left)

        PopulateAsynchronously(status)
    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Dim nodes As ArrayList = SelectedItems
        ' Pages belong to a single filter, so with no row or several rows selected no pages are
        ' added.
        If nodes.Count <> 1 Then Exit Sub

        ' Fetch the MessageFilter for this Item
        Dim messageFilter As MessageFilter = CType(nodes.Item(0), MessageFilter)
        messageFilter.OnAddPropertyPages(propertyPageCollection)
    End Sub

    Protected Overrides Function GetItemStatus(ByVal Item As Object) As ItemStatus
        Dim Filter As MessageFilter = CType(Item, MessageFilter)
        Return CType(IIf(Filter.Enabled, ItemStatus.Enabled, ItemStatus.Disabled), ItemStatus)
    End Function

    Protected Overrides Function SetItemStatus(ByVal Item As Object, ByVal Enabled As ItemStatus) As ItemStatus
        Dim Filter As MessageFilter = CType(Item, MessageFilter)
        ' The first = assigns and the second compares, so only ItemStatus.Enabled turns the filter
        ' on; the parameter named Enabled is an ItemStatus, not a Boolean.
        Filter.Enabled = Enabled = ItemStatus.Enabled
        ' Reading back from the host returns what it actually holds after the write.
        Return CType(IIf(Filter.Enabled, ItemStatus.Enabled, ItemStatus.Disabled), ItemStatus)
    End Function

    Protected Overrides Function GetItemStatusScopeNodeDisplayName(ByVal Item As Object) As String
        Dim Filter As MessageFilter = CType(Item, MessageFilter)
        ' The same text serves as the row key and first column in AddFilter.
        Return Filter.DisplayName
    End Function

    Protected Overrides Sub PopulateImplementation()
        Progress.Initialise("Listing Message Filters")

        Dim Filters As New List(Of MessageFilter)

        ' Or and And here do not short-circuit, so every edition check runs against the host on
        ' each population. The Bayesian filter needs enterprise, or professional with
        ' GetProductVersion() of 2 or more; that call takes no host argument. For example, a
        ' professional host at version 1 gets the antivirus filter and the third filter but no
        ' Bayesian row.
        If IsEnterpriseInstalled(HostAddress) Or (IsProfessionalInstalled(HostAddress) And GetProductVersion() >= 2) Then
            Filters.Add(New BayesianFilter(HostAddress, Me))
        End If
        ' These two filters need only one of the two editions; a host with neither edition lists
        ' no filters at all.
        If IsEnterpriseInstalled(HostAddress) Or IsProfessionalInstalled(HostAddress) Then Filters.Add(New AntivirusFilter(HostAddress, Me))
        If IsEnterpriseInstalled(HostAddress) Or IsProfessionalInstalled(HostAddress) Then Filters.Add(New SpamAssassinFilter(HostAddress, Me))

        For Each Filter As MessageFilter In Filters
            ' Rows are created on the snap-in thread through BeginInvoke, and progress advances
            ' once per filter without waiting for the row.
            SnapIn.BeginInvoke(New AddFilterSignature(AddressOf AddFilter), Filter)
            Progress.Increment(Filter.DisplayName)
        Next

        Progress.Complete()
    End Sub

    Private Delegate Sub AddFilterSignature(ByVal Filter As MessageFilter)

    Private Sub AddFilter(ByVal Filter As MessageFilter)
        Dim Items As New List(Of Object)

        Items.Add(Filter.DisplayName)
        Items.Add(GetStatusString(CType(IIf(Filter.Enabled, ItemStatus.Enabled, ItemStatus.Disabled), ItemStatus)))

        ' Each filter's display name is a fixed, distinct string, so it serves as the row key.
        AddItem(Filter.DisplayName, Items, Filter)
        ' Re-sorting by display name after each queued addition keeps the order stable however
        ' rows arrive.
        Sort(0, SortOrder.Ascending)
    End Sub

    ''' <summary>
    ''' Base for each filter row, holding the host address and the owning list view that its
    ''' property pages receive.
    ''' </summary>
    Private MustInherit Class MessageFilter

        Public MustOverride ReadOnly Property DisplayName() As String
        Public MustOverride Property Enabled() As Boolean
        Public MustOverride Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)

        ''' <summary>
        ''' Starts empty, but the constructor always overwrites it.
        ''' </summary>
        Private _HostAddress As String = ""
        Private _ListView As MmcDoubleClickListView

        Protected ReadOnly Property HostAddress() As String
            Get
                Return _HostAddress
            End Get
        End Property

        Protected ReadOnly Property ListView() As MmcDoubleClickListView
            Get
                Return _ListView
            End Get
        End Property

        Public Sub New(ByVal HostAddress As String, ByVal ListView As MmcDoubleClickListView)
            _HostAddress = HostAddress
            _ListView = ListView
        End Sub

    End Class

    Private Class BayesianFilter
        Inherits MessageFilter

        Public Overrides ReadOnly Property DisplayName() As String
            Get
                Return "CylaTia Bayesian Filter"
            End Get
        End Property

        Public Overrides Property Enabled() As Boolean
            Get
                Return GetFilterBayesEnabled(HostAddress) = 1
            End Get
            Set(ByVal Value As Boolean)
                SetFilterBayesEnabled(IIf(Value, 1, 0), HostAddress)
            End Set
        End Property

        Public Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
            Dim param As New Dictionary(Of String, Object)
            ' Pages read the target host from the "host" entry, and both Bayesian pages share this
            ' one dictionary instance.
            param.Add("host", HostAddress)

            ' The list view is handed to each page along with the parameters.
            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgBayesian, param, ListView))
            propertyPageCollection.Add(New GenericPropertyPage("Auto-training", New ppgTraining, param, ListView))
        End Sub

        Public Sub New(ByVal HostAddress As String, ByVal ListView As MmcDoubleClickListView)
            MyBase.New(HostAddress, ListView)
        End Sub

    End Class

    Private Class AntivirusFilter
        Inherits MessageFilter

        Public Overrides ReadOnly Property DisplayName() As String
            Get
                Return "CylaTia Antivirus Filter"
            End Get
        End Property

        Public Overrides Property Enabled() As Boolean
            Get
                Return GetAVEnabled(HostAddress) = 1
            End Get
            Set(ByVal Value As Boolean)
                SetAVEnabled(IIf(Value, 1, 0), HostAddress)
            End Set
        End Property

        Public Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
            Dim param As New Dictionary(Of String, Object)
            param.Add("host", HostAddress)

            ' The antivirus filter exposes a single General page.
            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgAV, param, ListView))
        End Sub

        Public Sub New(ByVal HostAddress As String, ByVal ListView As MmcDoubleClickListView)
            MyBase.New(HostAddress, ListView)
        End Sub

    End Class

    Private Class SpamAssassinFilter
        Inherits MessageFilter

        Public Overrides ReadOnly Property DisplayName() As String
            Get
                Return "SpamAssassin"
            End Get
        End Property

        Public Overrides Property Enabled() As Boolean
            Get
                Return GetFilterSpamAssassinEnabled(HostAddress) = 1
            End Get
            Set(ByVal Value As Boolean)
                ' Writes 1 for True and 0 for False, and the getter treats only 1 as enabled.
                SetFilterSpamAssassinEnabled(IIf(Value, 1, 0), HostAddress)
            End Set
        End Property

        Public Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
            Dim param As New Dictionary(Of String, Object)
            param.Add("host", HostAddress)

            ' This filter also has only a General page, built from the same host parameter.
            propertyPageCollection.Add(New GenericPropertyPage("General", New SpamAssassinGeneral, param, ListView))
        End Sub

        Public Sub New(ByVal HostAddress As String, ByVal ListView As MmcDoubleClickListView)
            MyBase.New(HostAddress, ListView)
        End Sub

    End Class

End Class
