''' <summary>
''' Lets a user view and edit three purge settings for one mail folder: whether purging is on, a day
''' count, and whether unread messages are included. Open fills the public fields and shows the form
''' modally. Load reads the stored values through SystemOption and syncs which controls are enabled.
''' OK checks the day count and then writes all three values back.
''' </summary>
Friend Class frmFolderClean
	Inherits System.Windows.Forms.Form
	
	Public Postoffice As String
	Public Mailbox As String
	Public Folder As String
	Public host As String
	
	''' <summary>
	''' The fields must be set before ShowDialog, because the Load handler reads them; the form is
	''' disposed once the dialog closes.
	''' </summary>
	Public Shared Sub Open(ByVal Postoffice As String, ByVal Mailbox As String, ByVal Folder As String, ByVal host As String)
		Dim fProps As New frmFolderClean()

		fProps.Postoffice = Postoffice
		fProps.Mailbox = Mailbox
		fProps.Folder = Folder
		fProps.host = host
		fProps.ShowDialog()
		fProps.Dispose()
	End Sub
	
	Private Sub chkEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnabled.CheckStateChanged
		txtDays.Enabled = chkEnabled.Checked
		chkDeleteUnread.Enabled = chkEnabled.Checked
		lblDeleteMessages.Enabled = chkEnabled.Checked
		lblDays.Enabled = chkEnabled.Checked
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub GetProps()
		Dim count As Int32
		Dim Option_Renamed As New SystemOption

		' When a GetOption call fails, count stays 0, which is why it is reset before each read,
		' and the default value is shown instead.
		On Error Resume Next

		Option_Renamed.Host = IIf(IsRemote(host), host, "")
		Option_Renamed.SetHost()

		Option_Renamed.Query = Postoffice

		' With no postoffice, the settings go to scope 0 under the query GLOBAL; otherwise to
		' scope 1 under the postoffice name. SetProps uses the same rule, so reads and writes use
		' the same keys.
		If String.IsNullOrEmpty(Option_Renamed.Query) Then
			Option_Renamed.Scope = 0
			Option_Renamed.Query = "GLOBAL"
		Else
			Option_Renamed.Scope = 1
		End If

		Option_Renamed.ValueName = "Agent-Purge-" & Folder & "-Enabled"
		count = Option_Renamed.GetOption
		' A count of 0 means nothing is stored, so the defaults are unchecked and 0 days.
		If (count = 0) Then
			chkEnabled.Checked = False
		Else
			chkEnabled.Checked = (Option_Renamed.Value = "1")
		End If

		Option_Renamed.ValueName = "Agent-Purge-" & Folder & "-Value"
		count = 0
		count = Option_Renamed.GetOption
		If (count = 0) Then
			txtDays.Text = "0"
		Else
			txtDays.Text = Option_Renamed.Value
		End If

		Option_Renamed.ValueName = "Agent-Purge-" & Folder & "-DeleteUnread"
		count = 0
		count = Option_Renamed.GetOption
		If (count = 0) Then
			chkDeleteUnread.Checked = False
		Else
			chkDeleteUnread.Checked = (Option_Renamed.Value = "1")
		End If

		Option_Renamed = Nothing
	End Sub
	
	Private Sub SetProps()
		Dim Option_Renamed As New SystemOption

		Option_Renamed.Host = IIf(IsRemote(host), host, "")
		Option_Renamed.SetHost()

		Option_Renamed.Query = Postoffice

		If String.IsNullOrEmpty(Option_Renamed.Query) Then
			Option_Renamed.Scope = 0
			Option_Renamed.Query = "GLOBAL"
		Else
			Option_Renamed.Scope = 1
		End If

		Option_Renamed.ValueName = "Agent-Purge-" & Folder & "-Enabled"
		Option_Renamed.Value = IIf(chkEnabled.Checked, "1", "0")
		Option_Renamed.SetOption()

		Option_Renamed.ValueName = "Agent-Purge-" & Folder & "-Value"
		' The text is stored as typed; when purging is off, OK skips the numeric check, so this
		' may be empty.
		Option_Renamed.Value = txtDays.Text
		Option_Renamed.SetOption()

		Option_Renamed.ValueName = "Agent-Purge-" & Folder & "-DeleteUnread"
		Option_Renamed.Value = IIf(chkDeleteUnread.Checked, "1", "0")
		Option_Renamed.SetOption()

		Option_Renamed = Nothing
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		If (chkEnabled.Checked) Then
			If Not IsNumeric(txtDays.Text) Then
				MsgBox("You must enter a valid amount of days.", MsgBoxStyle.Exclamation, "Warning")
				txtDays.Focus()
				Exit Sub
			End If
		End If

		SetProps()

		Me.Close()
	End Sub
	
	Private Sub frmFolderClean_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		GetProps()
		' Called directly because setting Checked in GetProps raises the event only when the value
		' changes.
		chkEnabled_CheckStateChanged(chkEnabled, New System.EventArgs())
	End Sub
	
	Private Sub txtDays_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDays.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Only digits 0-9 (codes 48 to 57), Enter (13) and Backspace (8) pass; any other key is
		' zeroed and marked handled, so it is dropped.
		If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 13 And KeyAscii <> 8 Then
			KeyAscii = 0
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
End Class
