' Shows the spam protection criteria with their positive and negative weightings, a status and the
' action taken, and opens a weight editor on double-click. PopulateImplementation fetches every
' criterion from SpamProtection.GetCriteria and queues each one to AddCriterion on the snap-in
' thread. AddCriterion formats the weightings and asks GetStatusDescriptionByID for the action
' text, which is read from registry settings chosen by the criterion ID. GetStatusFromDiscription
' then reduces that action text to the Status column. The status strings set in the constructor
' are shared by all of these methods.
Imports Microsoft.ManagementConsole

Public Class SpamProtectionListView
    Inherits MmcDoubleClickListView

    ''' <summary>
    ''' Action texts: the inspect text is the default for any ID, and the reject text is chosen when
    ''' a registry mode selects blocking.
    ''' </summary>
    Private Const mRejectString As String = "Reject/Block Messages"
    Private Const mInspectString As String = "Inspect/Validate"

    Public Sub New()
        EnabledIconIndex = BrateTecSnapIn.GetIconIndex("SpamProtection")

        ' DisabledString also serves as the action text for switched-off filters, and
        ' GetStatusFromDiscription compares against it.
        EnabledString = "Active"
        DisabledString = "Not Configured"
        EnablingString = "Activating"
        DisablingString = "Deactivating"
    End Sub

    Protected Overloads Overrides Sub OnInitialize(ByVal status As AsyncStatus)
        MyBase.OnInitialize(status)
        AddColumn("Description", 300, False, HorizontalAlignment.Left)
        AddColumn("Positive Weighting", 200, False, HorizontalAlignment.Left)
        AddColumn("Negative Weighting", 200, False, HorizontalAlignment.Left)
        AddColumn("Status", 50, True, HorizontalAlignment.Left)
        AddColumn("Action", 200, False, HorizontalAlignment.Left)
        PopulateAsynchronously(status)
    End Sub

    Protected Overrides Sub OnItemDoubleClicked(ByVal Item As Object)
        ' We allow double click to edit views
        Dim SpamProtectionCriteria As SpamProtection.SpamProtectionCriterion
        SpamProtectionCriteria = DirectCast(Item, SpamProtection.SpamProtectionCriterion)

        ' A weighting of 1000 or more marks a fixed rule, which AddCriterion shows as text, so
        ' editing is refused; e.g. positive 1000 with negative 0 is blocked, while 999 is
        ' editable.
        If SpamProtectionCriteria.NegativeWeighting >= 1000 Or SpamProtectionCriteria.PositiveWeighting >= 1000 Then
            MessageBox.Show("This weighting is not editable.", "Not Editable", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The weightings are passed to the editor as strings, and Populate then rebuilds the list
        ' so any change becomes visible.
        frmAdjustSpamWeight.AdjustSpamWeight(SpamProtectionCriteria.ID, CStr(SpamProtectionCriteria.PositiveWeighting), CStr(SpamProtectionCriteria.NegativeWeighting), HostAddress)
        Populate()
    End Sub

    Private Function GetStatusDescriptionByID(ByVal ID As String) As String
        ' Starts from the inspect text and only overrides it when a setting says otherwise, so an
        ' unknown ID or an unlisted mode value keeps "Inspect/Validate".
        GetStatusDescriptionByID = mInspectString

        ' Bayes, SPF and URLBL IDs match by prefix; every other ID must match exactly, brackets
        ' included.
        If ID.StartsWith("[ME_BAYES_") Then
            If RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\MTA\Filters\MTAFILTER", "Bayesian Filtering Status", 0, "") = 0 Then GetStatusDescriptionByID = DisabledString
        ElseIf ID = "[ME_SPAMASSASSIN]" Then
            If RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\MTA\Filters\MTAFILTER", "SpamAssassin Enabled", 0, "") = 0 Then GetStatusDescriptionByID = DisabledString
        ElseIf ID = "[ME_IPADDRESS_WHITELISTED]" Then
            If RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Connectors\SMTP", "IP White Listing Status", 0, "") = 0 Then GetStatusDescriptionByID = DisabledString
        ElseIf ID = "[ME_RBL]" Then
            ' A disabled blacklist wins; only when it is enabled does handling mode 0 turn the
            ' action into reject, and any other mode keeps inspect.
            If RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Connectors\SMTP\Reverse DNS Blacklist", "Enabled", 0, "") = 0 Then
                GetStatusDescriptionByID = DisabledString
            Else
                If RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Connectors\SMTP", "RDNS Handling Mode", 0, "") = 0 Then GetStatusDescriptionByID = mRejectString
            End If
        ElseIf ID = "[ME_VIRUS]" Then
            If RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Agents\MTA\Filters\MTAFILTER", "Antivirus Status", 0, "") = 0 Then GetStatusDescriptionByID = DisabledString
        ElseIf ID = "[ME_PTR]" Then
            ' 0 disables and 1 rejects; 2 and any other value fall through and keep the inspect
            ' text.
            Select Case RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Connectors\SMTP", "Require PTR", 0, "")
                Case 0 : GetStatusDescriptionByID = DisabledString
                Case 1 : GetStatusDescriptionByID = mRejectString
                Case 2 ' Leave as inspect
            End Select
        ElseIf ID.StartsWith("[ME_SPF") Then
            If RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Connectors\SMTP", "SPF Enabled", 0, "") = 0 Then
                GetStatusDescriptionByID = DisabledString
            End If
        ElseIf ID.StartsWith("[ME_URLBL") Then
            ' When URI lookups are on, mode 0 rejects and mode 2 replaces content; mode 1 and any
            ' unlisted value keep inspect.
            If RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Connectors\SMTP", "URI SBL Status", 0, "") = 0 Then
                GetStatusDescriptionByID = DisabledString
            Else
                Select Case RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Connectors\SMTP", "URI SBL Mode", 0, "")
                    Case 0 : GetStatusDescriptionByID = mRejectString
                    Case 1 ' This means log 
                    Case 2 : GetStatusDescriptionByID = "Replace Content"
                End Select
            End If
        End If
    End Function
    
    Protected Overrides Sub PopulateImplementation()
        Progress.Initialise("Listing Spam Protection Criteria", -1, "")

        ' The whole list is fetched inside population, and only the per-item adds are queued to
        ' the snap-in thread.
        Dim SpamProtectionCriteria As List(Of SpamProtection.SpamProtectionCriterion) = SpamProtection.GetCriteria()
        For Each SpamProtectionCriterion As SpamProtection.SpamProtectionCriterion In SpamProtectionCriteria
            SnapIn.BeginInvoke(New Action(Of SpamProtection.SpamProtectionCriterion)(AddressOf AddCriterion), SpamProtectionCriterion)
            Progress.Increment(SpamProtectionCriterion.Description)
        Next
        Progress.Complete("")
    End Sub

    Public Function GetStatusFromDiscription(sDescription As String) As String
        ' Any action text other than the disabled text counts as enabled, so reject,
        ' replace-content and inspect texts all give "Active".
        GetStatusFromDiscription = IIf(sDescription = DisabledString, DisabledString, EnabledString)
    End Function

    Public Sub AddCriterion(Criterion As SpamProtection.SpamProtectionCriterion)
        Dim ID As String
        Dim Data As New List(Of Object)
        Data.Add(Criterion.Description)

        ' Fixed weightings show as text instead of a number: a positive weighting of 1000 shows
        ' "Always marked as spam", while 999 shows 999.
        If Criterion.PositiveWeighting >= 1000 Then
            Data.Add("Always marked as spam")
        Else
            Data.Add(Criterion.PositiveWeighting)
        End If


        If Criterion.NegativeWeighting >= 1000 Then
            Data.Add("Never marked as spam")
        Else
            Data.Add(Criterion.NegativeWeighting)
        End If

        Dim strState As String
        ' Both the Status and Action columns come from this one lookup; Data must follow the
        ' AddColumn order of description, positive, negative, status, action.
        strState = GetStatusDescriptionByID(Criterion.ID)
        Data.Add(GetStatusFromDiscription(strState))
        Data.Add(strState)

        ID = Criterion.ID
        ' The ID is the item key, and the whole criterion is the tag, which OnItemDoubleClicked
        ' casts back with DirectCast.
        AddItem(ID, BrateTecSnapIn.GetIconIndex("SpamProtection"), Data, Criterion)
        Sort(0, SortOrder.Ascending)
    End Sub


End Class
