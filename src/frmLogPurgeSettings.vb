' Shows the log-archive purge entries kept as registry subkeys, one list row per subkey with
' description, interval length and Enabled/Disabled status columns. FormLoad builds a new form,
' fills the list and shows it modally. Add, Edit and double-click hand an entry name to the entry
' editor form and then rebuild the list from the registry. Delete removes the selected subkey and
' its row after confirmation, and clicking a row sets whether Delete is allowed.
Option Strict Off
Option Explicit On

Partial Friend Class frmLogPurgeSettings
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Full path used with the registry read helpers; the relative constant below holds the same
	''' trailing segments for OpenKey.
	''' </summary>
	Const gPurgeRegPath As String = "SOFTWARE\CylaTia\CylaTia\Agents\Log Archive\Logs"
	Const gPurgeRelativeRegPath As String = "Agents\Log Archive\Logs"

    ''' <summary>
    ''' Host name set by FormLoad before the list is filled.
    ''' </summary>
    Dim msHost As String
	
	Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        ' Starts with an empty name; the list is rebuilt afterwards so any subkey the editor
        ' created shows up.
        Dim dir_Renamed As String = ""
		frmNewEntry.Edit(dir_Renamed, Me)
		PopulateListView()
	End Sub
	
	Private Sub cmdCancel_Click()
		Me.Close()
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		
		If lvLogDirs.SelectedItems.Count > 0 Then
			If System.Windows.Forms.MessageBox.Show("Are you sure you want to delete this entry?", "Delete Entry Confirmation", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
				' Opened writable so DeleteSubKey can run; the subkey is deleted before the row is
				' removed, so an exception from DeleteSubKey leaves the row in place.
				Using oKey As Microsoft.Win32.RegistryKey = CylaTiaRegistry.OpenKey(gPurgeRelativeRegPath, True)
					If Not (oKey Is Nothing) Then
						oKey.DeleteSubKey(lvLogDirs.SelectedItems.Item(0).Text)
						lvLogDirs.Items.Remove(lvLogDirs.SelectedItems.Item(0))
						oKey.Close()
					End If
				End Using
			End If
		End If
	End Sub
	
	Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
		' Reuses the double-click handler, which already repopulates, so the list is rebuilt twice
		' here.
		lvLogDirs_DoubleClick(lvLogDirs, New System.EventArgs())
		PopulateListView()
    End Sub

    ''' <summary>
    ''' Each call makes a fresh instance and fills it before showing it modally, so the dialog opens
    ''' with current registry data.
    ''' </summary>
    Public Shared Sub FormLoad(ByRef sHost As String)
        Dim mInstance As frmLogPurgeSettings = New frmLogPurgeSettings
        mInstance.msHost = sHost
        mInstance.PopulateListView()
        mInstance.ShowDialog()
	End Sub
	
	''' <summary>
	''' Rebuilds every row from the subkey names; a missing key leaves the list empty.
	''' </summary>
	Private Sub PopulateListView()
		
		lvLogDirs.Items.Clear()
		
		Using oKey As Microsoft.Win32.RegistryKey = CylaTiaRegistry.OpenKey(gPurgeRelativeRegPath, False)
			If Not (oKey Is Nothing) Then
				Dim CurrentSubKey As String
				
				For Each CurrentSubKey In oKey.GetSubKeyNames()
					SetDirectoryEntry(lvLogDirs, CurrentSubKey)
				Next 
				
				oKey.Close()
			End If
        End Using
		
		If lvLogDirs.Items.Count > 0 Then
			' Preselects the first row so Edit works without a prior click.
			lvLogDirs.Items.Item(0).Selected = True
		End If
	End Sub
	
	''' <summary>
	''' Reuses a row whose text matches the name exactly (no prefix or subitem search) or adds one,
	''' then sets or inserts columns 1 to 3. A missing Interval Length shows "0"; Status 0 or
	''' missing gives "Disabled", and any other value, such as 1, gives "Enabled".
	''' </summary>
	Private Sub SetDirectoryEntry(ByRef lv As System.Windows.Forms.ListView, ByRef dir_Renamed As String)
		
		Dim oItem As System.Windows.Forms.ListViewItem = Nothing
		If lv.Items.Count > 0 Then
			oItem = lv.FindItemWithText(dir_Renamed, False, 0, False)
		End If
		
		If oItem Is Nothing Then
			oItem = lv.Items.Add(dir_Renamed)
		End If
		
		If oItem.SubItems.Count > 1 Then
            oItem.SubItems.Item(1).Text = RegistryAccess.GetRegistryString(gPurgeRegPath & "\" & "\" & dir_Renamed, "Description", "", gHost)
        Else
            oItem.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, RegistryAccess.GetRegistryString(gPurgeRegPath & "\" & "\" & dir_Renamed, "Description", "", gHost)))
		End If
		
        If oItem.SubItems.Count > 2 Then
            oItem.SubItems.Item(2).Text = CStr(RegistryAccess.GetRegistryLong(gPurgeRegPath & "\" & "\" & dir_Renamed, "Interval Length", 0L, ""))
		Else
            oItem.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, CStr(RegistryAccess.GetRegistryLong(gPurgeRegPath & "\" & "\" & dir_Renamed, "Interval Length", 0L, ""))))
		End If
		
        If RegistryAccess.GetRegistryLong(gPurgeRegPath & "\" & "\" & dir_Renamed, "Status", 0L, "") = 0 Then
			If oItem.SubItems.Count > 3 Then
				oItem.SubItems.Item(3).Text = "Disabled"
			Else
				oItem.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Disabled"))
			End If
		Else
			If oItem.SubItems.Count > 3 Then
				oItem.SubItems.Item(3).Text = "Enabled"
			Else
				oItem.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Enabled"))
			End If
		End If
	End Sub
	
	Private Sub lvLogDirs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvLogDirs.Click
        If lvLogDirs.SelectedItems.Count > 0 Then
            ' Delete is allowed only when the entry's Type is nonzero; a missing Type reads as 0
            ' and disables it.
            cmdDelete.Enabled = RegistryAccess.GetRegistryLong(gPurgeRegPath & "\" & "\" & lvLogDirs.SelectedItems(0).Text, "Type", 0L, "") <> 0
        End If
	End Sub
	
	Private Sub lvLogDirs_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvLogDirs.DoubleClick
		If lvLogDirs.SelectedItems.Count > 0 Then
			' Edits the first selected entry by name, then refreshes to show the editor's changes.
			Dim dir_Renamed As String = lvLogDirs.SelectedItems.Item(0).Text
			frmNewEntry.Edit(dir_Renamed, Me)
			PopulateListView()
		End If
	End Sub
End Class
