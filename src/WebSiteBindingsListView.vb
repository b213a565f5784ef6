' Provides an abstract management console list view of one web site's bindings, with the base,
' skin, postoffice and language settings for each host alongside. The subclass's SiteType picks
' the site to look up, the columns, and whether the base and skin actions appear. Populating reads
' each binding and its settings, then queues a row for it through SnapIn.BeginInvoke. The base and
' skin actions, deletion and the property page all work on the selected rows, which are
' BindingDetails objects. Three small enums for other parts of the program follow the class.
Imports CylaTia.Administration.Web.Servers

Public MustInherit Class WebSiteBindingsListView
    Inherits MmcDoubleClickListView

    ''' <summary>
    ''' One row's data; each instance is passed to AddItem as the item's tag, and the code that
    ''' reads SelectedItems casts each entry back to this type.
    ''' </summary>
    Private Class BindingDetails
        Public Property Host As String
        Public Property IPAddress As String
        Public Property Port As Integer
        Public ReadOnly Property Key() As String
            Get
                Return String.Format("{0}:{1}:{2}", Host, IPAddress, Port)
            End Get
        End Property
        Public Property Base As String
        Public Property Skin As String
        Public Property Postoffice As String
        Public Property Language As String
    End Class

    ''' <summary>
    ''' Gives the "type" value for the settings property page; any type outside the three cases
    ''' keeps the initial "webmail".
    ''' </summary>
    Public Shared Function GetTypeNameForPpgWebmailSettings(SiteType As CylaTia.Administration.Web.WebApplication.WebSiteType) As String
        Dim type As String = "webmail"

        Select Case SiteType
            Case CylaTia.Administration.Web.WebApplication.WebSiteType.WebAdmin
                type = "webadmin"
            Case CylaTia.Administration.Web.WebApplication.WebSiteType.Webmail
                type = "webmail"
            Case CylaTia.Administration.Web.WebApplication.WebSiteType.Mobile
                type = "mobilewebmail"
        End Select

        Return type
    End Function

    Protected Overrides Sub OnInitialize(status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)

        PropertiesVerbEnabled = True
        DoubleClickOpensProperties = True

        ' Or-ing keeps any verbs already enabled and adds Delete, which is what lets OnDelete run.
        SelectionData.EnabledStandardVerbs = SelectionData.EnabledStandardVerbs Or Microsoft.ManagementConsole.StandardVerbs.Delete

        ' WebAdmin sites get no base or skin actions; the tags must match the strings that
        ' OnSelectionAction tests.
        If SiteType <> CylaTia.Administration.Web.WebApplication.WebSiteType.WebAdmin Then
            SelectionData.ActionsPaneItems.Add(
                New Microsoft.ManagementConsole.Action("Select Base...", "Select base.", -1, "SelectBase"))

            SelectionData.ActionsPaneItems.Add(
                New Microsoft.ManagementConsole.Action("Select Skins...", "Select skins.", -1, "SelectSkins"))
        End If

        ' Column order must match the order in which AddBinding adds values, so the values land
        ' under the right headers.
        AddColumn("Host Name", 150, False, HorizontalAlignment.Left)
        AddColumn("IP Address", 100, False, HorizontalAlignment.Left)
        AddColumn("Port", 60, False, HorizontalAlignment.Left)
        AddColumn("Base", 100, False, HorizontalAlignment.Left)
        AddColumn("Skin", 100, False, HorizontalAlignment.Left)
        ' AddBinding skips the postoffice value under the same test, which keeps Language in its
        ' column on WebAdmin sites.
        If SiteType <> CylaTia.Administration.Web.WebApplication.WebSiteType.WebAdmin Then
            AddColumn("Postoffice", 100, False, HorizontalAlignment.Left)
        End If
        AddColumn("Language", 100, False, HorizontalAlignment.Left)

        PopulateAsynchronously(status)
    End Sub

    ''' <summary>
    ''' Applies one chosen base to every selected binding; an empty result from the dialog changes
    ''' nothing and skips the refresh.
    ''' </summary>
    Private Sub SelectBase(status As Microsoft.ManagementConsole.AsyncStatus)
        Dim sBase As String = ""
        Dim user As String = ""
        Dim password As String = ""

        sBase = Console.frmSelectBase.SelectBase(user, password)

        If Not String.IsNullOrEmpty(sBase) Then
            Dim items As ArrayList = Me.SelectedItems
            For Each item As BindingDetails In items
                ' Each host becomes a filter wrapped in colons, e.g. host "mail" gives ":mail:".
                Dim filter As String = String.Format(":{0}:", item.Host)

                Web.WebApplication.Settings.UpdateSiteBase(filter, sBase, "")
            Next

            PopulateAsynchronously(status)
        End If
    End Sub

    ''' <summary>
    ''' Nothing is written unless the dialog sets Proceed. The dialog lists base names in Text and
    ''' skins in the second column. Each selected binding takes the skin from every row whose Text
    ''' equals its Base, so if several rows match, the last one wins.
    ''' </summary>
    Private Sub SelectSkins(status As Microsoft.ManagementConsole.AsyncStatus)
        Dim frmConfigureSiteSkins As New frmConfigureSiteSkins

        frmConfigureSiteSkins.ShowDialog()

        If frmConfigureSiteSkins.Proceed Then
            Dim items As ArrayList = Me.SelectedItems
            For Each item As BindingDetails In items
                Dim filter As String = String.Format(":{0}:", item.Host)

                For Each i As ListViewItem In frmConfigureSiteSkins.lvwSkinSelect.Items
                    If item.Base = i.Text Then
                        ' A skin cell containing "use default" writes an empty skin name instead
                        ' of the cell text.
                        If i.SubItems(1).Text.Contains("use default") Then
                            Web.WebApplication.Settings.UpdateSiteSkin(filter, "", "")
                        Else
                            Web.WebApplication.Settings.UpdateSiteSkin(filter, i.SubItems(1).Text, "")
                        End If
                    End If
                Next
            Next

            PopulateAsynchronously(status)
        End If
    End Sub

    Protected Overrides Sub OnSelectionAction(action As Microsoft.ManagementConsole.Action, status As Microsoft.ManagementConsole.AsyncStatus)
        ' Tags are the strings registered in OnInitialize; any other tag is ignored.
        Select Case action.Tag
            Case "SelectBase"
                SelectBase(status)
            Case "SelectSkins"
                SelectSkins(status)
        End Select
    End Sub

    ''' <summary>
    ''' Maps the site type to the name used to find the site on the web server; any other type
    ''' throws before a lookup is tried.
    ''' </summary>
    Private ReadOnly Property SiteName() As String
        Get
            Dim websiteName As String = String.Empty

            Select Case SiteType
                Case Web.WebApplication.WebSiteType.WebAdmin
                    websiteName = "CylaTia WebAdmin"
                Case Web.WebApplication.WebSiteType.Webmail
                    websiteName = "CylaTia WebMail"
                Case Web.WebApplication.WebSiteType.Mobile
                    websiteName = "CylaTia Mobile"
                Case Else
                    Throw New Exception("Unsupported site type")
            End Select

            Return websiteName
        End Get
    End Property

    ''' <summary>
    ''' Set by each subclass; it decides the site looked up, the actions added and whether the
    ''' postoffice column is used.
    ''' </summary>
    Protected MustOverride ReadOnly Property SiteType() As Web.WebApplication.WebSiteType

    Protected Overrides Sub PopulateImplementation()
        Progress.Initialise("Querying Site Bindings", -1, "")

        Dim mgrFact As Web.Servers.IWebServerManagerFactory = Web.Servers.Site.GetWebServerManagerFactory

        ' With no factory, or no site by that name, no rows are added, but the progress is still
        ' completed.
        If Not mgrFact Is Nothing Then
            Using mgmt As IWebServerManager = mgrFact.InstantiateManager
                Dim website As IWebSite = mgmt.GetArbitrarySiteByName(SiteName)

                If Not website Is Nothing Then
                    For Each existingBinding As IBinding In website.Bindings
                        ' A binding whose details or settings throw is skipped silently; the
                        ' progress still advances for it.
                        Try
                            Dim details As New WebSiteBindingsListView.BindingDetails
                            details.Host = existingBinding.Host
                            details.IPAddress = existingBinding.IPAddress
                            details.Port = existingBinding.EndPoint.Port
                            details.Base = Web.WebApplication.Settings.GetSiteBaseName(existingBinding.Host, "")
                            details.Skin = Web.WebApplication.Settings.GetSiteSkinName(existingBinding.Host, "")
                            If SiteType <> CylaTia.Administration.Web.WebApplication.WebSiteType.WebAdmin Then
                                details.Postoffice = Web.WebApplication.Settings.GetSitePostoffice(existingBinding.Host, "")
                            End If
                            details.Language = Web.WebApplication.Settings.GetSiteLanguageName(existingBinding.Host, "")

                            ' Rows are queued to the snap-in thread through BeginInvoke without
                            ' waiting, so AddBinding runs there, not on this thread.
                            SnapIn.BeginInvoke(New Action(Of BindingDetails)(AddressOf AddBinding), details)
                        Catch ex As Exception
                        End Try

                        Progress.Increment("")
                    Next
                End If
            End Using
        End If

        Progress.Complete("")
    End Sub

    ''' <summary>
    ''' Asks for confirmation, removes the selected bindings from the site, commits once, and then
    ''' removes the rows from the view without re-reading them.
    ''' </summary>
    Protected Overrides Sub OnDelete(status As Microsoft.ManagementConsole.SyncStatus)
        MyBase.OnDelete(status)

        Dim staticStatus = New Progress(status)
        staticStatus.Initialise("Deleting Selected Bindings", "Waiting for user confirmation")

        Dim items As ArrayList = Me.SelectedItems

        Dim deleteWarning As String = "Are you sure you wish to delete the "

        ' Several items are counted, e.g. "the 3 selected bindings?"; a single item is named by
        ' the selection's DisplayName.
        If items.Count > 1 Then
            deleteWarning &= String.Format("{0} selected bindings?", items.Count)
        Else
            deleteWarning &= "'" & Me.SelectionData.DisplayName & "' binding?"
        End If

        If modMain.ShowMessageboxForConsole(Me.SnapIn.Console, deleteWarning, _
                        "Confirm Binding Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
            staticStatus.Initialise("Deleting Selected Bindings", -1, "")

            Dim mgrFact As Web.Servers.IWebServerManagerFactory = Web.Servers.Site.GetWebServerManagerFactory

            If Not mgrFact Is Nothing Then
                Using mgmt As IWebServerManager = mgrFact.InstantiateManager
                    Dim website As IWebSite = mgmt.GetArbitrarySiteByName(SiteName)

                    For Each item As BindingDetails In items
                        ' The lookup asks for the "http" protocol with the stored port, IP and
                        ' host; when no match comes back, that item is only counted in the
                        ' progress.
                        Dim existingBinding As IBinding = _
                            website.GetHttpBinding("http", item.Port, item.IPAddress, item.Host)

                        If Not existingBinding Is Nothing Then
                            website.RemoveBinding(existingBinding)
                        End If

                        staticStatus.Increment(item.Host)
                    Next

                    ' One commit after the loop saves all the removals together.
                    mgmt.CommitChanges()
                End Using
            End If

            RemoveSelectedItems()
        End If

        staticStatus.Complete("")
    End Sub

    ''' <summary>
    ''' A property page is added only when exactly one binding is selected.
    ''' </summary>
    Protected Overrides Sub OnAddPropertyPages(propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Dim items As ArrayList = Me.SelectedItems

        If items.Count = 1 Then
            Dim details As BindingDetails = DirectCast(items(0), BindingDetails)
            Dim information = New Dictionary(Of String, Object)()
            information.Add("website", String.Join(":", details.IPAddress, CStr(details.Port), details.Host))
            information.Add("type", GetTypeNameForPpgWebmailSettings(SiteType))
            information.Add("host", HostAddress)

            propertyPageCollection.Add(New GenericPropertyPage("General", New ppgWebmailSettings, information, Me, Nothing))
        End If
    End Sub

    ''' <summary>
    ''' Runs on the snap-in thread from the BeginInvoke call. It adds the row with Details as its
    ''' tag and re-sorts by host name after each addition. Any exception is swallowed, so a failed
    ''' row is simply missing.
    ''' </summary>
    Private Sub AddBinding(ByVal Details As BindingDetails)
        Try
            Dim bindingItems As New List(Of Object)
            With Details
                bindingItems.Add(.Host)
                bindingItems.Add(.IPAddress)
                bindingItems.Add(.Port)
                bindingItems.Add(.Base)
                bindingItems.Add(.Skin)
                If SiteType <> CylaTia.Administration.Web.WebApplication.WebSiteType.WebAdmin Then
                    bindingItems.Add(.Postoffice)
                End If
                bindingItems.Add(.Language)

                AddItem(.Key, BrateTecSnapIn.GetIconIndex("SiteBinding"), bindingItems, Details)
            End With

            Sort(0, SortOrder.Ascending)
        Catch ex As Exception

        End Try
    End Sub
End Class

Public Enum SMTPPluginDLLState
    None = 0
    MagicSpam = 1
    Other = 2
End Enum

Public Enum ItemStatus
    Enabled
    Disabled
    NotApplicable
End Enum

Public Enum FilesListType
    Log = 0
    Queue = 1
End Enum
