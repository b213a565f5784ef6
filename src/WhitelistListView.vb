' Lists the address-level whitelist entries in a one-column result view and lets the user delete
' selected entries. PopulateImplementation reads the rows from a MailboxWhitelist query and queues
' each entry's text to AddWhitelist through SnapIn.BeginInvoke. OnDelete asks for confirmation,
' deletes each selected entry through its own MailboxWhitelist object, then removes the rows from
' the view and calls SetReload.
Imports Microsoft.ManagementConsole

Public Class WhitelistListView
    Inherits MmcDoubleClickListView

    Public Sub New()
        Me.EnabledIconIndex = BrateTecSnapIn.GetIconIndex("SpamProtection")
    End Sub

    Protected Overloads Overrides Sub OnInitialize(ByVal status As AsyncStatus)
        MyBase.OnInitialize(status)

        ' The Or keeps the base class's verbs while adding Delete, which is how the console routes
        ' deletion to OnDelete.
        Me.SelectionData.EnabledStandardVerbs = Me.SelectionData.EnabledStandardVerbs Or StandardVerbs.Delete

        AddColumn("Domain/Email address", 300, False, HorizontalAlignment.Left)
        ' Population starts after the column is added, so each row's single data value has a
        ' column.
        PopulateAsynchronously(status)
    End Sub


    Protected Overrides Sub PopulateImplementation()
        Progress.Initialise("Listing whitelist", -1, "")

        Dim whitelistItems As DataTable
        Dim ml As New MailboxWhitelist()
        ml.Account = ""
        ml.Mode = 0	' Address level scope
        ml.User = ""
        whitelistItems = ml.ListItems()

        Dim WhitelistItem As String


        For Each WhitelistRow As DataRow In whitelistItems.Rows

            ' Only the "Value" column is read, and CStr throws if that cell holds DBNull.
            WhitelistItem = CStr(WhitelistRow.Item("Value"))
            ' The add is queued to the snap-in's thread instead of touching the view from the
            ' population thread.
            SnapIn.BeginInvoke(New Action(Of String)(AddressOf AddWhitelist), WhitelistItem)
            Progress.Increment(WhitelistItem)
        Next

        Progress.Complete("")
    End Sub

    Public Sub AddWhitelist(sWhitelistitem As String)
        Dim Data As New List(Of Object)
        Data.Add(sWhitelistitem)
        ' Using the entry text as key, data and tag keeps each item a String, which the delete
        ' loop relies on.
        AddItem(sWhitelistitem, BrateTecSnapIn.GetIconIndex("SpamProtection"), Data, sWhitelistitem)
        ' Sorting after each insert keeps column 0 ascending as queued rows trickle in.
        Sort(0, SortOrder.Ascending)
    End Sub


    Protected Overrides Sub OnDelete(ByVal status As SyncStatus)
        MyBase.OnDelete(status)
        Dim LocalStatus As New Progress(status)
        LocalStatus.Initialise("Deleting whitelist entries", "Waiting for user confirmation")

        Dim arrSelectedItems As ArrayList = SelectedItems
        Dim strMessage As String = "Are you sure you wish to delete the "

        ' With more than one item the prompt shows the count, e.g. "delete the 2 selected items?";
        ' with one item it quotes the display name.
        If arrSelectedItems.Count > 1 Then
            strMessage = strMessage & String.Format("{0} selected items?", arrSelectedItems.Count)
        Else
            strMessage = strMessage & "'" & Me.SelectionData.DisplayName & "' item?"
        End If

        ' Deletion runs only on Yes; either way the progress is completed at the end.
        If ShowMessageboxForConsole(SnapIn.Console, strMessage, "Confirm Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Stop) = DialogResult.Yes Then
            Dim result As Long

            LocalStatus.Initialise("Deleting Selected Items", -1, "")

            For Each deleteitem As String In arrSelectedItems

                Dim ml As New MailboxWhitelist()
                ml.Account = ""
                ml.Mode = 0	' Address level scope
                ml.User = ""
                ' One object per entry, with Value set to it, so each Delete call covers a single
                ' entry.
                ml.Value = deleteitem
                result = ml.Delete()
                ' An attached dynamic-children scope node also loses its child node keyed by the
                ' same entry text.
                If DynamicChildrenScopeNode IsNot Nothing Then
                    DynamicChildrenScopeNode.RemoveStatusChildNode(deleteitem)
                End If
                LocalStatus.Increment(deleteitem)
            Next

            ' The view's rows are removed only after a delete has been attempted for every
            ' selected entry.
            RemoveSelectedItems()
            SetReload()
        End If


        LocalStatus.Complete("")
    End Sub

End Class
