' Shows the five folder purge activities of a host's postoffice, or the system-wide settings when
' no postoffice is given, along with each folder's stored enabled, value and delete-unread
' options. SetAgents stores the host and postoffice on a new instance before showing it modally,
' and OnLoad then fills the list. Opening a row passes its folder key to frmFolderClean and
' rebuilds the list afterwards so that edits appear.
Imports CylaTia.Administration

Friend Class frmPostofficeMailboxCleanUp
    Inherits System.Windows.Forms.Form
	
	Private msHost As String
	Private msPostoffice As String
	
	
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Both fields must be set before ShowDialog, because OnLoad reads them while the list is
	''' built.
	''' </summary>
	Public Shared Sub SetAgents(ByRef sHost As String, ByRef sPostoffice As String)
		Dim oForm As New frmPostofficeMailboxCleanUp
		
		oForm.msHost = sHost
		oForm.msPostoffice = sPostoffice
		oForm.ShowDialog()
	End Sub
	
	Private Sub AddActivity(ByVal Name As String, ByVal Folder As String, ByVal Description As String)
		Dim oOption As New SystemOption
		Dim oItem As ListViewItem
		
		With oOption
			.Host = msHost
			.SetHost()

			.Query = msPostoffice
			' An empty or null postoffice switches to system scope with the query "GLOBAL"; for
			' example, postoffice "" reads Agent-Purge-Inbox-Enabled from the global settings.
			If String.IsNullOrEmpty(.Query) Then
				.Scope = SystemOption.ConfigScope.System
				.Query = "GLOBAL"
			Else
				.Scope = SystemOption.ConfigScope.Postoffice
			End If
			
			oItem = Me.ActivitiesList.Items.Add(Name)
			' The Tag keeps the folder key that names the options, and it is later passed as
			' frmFolderClean.Folder.
			oItem.Tag = Folder
			
			.ValueName = "Agent-Purge-" & Folder & "-Enabled"
			.GetOption()
			
			oItem.SubItems.Add(IIf(.Value = "1", "Enabled", "Disabled"))
			
			.ValueName = "Agent-Purge-" & Folder & "-Value"
			.GetOption()
			' A missing or non-numeric stored value is shown as "0".
			oItem.SubItems.Add(IIf(IsNumeric(.Value), .Value, "0"))
			
			.ValueName = "Agent-Purge-" & Folder & "-DeleteUnRead"
			.GetOption()
			
			oItem.SubItems.Add(IIf(.Value = "1", "Yes", "No"))
			oItem.SubItems.Add(Description)
		End With
	End Sub
	
	Protected Overrides Sub OnLoad(ByVal e As EventArgs)
		MyBase.OnLoad(e)
		
		LoadActivitiesList()
	End Sub
	
	Private Sub LoadActivitiesList()
		' The index is captured before Clear drops the selection; because the same five rows are
		' always re-added, the restored index stays in range.
		Dim nSelectedIndex As Integer = -1
		
		If Me.ActivitiesList.SelectedIndices.Count > 0 Then
			nSelectedIndex = Me.ActivitiesList.SelectedIndices(0)
		End If
		
		Me.ActivitiesList.Items.Clear()
		AddActivity("Postmaster Inbox", "Postmaster-Inbox", "Clean up messages from Postmaster mailbox")
		AddActivity("Mailbox Inboxes", "Inbox", "Clean up messages from mailbox Inboxes")
		AddActivity("Mailbox Deleted Items", "Deleted", "Clean up messages from mailbox deleted items folder")
		AddActivity("Mailbox Sent Items", "Sent", "Clean up messages from mailbox sent items folder")
		AddActivity("Mailbox Junk Items", "Junk", "Clean up messages from mailbox Junk E-mail folder")
		
		If nSelectedIndex > -1 Then
			ActivitiesList.Items(nSelectedIndex).Selected = True
		End If
	End Sub
	
	Private Sub OpenSelectedActivityProperties()
		If Me.ActivitiesList.SelectedItems.Count > 0 Then
			Dim oForm As New frmFolderClean
			
			oForm.Postoffice = msPostoffice
			' An empty mailbox is passed, with the folder taken from the selected row's Tag.
			oForm.Mailbox = ""
			oForm.Folder = CStr(Me.ActivitiesList.SelectedItems(0).Tag)
			
			oForm.ShowDialog()
			oForm.Dispose()
			
			LoadActivitiesList()
		End If
	End Sub
	
	Private Sub cmdProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProperties.Click
		OpenSelectedActivityProperties()
	End Sub
	
	Private Sub ActivitiesList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivitiesList.DoubleClick
		If Me.ActivitiesList.SelectedItems.Count > 0 Then
			OpenSelectedActivityProperties()
		End If
	End Sub
End Class
