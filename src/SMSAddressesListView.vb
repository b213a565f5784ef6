' Lists the SMS address mappings of one post office in an MMC result view, and lets the user open
' a property page for a mapping or delete mappings. PopulateImplementation runs in the background.
' It walks the host's address maps for the account named by the parent scope node and hands a copy
' of each SMS mapping to AddSMSAddress on the snap-in thread through BeginInvoke. Each row carries
' its AddressMap, which OnAddPropertyPages and OnDelete read back from SelectedItems.
' GetAddressMapSMSAddresses pulls the phone number and email from either side of a map, both when
' rows are built and when they are deleted.
Imports CylaTia.Administration
Imports CylaTia.Provision
Imports System.Text.RegularExpressions
Imports Microsoft.ManagementConsole

Public Class SMSAddressesListView
    Inherits MmcDoubleClickListView

    Public Sub New()
        ' With both flags on, the page built in OnAddPropertyPages can be reached from a row as
        ' well as from the Properties verb.
        PropertiesVerbEnabled = True
        DoubleClickOpensProperties = True
    End Sub

    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)

        ' Delete is OR-ed into the existing verbs so the base set is kept; enabling it is what
        ' lets the console call OnDelete.
        SelectionData.EnabledStandardVerbs = SelectionData.EnabledStandardVerbs Or Microsoft.ManagementConsole.StandardVerbs.Delete

        AddColumn("Phone Number", 200, False, System.Windows.Forms.HorizontalAlignment.Left)
        AddColumn("Email Address", 300, False, System.Windows.Forms.HorizontalAlignment.Left)

        ' The columns must exist before population, because AddSMSAddress supplies its values in
        ' this column order: phone number, then email.
        PopulateAsynchronously(status)

    End Sub

    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)

        Dim Items As ArrayList = SelectedItems
        ' A page is built only for exactly one selected row; with zero or several rows no page is
        ' added.
        If Items.Count = 1 Then

            Dim Address As AddressMap = Items(0)

            Dim PhoneNumber As String = String.Empty

            ' Only the destination side is checked here, unlike GetAddressMapSMSAddresses. For
            ' "[SMS:12345]" group 1 is "12345"; a non-match leaves the phone number empty.
            Dim SMSRegEx As New Regex("^\[SMS:(\d+)]$")
            Dim matched As Match = SMSRegEx.Match(Address.DestinationAddress)
            If (matched.Success) Then
                PhoneNumber = matched.Groups(1).Value
            End If
            Dim Mailbox As String = String.Empty
            Dim Domain As String = String.Empty
            Dim SMTPRegEx As New Regex("^\[SMTP:([^@]+)@([^]]+)]$")
            Dim SMTPMatched As Match = SMTPRegEx.Match(Address.SourceAddress)
            If SMTPMatched.Success Then
                Mailbox = SMTPMatched.Groups(1).Value
                Domain = SMTPMatched.Groups(2).Value
            End If

            ' The page receives these values by key. The post office comes from the parent scope
            ' node, and the host comes from HostAddress.
            Dim AdditionalData As New Dictionary(Of String, Object)
            AdditionalData.Add("postoffice", PostOfficeName)
            AdditionalData.Add("phonenumber", PhoneNumber)
            AdditionalData.Add("mailbox", Mailbox)
            AdditionalData.Add("domain", Domain)
            AdditionalData.Add("host", HostAddress)

            propertyPageCollection.Add(New GenericPropertyPage("SMS Address", New ppgSMSAddress, AdditionalData, Me, Nothing))

        End If
    End Sub

    Protected Overrides Sub OnDelete(ByVal status As Microsoft.ManagementConsole.SyncStatus)
        MyBase.OnDelete(status)
        Dim Progress As New Progress(status)
        ' The first message is shown while the confirmation box is open; the second Initialise
        ' replaces it once the user answers Yes.
        Progress.Initialise("Deleting Selected SMS Addresses", "Waiting for user confirmation")

        Dim Items As ArrayList = SelectedItems
        Dim Response As String = "Are you sure you wish to delete the "
        If Items.Count > 1 Then
            Response &= String.Format("{0} selected SMS addresses?", Items.Count)
        Else
            Response &= "'" & SelectionData.DisplayName & "' SMS address?"
        End If
        If modMain.ShowMessageboxForConsole(Me.SnapIn.Console, Response, "Confirm SMS Address Deletion", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Stop) = Windows.Forms.DialogResult.Yes Then
            Progress.Initialise("Deleting Selected SMS Addresses")
            ' Each map is removed on the server first. Its phone number is then recomputed to key
            ' both the dynamic child node removal and the progress text.
            For Each Address As AddressMap In Items
                Address.RemoveAddressMap(False)
                Dim ItemKey As String = ""
                Dim EmailAddress As String = ""
                GetAddressMapSMSAddresses(Address, ItemKey, EmailAddress)

                If DynamicChildrenScopeNode IsNot Nothing Then
                    DynamicChildrenScopeNode.RemoveStatusChildNode(ItemKey)
                End If

                Progress.Increment(ItemKey)
            Next

            ' Rows leave the list only after every map has been processed. On No, nothing is
            ' removed, but the progress is still completed.
            RemoveSelectedItems()
        End If
        Progress.Complete()
    End Sub

    Protected Overrides Sub PopulateImplementation()
        ' This runs off the snap-in thread, so every list change below goes through BeginInvoke.
        Progress.Initialise("Loading SMS Addresses")

        Dim ScopeNode As Microsoft.ManagementConsole.ScopeNode = Me.ScopeNode

        Dim PostOfficeName As Microsoft.ManagementConsole.ScopeNode = ScopeNode.Parent

        Dim Address As New AddressMap

        ' One AddressMap object receives every search result. Account is set and the address
        ' fields are cleared before the first search and again before every FindNext.
        Address.Host = HostAddress
        Address.SetHost()
        Address.Account = PostOfficeName.DisplayName
        Address.DestinationAddress = ""
        Address.SourceAddress = ""
        Address.Scope = ""

        ' A return of 1 means a map was found; any other value ends the walk, and if nothing
        ' matches the loop never runs.
        If Address.FindFirstAddressMap() = 1 Then
            Do
                ' A map qualifies when either side starts with "[SMS:", because the SMS part may
                ' be stored as source or destination.
                If Address.SourceAddress.StartsWith("[SMS:") Or Address.DestinationAddress.StartsWith("[SMS:") Then
                    ' A copy is queued because Address is overwritten by the next FindNext before
                    ' the queued AddSMSAddress runs.
                    Me.SnapIn.BeginInvoke(New Action(Of AddressMap)(AddressOf AddSMSAddress), CloneAddressMapStruct(Address))
                    Progress.Increment(Address.DestinationAddress)
                End If

                Address.Account = PostOfficeName.DisplayName
                Address.DestinationAddress = ""
                Address.SourceAddress = ""
                Address.Scope = ""
            Loop While Address.FindNextAddressMap() = 1
        End If

        Progress.Complete()
    End Sub

    Private Function CloneAddressMapStruct(ByVal AddressMap As AddressMap) As AddressMap
        Dim Output As New AddressMap
        Output.Host = AddressMap.Host
        ' SetHost follows Host here, in the same order used in PopulateImplementation.
        Output.SetHost()
        Output.Account = AddressMap.Account
        Output.DestinationAddress = AddressMap.DestinationAddress
        Output.SourceAddress = AddressMap.SourceAddress
        Output.Scope = AddressMap.Scope
        Return Output
    End Function

    ''' <summary>
    ''' If the destination holds an SMS address, the email is read from the source. Otherwise the
    ''' phone number comes from the source and the email from the destination, so both layouts fill
    ''' the same columns.
    ''' </summary>
    Private Sub GetAddressMapSMSAddresses(ByVal AddressMap As AddressMap, ByRef PhoneNumber As String, ByRef EmailAddress As String)
        PhoneNumber = ProvisionCylaTia.GetAddressMapAddress(AddressMap.DestinationAddress, "SMS")
        With AddressMap
            If String.IsNullOrEmpty(PhoneNumber) Then
                PhoneNumber = ProvisionCylaTia.GetAddressMapAddress(.SourceAddress, "SMS")
                EmailAddress = ProvisionCylaTia.GetAddressMapAddress(.DestinationAddress, "SMTP")
            Else
                EmailAddress = ProvisionCylaTia.GetAddressMapAddress(.SourceAddress, "SMTP")
            End If
        End With
    End Sub


    ''' <summary>
    ''' Runs on the snap-in thread through BeginInvoke. After each add the list is re-sorted
    ''' ascending by the first column.
    ''' </summary>
    Public Sub AddSMSAddress(ByVal AddressMap As AddressMap)
        Dim SMSAddressDetails As New List(Of Object)

        Dim PhoneNumber As String = ""
        Dim EMailAddress As String = ""
        GetAddressMapSMSAddresses(AddressMap, PhoneNumber, EMailAddress)

        SMSAddressDetails.Add(PhoneNumber)
        SMSAddressDetails.Add(EMailAddress)

        AddItem(AddressMap.SourceAddress, BrateTecSnapIn.GetIconIndex("MobilePhone"), SMSAddressDetails, AddressMap)
        Sort(0, System.Windows.Forms.SortOrder.Ascending)

    End Sub

    ''' <summary>
    ''' Reads the display name of the parent scope node, the same node that PopulateImplementation
    ''' uses as the account.
    ''' </summary>
    Private ReadOnly Property PostOfficeName() As String
        Get
            Dim PostOffice As Microsoft.ManagementConsole.ScopeNode = ScopeNode.Parent
            Return PostOffice.DisplayName
        End Get
    End Property

End Class
