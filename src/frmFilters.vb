' Lists the filters returned by the Filter provider and lets the user reorder them by moving the
' one selected row up or down. On load, LoadFilters fills lvwFilters through FindFirstFilter and
' FindNextFilter and keeps each FilterEntryID in its row's Tag. SetButtons then enables the
' arrows. Each Up or Down click first writes the new position through ChangeFilterOrder and moves
' the row only on success, so the list follows what was stored.
Imports CylaTia.Administration

Friend Class frmFilters
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Host given to the Filter object in LoadFilters.
    ''' </summary>
    Private msHost As String = String.Empty

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Cancel saves nothing itself, since ChangeFilterOrder already wrote each move.
        SetReload()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Moves the single selected row by Offset and ignores any move past either end. Removing the
    ''' row first shifts later rows up, so inserting at the new index puts it there. For example,
    ''' rows A, B, C with B selected and Offset 1 become A, C, B.
    ''' </summary>
    Private Sub MoveSelectedItemInListView(ByVal List As ListView, ByVal Offset As Integer)
        If List.SelectedIndices.Count <> 1 Then Exit Sub

        Dim lSelectedIndex As Integer

        lSelectedIndex = List.SelectedIndices(0)

        Dim lNewIndex As Integer

        lNewIndex = lSelectedIndex + Offset

        If lNewIndex >= 0 And lNewIndex < List.Items.Count Then
            Dim MoveItem As ListViewItem
            MoveItem = List.Items.Item(lSelectedIndex)
            List.Items.Remove(MoveItem)
            List.Items.Insert(lNewIndex, MoveItem)
        End If

    End Sub
    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        If lvwFilters.SelectedItems.Count <> 1 Then Exit Sub

        Dim ListIt As ListViewItem


        Dim lSelectedIndex As Integer

        ListIt = lvwFilters.SelectedItems(0)
        ' One-based position of the row. ChangeFilterOrder receives this plus one, so row index 0
        ' is sent position 2, its place after moving down.
        lSelectedIndex = lvwFilters.SelectedIndices(0) + 1

        ' Write the updated priority to the list

        If Filter.ChangeFilterOrder(ListIt.Tag, lSelectedIndex + 1, "", "", "") = False Then
            MessageBox.Show("Failed to find selected filter", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The row moves in the list only when ChangeFilterOrder reports success.
        MoveSelectedItemInListView(lvwFilters, 1)
        SetButtons()

    End Sub

    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
        If lvwFilters.SelectedItems.Count <> 1 Then Exit Sub

        Dim ListIt As ListViewItem
        Dim lSelectedIndex As Integer

        ListIt = lvwFilters.SelectedItems(0)
        ' Row index 2 gives 3 here, and 2 is sent, the one-based place of index 1 after the move
        ' up.
        lSelectedIndex = lvwFilters.SelectedIndices(0) + 1

        If Filter.ChangeFilterOrder(ListIt.Tag, lSelectedIndex - 1, "", "", "") = False Then
            MessageBox.Show("Failed to find selected filter", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        MoveSelectedItemInListView(lvwFilters, -1)

        SetButtons()

    End Sub

    Private Sub frmFilters_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        LoadFilters()
        SetButtons()
    End Sub
    Private Sub LoadFilters()
        With New Filter
            .Host = msHost
            .SetHost()

            ' Every property is reset to the same blank values before FindFirstFilter, and again
            ' after each row before FindNextFilter.
            .ActionID = ""
            .CriteriaID = ""
            .Description = ""
            .FilterEntryID = ""
            .Note = ""
            .Status = -1
            .Postoffice = ""
            .Mailbox = ""
            Dim oFilter As ListViewItem

            ' Clearing first stops a reload from adding rows twice.
            lvwFilters.Items.Clear()

            If .FindFirstFilter = 1 Then
                Do
                    oFilter = lvwFilters.Items.Add(.Description)
                    oFilter.Tag = .FilterEntryID

                    ' A status of 0 shows Disabled; any other value shows Enabled.
                    oFilter.SubItems.Add(IIf(.Status = 0, "Disabled", "Enabled"))
                    .ActionID = ""
                    .CriteriaID = ""
                    .Description = ""
                    .FilterEntryID = ""
                    .Note = ""
                    .Status = -1
                    .Postoffice = ""
                    .Mailbox = ""

                Loop While .FindNextFilter = 1
            End If

        End With
    End Sub

    Private Sub SetButtons()

        If lvwFilters.SelectedIndices.Count = 1 Then
            Dim llIndex As Integer
            llIndex = lvwFilters.SelectedIndices(0)
            ' With three rows and index 2 selected, Down is disabled and Up is enabled. With index
            ' 0 selected, it is the reverse.
            cmdDown.Enabled = lvwFilters.Items.Count - 1 > llIndex
            cmdUp.Enabled = llIndex > 0
        Else
            cmdUp.Enabled = False
            cmdDown.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Mouse clicks and any selection change, including from the keyboard, refresh the buttons
    ''' through SetButtons.
    ''' </summary>
    Private Sub lvwFilters_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwFilters.MouseClick
        SetButtons()
    End Sub

    Private Sub lvwFilters_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwFilters.SelectedIndexChanged
        SetButtons()
    End Sub
End Class
