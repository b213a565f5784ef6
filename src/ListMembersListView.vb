' Lists the members of one mailing list in a filterable console view with a single Member column,
' loads them asynchronously from the server and deletes selected members on request.
' PopulateImplementation enumerates members with FindFirstListMember and FindNextListMember,
' copies each into a new ListMember and hands it to AddListMember through the snap-in. The list
' name comes from this view's scope node and the account name from that node's grandparent.
Imports System.Windows.Forms

Public Class ListMembersListView
    Inherits MmcDoubleClickListView

    Public Sub New()
        Me.FilteringEnabled = True
    End Sub

    Protected Overrides Sub OnInitialize(ByVal status As Microsoft.ManagementConsole.AsyncStatus)
        MyBase.OnInitialize(status)

        ' Enable delete in context menu
        SelectionData.EnabledStandardVerbs = SelectionData.EnabledStandardVerbs Or Microsoft.ManagementConsole.StandardVerbs.Delete

        AddColumn("Member", 400)

        PopulateAsynchronously(status)
    End Sub

    ''' <summary>
    ''' Deletes the selected members after a Yes/No prompt. Each member is removed on the server,
    ''' its status child node keyed by address is dropped and progress advances by one, before all
    ''' selected rows are cleared.
    ''' </summary>
    Protected Overrides Sub OnDelete(ByVal status As Microsoft.ManagementConsole.SyncStatus)
        MyBase.OnDelete(status)

        Dim progress As Progress = New Progress(status)
        progress.Initialise("Deleting Selected List Members", "Waiting for user confirmation")

        Dim selectedItems As ArrayList = Me.SelectedItems

        Dim confirmationMessage As String

        confirmationMessage = "Are you sure you wish to delete the "

        If (selectedItems.Count > 1) Then
            confirmationMessage = confirmationMessage & String.Format("{0} selected list members?", selectedItems.Count)
        Else
            confirmationMessage = confirmationMessage & "'" & SelectionData.DisplayName & "' list member?"
        End If

        If ShowMessageboxForConsole(SnapIn.Console, confirmationMessage, "Confirm List Member Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Stop) = DialogResult.Yes Then
            progress.Initialise("Deleting Selected List Members", -1, "")

            Dim member As ListMember

            For Each member In selectedItems
                member.RemoveListMember()
                If Not (DynamicChildrenScopeNode Is Nothing) Then
                    DynamicChildrenScopeNode.RemoveStatusChildNode(member.Address)
                End If

                progress.Increment(member.Address)

            Next
            RemoveSelectedItems()
        End If

        progress.Complete("")

    End Sub

    ''' <summary>
    ''' Walks the server's member records with one reusable ListMember, where a find result of 1
    ''' means a record was returned. Records with an empty Address are skipped, and only the first
    ''' exception message is kept and shown once, after progress completes.
    ''' </summary>
    Protected Overrides Sub PopulateImplementation()
        Me.Progress.Initialise("Loading List Members", -1, "")
        Dim selectedNode As Microsoft.ManagementConsole.ScopeNode = Me.ScopeNode
        Dim listsNode As Microsoft.ManagementConsole.ScopeNode = selectedNode.Parent.Parent

        Dim failureMessage As String = ""

        Using listForEnum As ListMember = New ListMember
            listForEnum.Host = Me.HostAddress
            listForEnum.SetHost()
            listForEnum.Address = ""
            listForEnum.AccountName = listsNode.DisplayName
            listForEnum.ListName = selectedNode.DisplayName
            listForEnum.ListMemberType = -1
            listForEnum.Status = -1


            If listForEnum.FindFirstListMember() = 1 Then
                Do

                    If listForEnum.Address.Length > 0 Then
                        Try
                            ' AddListMember runs through the snap-in's Invoke and gets a copy,
                            ' because listForEnum is overwritten by the next find and disposed
                            ' when the Using block ends.
                            Me.SnapIn.Invoke(New Action(Of ListMember)(AddressOf AddListMember), CloneListMemberStruct(listForEnum))

                            Me.Progress.Increment(listForEnum.Address)
                        Catch ex As Exception
                            If failureMessage.Length = 0 Then failureMessage = ex.Message
                        End Try
                    End If

                    ' The find wrote a member's details into these fields, so they are reset to
                    ' the values used before FindFirstListMember before calling
                    ' FindNextListMember.
                    listForEnum.Address = ""
                    listForEnum.AccountName = listsNode.DisplayName
                    listForEnum.ListName = selectedNode.DisplayName
                    listForEnum.ListMemberType = -1
                    listForEnum.Status = -1

                Loop Until listForEnum.FindNextListMember <> 1

            End If
        End Using

        Me.Progress.Complete("")

        If failureMessage.Length > 0 Then
            MsgBox("Error occurred when listing members: " & failureMessage)
        End If
    End Sub


    ''' <summary>
    ''' Builds an independent ListMember with the same host, address, account, list name, type and
    ''' status, calling SetHost on it just as is done for the enumerator.
    ''' </summary>
    Private Function CloneListMemberStruct(ByVal ListMember As ListMember) As ListMember

        Dim newListMember As ListMember = New ListMember
            newListMember.Host = ListMember.Host
            newListMember.SetHost()
            newListMember.Address = ListMember.Address
            newListMember.AccountName = ListMember.AccountName
            newListMember.ListMemberType = ListMember.ListMemberType
            newListMember.ListName = ListMember.ListName
            newListMember.Status = ListMember.Status

            Return newListMember

    End Function


    ''' <summary>
    ''' Adds a single-column row keyed by address with the member icon, and re-sorts ascending after
    ''' every insert.
    ''' </summary>
    Public Sub AddListMember(ByVal ListMember As ListMember)
        Dim data As List(Of Object) = New List(Of Object)
        data.Add(ListMember.Address)

        AddItem(ListMember.Address, BrateTecSnapIn.GetIconIndex("GroupMember"), data, ListMember)

        Me.Sort(0, SortOrder.Ascending)
    End Sub

End Class
