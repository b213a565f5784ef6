' This property page lists the mail filters for one mailbox or for a whole postoffice on a host.
' It lets the user add, edit, delete, enable, disable and reorder those filters, and it holds an
' on/off switch for filter processing. Initialise reads the host, postoffice and optional mailbox
' from the data dictionary, and every later call uses that scope. Filter buttons act at once
' through the selected item's Tag, which holds the filter entry ID. ApplyChanges only saves the
' switch.
Option Explicit On
Imports CylaTia.Administration

Friend Class ppgMailboxFilters
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' These three fields are set in Initialise and passed to every filter and option call, so
    ''' handlers rely on Initialise having run first.
    ''' </summary>
    Private msPostoffice As String
    Private msMailbox As String
    Private msHost As String

    ''' <summary>
    ''' True selects mailbox scope (option scope 2 and the mailbox value name); an empty mailbox
    ''' selects postoffice scope (scope 1).
    ''' </summary>
    Private ReadOnly Property MailboxScope() As Boolean
        Get
            Return Not String.IsNullOrEmpty(msMailbox)
        End Get
    End Property

    Private Sub chkEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnabled.CheckStateChanged
        ' Only the checkbox marks the page dirty, because filter edits are written immediately by
        ' their own handlers and are not part of ApplyChanges.
        Me.Dirty = True
    End Sub

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Try
            Dim vsFilterEntryID As String
            Dim cFilter As Filter
            vsFilterEntryID = ""
            cFilter = frmFilterItem.AddFilter(vsFilterEntryID, msPostoffice, msMailbox, msHost)
            ' The list is reloaded only when AddFilter returns a filter object; Nothing leaves the
            ' list untouched.
            If Not cFilter Is Nothing Then
                LoadFilters()
            End If
        Catch ex As Exception
            MessageBox.Show("Failed to add filter: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        If lvwFilters.SelectedItems.Count > 0 Then
            Dim lv As ListViewItem = lvwFilters.SelectedItems.Item(0)
            If MessageBox.Show("Are you sure you wish to delete the filter '" & lv.Text & "'?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                ' The Tag is the FilterEntryID stored by LoadFilters.
                DeleteFilter(CStr(lv.Tag), msPostoffice, msMailbox, msHost)
                LoadFilters()
            End If
        End If
    End Sub

    Private Sub cmdDisable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDisable.Click
        If lvwFilters.SelectedItems.Count > 0 Then
            Dim lv As ListViewItem = lvwFilters.SelectedItems.Item(0)
            ' Status 0 is the value LoadFilters shows as "Disabled".
            EnableFilter(CStr(lv.Tag), 0, msPostoffice, msMailbox, msHost)
            LoadFilters()
        End If
    End Sub

    Private Sub MoveSelectedItem(ByVal Offset As Integer)
        If lvwFilters.SelectedItems.Count > 0 Then
            Dim lv As ListViewItem
            Dim nNewIndex As Integer

            lv = lvwFilters.SelectedItems.Item(0)
            ' The filter order is 1-based, so the 0-based index is shifted by one. For example,
            ' moving index 2 up gives 2 + 1 - 1 = 2.
            nNewIndex = (lv.Index + 1) + Offset

            ' SetButtons enables Up and Down only when the move stays inside the list.
            If nNewIndex >= 0 And nNewIndex <= lvwFilters.Items.Count Then
                ' The new order is saved on the host before the local list is rearranged.
                Me.ChangeFilterOrder(lv.Tag, nNewIndex)

                'Using a bit of hacking to ensure the list does not refresh
                lvwFilters.Items.Remove(lv)
                ' The item is inserted at nNewIndex - 1 to convert back to a 0-based position, and
                ' the list is not reloaded, so the selection is kept. For example, index 2 moving
                ' down gives order 4 and is inserted at index 3.
                lvwFilters.Items.Insert(nNewIndex - 1, lv)
                ' Up and Down are recomputed for the item's new position.
                SetButtons()
            End If
        End If
    End Sub

    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        MoveSelectedItem(1)
    End Sub

    Private Sub EditSelectedFilter()
        If lvwFilters.SelectedItems.Count > 0 Then
            Dim lv As ListViewItem = lvwFilters.SelectedItems.Item(0)
            frmManage.EditFilter(CStr(lv.Tag), msPostoffice, msMailbox, msHost)
        End If
    End Sub

    Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
        EditSelectedFilter()
    End Sub


    Private Sub cmdEnable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEnable.Click
        If lvwFilters.SelectedItems.Count > 0 Then
            Dim lv As ListViewItem = lvwFilters.SelectedItems.Item(0)
            ' Status 1 is shown as "Enabled".
            EnableFilter(CStr(lv.Tag), 1, msPostoffice, msMailbox, msHost)
            LoadFilters()
        End If
    End Sub

    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
        MoveSelectedItem(-1)
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))
        ' The mailbox key is optional and a missing key means postoffice scope. Data.Item throws
        ' if "postoffice" or "host" is missing.
        If Not Data.TryGetValue("mailbox", msMailbox) Then
            msMailbox = String.Empty
        End If
        msPostoffice = CStr(Data.Item("postoffice"))
        msHost = CStr(Data.Item("host"))

        ' The labels are replaced only for postoffice scope.
        If Not MailboxScope Then
            chkEnabled.Text = "Enable filters for this postoffice"
            Label1.Text = "Filters configured for postoffice. Double click filter to edit."
        End If

        LoadFilters()

        ' Up, Down and Edit stay off until a row is selected.
        cmdUp.Enabled = False
        cmdDown.Enabled = False
        cmdEdit.Enabled = False
        Dim cSystemOption As New SystemOption()

        Try
            With cSystemOption
                .Host = msHost
                .SetHost()
                .Scope = CInt(IIf(MailboxScope, 2, 1))
                .Query = msPostoffice
                ' In mailbox scope the query becomes "postoffice/mailbox"; for example "PO1" and
                ' "bob" give "PO1/bob".
                If MailboxScope Then .Query = .Query & "/" & msMailbox
                .ValueName = CStr(IIf(MailboxScope, "MailBox-MailboxRulesStatus", "Postoffice-PostofficeRulesStatus"))
                .GetOption()
                ' The box is checked only when the stored value, trimmed, is exactly "1".
                chkEnabled.Checked = (.Value.Trim = "1")
            End With

        Finally
            ' The option object is disposed even if GetOption throws; that exception still
            ' propagates to the caller.
            cSystemOption.Dispose()

        End Try
    End Sub

    Private Sub LoadFilters()
        ' The Filter object doubles as the search cursor. Its fields are blanked, and Status is
        ' set to -1, before each find.
        Using cFilter As New Filter()
            With cFilter
                .Host = msHost
                .SetHost()
                .ActionID = ""
                .CriteriaID = ""
                .Description = ""
                .FilterEntryID = ""
                .Note = ""
                .Status = -1
                .Postoffice = msPostoffice
                .Mailbox = msMailbox
            End With

            lvwFilters.Items.Clear()

            ' A return of 1 means a filter was found; the loop stops at the first FindNextFilter
            ' result other than 1.
            If cFilter.FindFirstFilter = 1 Then
                Do
                    Dim lvItem As ListViewItem = lvwFilters.Items.Add(cFilter.Description)
                    lvItem.Tag = cFilter.FilterEntryID
                    ' Only status 0 shows "Disabled"; any other value shows "Enabled".
                    lvItem.SubItems.Add(IIf(cFilter.Status = 0, "Disabled", "Enabled"))
                    ' The fields are reset as before the first search, so FindNextFilter starts
                    ' from the same blank query.
                    With cFilter
                        .ActionID = ""
                        .CriteriaID = ""
                        .Description = ""
                        .FilterEntryID = ""
                        .Note = ""
                        .Status = -1
                        .Postoffice = msPostoffice
                        .Mailbox = msMailbox
                    End With
                Loop While cFilter.FindNextFilter = 1
            End If
        End Using

        ' Clearing the list drops the selection, so the selection-based buttons are switched off.
        cmdDelete.Enabled = False
        cmdEnable.Enabled = False
        cmdDisable.Enabled = False
    End Sub


    Private Sub lvwFilters_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwFilters.SelectedIndexChanged
        ' The Delete, Enable and Disable handlers check the selection themselves, so the empty
        ' branch leaves those buttons as they are.
        If lvwFilters.SelectedItems.Count > 0 Then
            cmdDelete.Enabled = True
            cmdEnable.Enabled = True
            cmdDisable.Enabled = True
            cmdEdit.Enabled = True
            SetButtons()
        Else
            cmdDown.Enabled = False
            cmdUp.Enabled = False
            cmdEdit.Enabled = False
        End If
    End Sub


    Private Sub SetButtons()
        If lvwFilters.SelectedItems.Count > 0 Then
            Dim lv As ListViewItem = lvwFilters.SelectedItems.Item(0)

            ' Down is offered unless the item is last, and Up unless it is first.
            cmdDown.Enabled = lv.Index < lvwFilters.Items.Count - 1
            cmdUp.Enabled = lv.Index > 0
        End If
    End Sub

    Private Sub lvwFilters_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwFilters.MouseDoubleClick
        EditSelectedFilter()
    End Sub

    Private Sub ChangeFilterOrder(ByRef sFilterEntryID As String, ByRef NewOrder As Integer)
        ' First we have to get the current status and description of the filter, then modify the order
        Using cFilter As New Filter
            With cFilter
                .Host = msHost
                .SetHost()
                .ActionID = ""
                .CriteriaID = ""
                .Description = ""
                .FilterEntryID = sFilterEntryID
                .Note = ""
                .Status = -1
                .Order = -1
                .Postoffice = msPostoffice
                .Mailbox = msMailbox
                ' GetFilter fills in the current fields by entry ID. EditFilter then writes them
                ' back unchanged with NewOrder, so only the order moves.
                .GetFilter()
                cFilter.EditFilter(sFilterEntryID, .Status, .Description, .ActionID, .Note, .CriteriaID, NewOrder, -1)
            End With
        End Using
    End Sub


    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            Using cSystemOption As New SystemOption()
                With cSystemOption
                    .Host = msHost
                    .SetHost()
                    .Scope = CInt(IIf(MailboxScope, 2, 1))
                    .Query = msPostoffice
                    If MailboxScope Then .Query = .Query & "/" & msMailbox
                    .ValueName = CStr(IIf(MailboxScope, "MailBox-MailboxRulesStatus", "Postoffice-PostofficeRulesStatus"))
                    ' Only a fully Checked state saves "1"; unchecked or indeterminate saves "0".
                    .Value = CStr(IIf(chkEnabled.CheckState = CheckState.Checked, "1", "0"))
                    .SetOption()
                End With
            End Using
        Catch Ex As Exception
            ' On failure the error is reported and Success is set False. On success Success is
            ' left as the caller passed it.
            BrateTecSnapIn.ReportSnapInException(Ex, Nothing)
            Success = False
        End Try
    End Sub
End Class
