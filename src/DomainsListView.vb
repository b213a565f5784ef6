' Lists the mail domains of one post office in an MMC list view, with an enable/disable status per
' domain, property pages and deletion. PopulateImplementation walks the domains with a reused
' Domain cursor, copies each one, and posts the copy through SnapIn.BeginInvoke to AddDomain,
' which builds the row text and re-sorts the list. Toggling a status goes through SetItemStatus,
' which writes the change with EditDomain and restores the old value if that call fails. The Smart
' host and DKIM columns exist only at product version 11 or later, and AddDomain adds their texts
' under the same check so the row texts and columns line up.
Imports System.IO
Imports Microsoft.ManagementConsole
Imports System.Windows.Forms
Imports System.Windows.Forms.ListView
Public Class DomainsListView
    Inherits MmcDoubleClickListView

#Region "ScopeNode Operations"

    Public Sub New()
        ' Status control lets each row be switched between enabled and disabled and shown with
        ' these two icons, backed by the GetItemStatus and SetItemStatus overrides below.
        ItemStatusControlEnabled = True
        EnabledIconIndex = BrateTecSnapIn.GetIconIndex("Domain")
        DisabledIconIndex = BrateTecSnapIn.GetIconIndex("DomainDisabled")

        ' We want to allow the properties verb to be enabled
        ' (it is disabled by default in MmcListView).
        PropertiesVerbEnabled = True
        DoubleClickOpensProperties = True
    End Sub

    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)

        ' Enable support for the menu and toolbar delete verb by including it in
        ' the EnableStandardVerbs property.
        Me.SelectionData.EnabledStandardVerbs = Me.SelectionData.EnabledStandardVerbs Or StandardVerbs.Delete

        AddColumn("Domain Name", 300, False, HorizontalAlignment.Left)
        ' The status column comes before the optional ones, matching the order of texts in
        ' AddDomain.
        AddColumn("Status", 100, True, HorizontalAlignment.Left)

        ' Must match the version check in AddDomain, which adds the two extra texts only under the
        ' same condition.
        If (Licensing.GetProductVersion("") >= 11) Then
            AddColumn("Smart host", 200, False, HorizontalAlignment.Left)
            AddColumn("DKIM", 200, False, HorizontalAlignment.Left)
        End If

        PopulateAsynchronously(status)
    End Sub

    Protected Overrides Function GetItemStatus(ByVal Item As Object) As ItemStatus
        ' Any nonzero Status counts as enabled: 1 gives Enabled, 0 gives Disabled.
        Dim oDomain As Domain = Item
        Return IIf(oDomain.Status <> 0, ItemStatus.Enabled, ItemStatus.Disabled)
    End Function

    Protected Overrides Function SetItemStatus(ByVal Item As Object, ByVal Status As ItemStatus) As ItemStatus
        Dim oDomain As Domain
        oDomain = Item
        Dim x As Integer
        ' The old value is kept so it can be put back if the server call fails.
        Dim nOldDomainStatus As Integer = oDomain.Status
        oDomain.Status = -1
        Dim retStatus As ItemStatus = Status

        ' NOTE: this must not use "Enable/Disable Domain" as its not enough to change the CGL file
        ' instead we must deliver a SET command
        x = CInt(IIf(Status = ItemStatus.Enabled, 1, 0))
        ' For example, if the old Status is 0, Enabled is requested and the call does not return
        ' 1, then Status goes back to 0 and Disabled is returned, so the row keeps its old state.
        If (oDomain.EditDomain(oDomain.DomainName, x, oDomain.DomainRedirectionStatus, oDomain.DomainRedirectionHosts, oDomain.AccountName) <> 1) Then
            ' An error occured. Don't store the change and set the final status to the original status
            oDomain.Status = nOldDomainStatus
            retStatus = IIf(nOldDomainStatus <> 0, ItemStatus.Enabled, ItemStatus.Disabled)
        End If

        Return retStatus
    End Function

    ''' <summary>
    ''' The domain name identifies the row's status child node; OnDelete removes that node by the
    ''' same name.
    ''' </summary>
    Protected Overrides Function GetItemStatusScopeNodeDisplayName(ByVal Item As Object) As String
        Dim oDomain As Domain = Item
        Return oDomain.DomainName
    End Function

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
        Dim oDomainEntryArray As ArrayList = SelectedItems

        ' Pages are built only for a single selected domain, and all pages share one parameter
        ' dictionary.
        If oDomainEntryArray.Count = 1 Then
            Dim oDomain As Domain = oDomainEntryArray.Item(0)

            Dim parameters As New Dictionary(Of String, Object)
            parameters.Add("postoffice", PostOfficeName)
            parameters.Add("domain", oDomain.DomainName)
            parameters.Add("host", HostAddress)

            propertyPageCollection.Add(New GenericPropertyPage("General", _
                New ppgDomain(), parameters, Me, Nothing))

            propertyPageCollection.Add(New GenericPropertyPage("Blacklist", _
            New ppgDomainBlacklist(), parameters, Me, Nothing))

            ' The restrictions page appears only when this registry value is 1.
            If (RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Connectors\SMTP", "Black List Restrictions", 0, "") = 1) Then
                propertyPageCollection.Add(New GenericPropertyPage("DomainRestrictions", _
                New ppgDomainRestrictions(), parameters, Me, Nothing))
            End If


            ' Above version 8 the DKIM page is always offered. At 8 or below it needs an
            ' enterprise or professional install on the host, and DomainKeysIsAvailable must also
            ' return true.
            If GetMMCProductVersion("") > 8 Then
                propertyPageCollection.Add(New GenericPropertyPage("DKIM (DomainKeys)", _
                New ppgDomainKeys(), parameters, Me, Nothing))
            Else
                If (IsEnterpriseInstalled(HostAddress) Or IsProfessionalInstalled(HostAddress)) And DomainKeysIsAvailable() Then
                    propertyPageCollection.Add(New GenericPropertyPage("DKIM (DomainKeys)", _
                    New ppgDomainKeys(), parameters, Me, Nothing))
                End If
            End If


            ' auto discover customisation will be performed per domain here
            If GetAutodiscoverCustomisationEnabled() Then
                propertyPageCollection.Add(New GenericPropertyPage("Autodiscover", _
                        New DomainAutoDiscoverCustomisationPage(), parameters, Me, Nothing))
            End If
        End If
    End Sub

    Protected Overloads Overrides Sub OnDelete(ByVal status As Microsoft.ManagementConsole.SyncStatus)
        MyBase.OnDelete(status)

        Dim oProgress As Progress = New Progress(status)

        oProgress.Initialise("Deleting Selected Domains", "Waiting for user confirmation")
        ' The number of users may be significant, so warn the user just in case.
        Dim oDeleteDomainEntryArray As ArrayList = SelectedItems
        Dim szMessage As String = "Are you sure you wish to delete the "

        If (oDeleteDomainEntryArray.Count > 1) Then
            szMessage = szMessage & String.Format("{0} selected domains?", oDeleteDomainEntryArray.Count)
        Else
            szMessage = szMessage & "'" & Me.SelectionData.DisplayName & "' domain?"
        End If

        ' Warns that mailbox mappings using the domain go too; the wording follows the count, so
        ' two domains end with "...these domains.".
        szMessage = szMessage & " This will remove the mappings for the mailboxes that use " & IIf(oDeleteDomainEntryArray.Count > 1, "these domains.", "this domain.")

        If (ShowMessageboxForConsole(Me.SnapIn.Console, szMessage, "Confirm Domain Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Stop) = DialogResult.Yes) Then
            oProgress.Initialise("Deleting Selected Domains", -1, "")


            ' Each domain is deleted inside its own Try, so a failure shows its message and the
            ' loop moves on; progress advances for every domain either way.
            For Each oDomainEntry As Domain In oDeleteDomainEntryArray
                Try
                    DomainDelete(oDomainEntry.AccountName, oDomainEntry.DomainName)
                    If Not Me.DynamicChildrenScopeNode Is Nothing Then
                        Me.DynamicChildrenScopeNode.RemoveStatusChildNode(oDomainEntry.DomainName)
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
                oProgress.Increment(oDomainEntry.DomainName)
            Next
            ' Rows are taken out of the list directly instead of reloading it as the directory
            ' view does.
            RemoveSelectedItems()
        End If
        oProgress.Complete("")
    End Sub

#End Region

    ''' <summary>
    ''' Enumerates with FindFirstDomain and FindNextDomain, where 1 means a domain was loaded into
    ''' oDomain; the fields are set to -1 or empty before the first call and before each later one.
    ''' </summary>
    Protected Overrides Sub PopulateImplementation()
        Me.Progress.Initialise("Loading Domains", -1, "")

        Using oDomain As New Domain()
            oDomain.Host = HostAddress
            oDomain.SetHost()
            oDomain.AccountName = PostOfficeName
            oDomain.DomainName = ""
            oDomain.Status = -1
            oDomain.DomainRedirectionStatus = -1
            oDomain.DomainRedirectionHosts = ""
            oDomain.RetainMode = -1
            oDomain.PollForMessages = -1
            oDomain.UpStreamHost = ""
            oDomain.PollInterval = -1
            oDomain.AliasMode = -1
            oDomain.AliasName = ""

            If (oDomain.FindFirstDomain() = 1) Then
                Do
                    ' Each domain is copied and posted on its own. The copy is needed because
                    ' oDomain is reset below and reused by FindNextDomain before the posted
                    ' AddDomain may run.
                    Me.SnapIn.BeginInvoke(New Action(Of Domain)(AddressOf AddDomain), CloneDomainStruct(oDomain))

                    ' Progress reads the name before the reset on the next lines; placing it after
                    ' them would show an empty name.
                    Me.Progress.Increment(oDomain.DomainName)
                    oDomain.AccountName = PostOfficeName
                    oDomain.DomainName = ""
                    oDomain.Status = -1
                    oDomain.DomainRedirectionStatus = -1
                    oDomain.DomainRedirectionHosts = ""
                    oDomain.RetainMode = -1
                    oDomain.PollForMessages = -1
                    oDomain.UpStreamHost = ""
                    oDomain.PollInterval = -1
                    oDomain.AliasMode = -1
                    oDomain.AliasName = ""
                Loop Until (oDomain.FindNextDomain() <> 1)
            End If
        End Using

        Me.Progress.Complete("")
    End Sub

    ''' <summary>
    ''' Copies the eleven enumerated fields into a new Domain, which becomes the row's data object
    ''' for status changes, property pages and deletion.
    ''' </summary>
    Private Function CloneDomainStruct(ByVal oDomain As Domain) As Domain
        Dim oNewDomain As New Domain()

            oNewDomain.AccountName = oDomain.AccountName
            oNewDomain.DomainName = oDomain.DomainName
            oNewDomain.Status = oDomain.Status
            oNewDomain.DomainRedirectionStatus = oDomain.DomainRedirectionStatus
            oNewDomain.DomainRedirectionHosts = oDomain.DomainRedirectionHosts
            oNewDomain.RetainMode = oDomain.RetainMode
            oNewDomain.PollForMessages = oDomain.PollForMessages
            oNewDomain.UpStreamHost = oDomain.UpStreamHost
            oNewDomain.PollInterval = oDomain.PollInterval
            oNewDomain.AliasMode = oDomain.AliasMode
            oNewDomain.AliasName = oDomain.AliasName

            Return oNewDomain
    End Function

    Public Sub AddDomain(ByVal oDomain As Domain)
        Dim itemText As List(Of Object) = New List(Of Object)
        ' Above version 8 the name is shown in Unicode form via IdnMapping.GetUnicode: an ACE
        ' label beginning "xn--" is converted, a plain ASCII name stays as it is, and a name
        ' IdnMapping rejects falls back to the raw text.
        If GetMMCProductVersion("") > 8 Then
            ' unicode add
            Dim htmlEncoding As New System.Globalization.IdnMapping()
            Dim unicodeHTML As String = ""
            Try
                unicodeHTML = htmlEncoding.GetUnicode(oDomain.DomainName)
            Catch Ex As Exception
                unicodeHTML = oDomain.DomainName
            End Try

            itemText.Add(unicodeHTML)
        Else

            itemText.Add(oDomain.DomainName)
        End If

        ' The status text uses the same nonzero test as GetItemStatus.
        itemText.Add(GetStatusString(ItemStatusFromEnabledState(oDomain.Status <> 0)))
        If Licensing.GetProductVersion("") >= 11 Then
            Dim routing As String = ""
            ' The smart host column shows the redirection hosts only when the redirection status
            ' is 1 and hosts are set; otherwise it is blank.
            If oDomain.DomainRedirectionStatus = 1 AndAlso Not String.IsNullOrEmpty(oDomain.DomainRedirectionHosts) Then
                routing = oDomain.DomainRedirectionHosts
            End If
            itemText.Add(routing)


            ' DKIM
            Dim dkimValue As String = ""

            Dim hValueTable As Long = 0
            ' DKIM state is read per domain from a config file named "DKIM-" plus the domain plus
            ' ".SYS", e.g. "DKIM-example.com.SYS", and the handle comes back in hValueTable.
            Dim lRet As Long = ValueTable.ValueTable_OpenConfigFile("DKIM-" & oDomain.DomainName & ".SYS", hValueTable)

            If lRet <> 1 Then
                ' A domain whose file cannot be opened is listed with DKIM shown as "Disabled".
                itemText.Add("Disabled")
            Else
                ' Selects the row whose TYPE is Options and reads its SIGN value; only "1" shows
                ' Signing, and any other value or a missing row shows Disabled.
                lRet = ValueTable.ValueTable_SetRowByPropValue("TYPE", "Options", hValueTable)
                If (lRet = 1) Then
                    lRet = ValueTable.ValueTable_GetStringProperty("SIGN", dkimValue, False, hValueTable)
                    If dkimValue = "1" Then
                        itemText.Add("Signing")
                    Else
                        itemText.Add("Disabled")
                    End If
                Else
                    itemText.Add("Disabled")
                End If

                ' The table is closed and freed only on the branch where opening succeeded.
                lRet = ValueTable.ValueTable_Close(hValueTable)
                lRet = ValueTable.ValueTable_Free(hValueTable)
            End If

        End If

        ' The row key is the raw domain name, not the Unicode text shown, and the list is
        ' re-sorted each time a domain arrives.
        AddItem(oDomain.DomainName, itemText, oDomain)

        Me.Sort(0, SortOrder.Ascending)
    End Sub


#Region "ScopeNode Helper Operations"

    ''' <summary>
    ''' The parent scope node's display name, used as the account in PopulateImplementation and as
    ''' the postoffice property page parameter.
    ''' </summary>
    Private ReadOnly Property PostOfficeName() As String
        Get
            Dim postOfficeNode As ScopeNode = Me.ScopeNode.Parent
            Return postOfficeNode.DisplayName
        End Get
    End Property

#End Region

End Class
