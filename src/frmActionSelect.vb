' Shows a modal list of filter actions and turns the user's choice into an action keyword string.
' SelectAction fills the list with a mailbox-level set when a mailbox name is given and a
' server-level set otherwise, and gates some server-level entries on enterprise licensing or
' product version. The OK button or a double-click stores the chosen entry's position and display
' text in the form's fields, then closes the form. After ShowDialog returns, SelectAction maps
' that text to a keyword, and Cancel leaves the text empty, which yields "0".
Option Strict Off
Option Explicit On
Imports CylaTia.Administration
Friend Class frmActionSelect
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' One-based position of the chosen entry, with 0 meaning no choice; msSelectedItem holds the
	''' entry's display text, which is what SelectAction maps to a keyword.
	''' </summary>
	Dim mSelectedItem As Integer
	Dim msSelectedItem As String
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		' msSelectedItem stays empty here, so SelectAction falls through to Case Else and returns
		' "0".
		mSelectedItem = 0
		Me.Close()
		
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' Adding 1 keeps 0 free to mean that nothing was chosen.
		mSelectedItem = Me.lstActions.SelectedIndex + 1
		msSelectedItem = Me.lstActions.SelectedItem.ToString
		Me.Close()
		
	End Sub
	
	''' <summary>
	''' sMailbox picks the list. sPostoffice matters only for the server-level list, where a
	''' non-empty value plus an enterprise install adds the two public folder entries.
	''' </summary>
	Public Shared Function SelectAction(ByRef sMailbox As String, ByRef sPostoffice As String) As String
		Dim oSelect As frmActionSelect
		Dim sReturn As String
		Dim sError As String
		
		oSelect = New frmActionSelect
		oSelect.mSelectedItem = 0
		oSelect.msSelectedItem = ""
		
		If Not String.IsNullOrEmpty(sMailbox) Then
			oSelect.lstActions.Items.Add("Delete Message")
			oSelect.lstActions.Items.Add("Move message to folder...")
			oSelect.lstActions.Items.Add("Copy message to folder...")
			oSelect.lstActions.Items.Add("Move message to Junk E-Mail folder")
			oSelect.lstActions.Items.Add("Move message to Quarantine folder")
			oSelect.lstActions.Items.Add("Forward to Address")
			oSelect.lstActions.Items.Add("Add Message Header")		
			oSelect.lstActions.Items.Add("Add Subject Prefix")		
		Else

			' The server-level list starts here. Item order only affects where an entry is
			' displayed, because the result is keyed on the entry text.
			oSelect.lstActions.Items.Add("Copy to BadMail")
			oSelect.lstActions.Items.Add("Copy to Quarantine")
			
			sError = ""
			If modLicense.IsEnterpriseInstalled(sError) And Not String.IsNullOrEmpty(sPostoffice) Then
				' Enterprise features add option
				oSelect.lstActions.Items.Add("Move message to public folder...")
				oSelect.lstActions.Items.Add("Copy message to public folder...")
			End If
						
			oSelect.lstActions.Items.Add("Delete Message")
			oSelect.lstActions.Items.Add("Notify Sender")
			oSelect.lstActions.Items.Add("Notify Recipient")
			oSelect.lstActions.Items.Add("Notify Address")
			oSelect.lstActions.Items.Add("Forward to Address")
			oSelect.lstActions.Items.Add("Execute Application")
			oSelect.lstActions.Items.Add("Add Message Header")		
			' Mark as spam appears with an enterprise install, or otherwise only when the product
			' version reported for gHost is above 1; for example, 2 shows it and 1 hides it.
			If IsEnterpriseInstalled(gHost) Then
				oSelect.lstActions.Items.Add("Mark as spam")		
			Else
				Dim nProduct As Integer
				nProduct = modConfig.GetCylaTiaProductVersion(gHost)
				If nProduct > 1 Then
					oSelect.lstActions.Items.Add("Mark as spam")		
				End If
			End If
			oSelect.lstActions.Items.Add("Stop Processing Filters")		
			oSelect.lstActions.Items.Add("Add Subject Prefix")		
			
		End If
		
		' Preselecting the first entry gives OK an item to read, and both lists are non-empty, so
		' index 0 exists.
		oSelect.lstActions.SelectedIndex = 0
		oSelect.ShowDialog()
		
		sReturn = oSelect.mSelectedItem
					
		' The mapping uses the exact display text, so a renamed entry must also be renamed in its
		' Case or it falls to Case Else; the folder and public folder variants share MOVE and
		' COPY.
		Select Case oSelect.msSelectedItem
			Case "Move message to Quarantine folder"
				sReturn = "QUARANTINE"
			Case "Move message to folder..."
				sReturn = "MOVE"
			Case "Move message to public folder..."
				sReturn = "MOVE"
			Case "Copy message to folder..."
				sReturn = "COPY"
			Case "Copy message to public folder..."
				sReturn = "COPY"
			Case "Move message to Junk E-Mail folder"
				sReturn = "JUNK"
			Case "Copy to BadMail"
				sReturn = "COPY_TO_BADMAIL"	
			Case "Copy to Quarantine"
				sReturn = "COPY_TO_QUARANTINE"
			Case "Delete Message"
				sReturn = "DELETE"
			Case "Notify Sender"
				sReturn = "NOTIFY_SENDER"
			Case "Notify Recipient"
				sReturn = "NOTIFY_RECIPIENTS"
			Case "Notify Address"
				sReturn = "NOTIFY_ADDRESS"
			Case "Forward to Address"
				sReturn = "FORWARD_TO_ADDRESS"
			Case "Execute Application"
				sReturn = "EXECUTE_APPLICATION"
			Case "Add Message Header"
				sReturn = "ADD_HEADER"	
			Case "Add Subject Prefix"
				sReturn = "ADD_SUBJECT_PREFIX"
			Case "Mark as spam"
				sReturn = "EXTRA_ACTION_MARKASSPAM"	
			Case "Stop Processing Filters"
				sReturn = "STOP_PROCESSING"
			Case Else
				' Under Option Strict Off the integer 0 becomes the string "0", which is the
				' result after Cancel or after closing the window.
				sReturn = 0
		End Select
		
		oSelect.Dispose()
		SelectAction = sReturn

	End Function

	
	Private Sub lstActions_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstActions.DoubleClick
		
		' The guard closes the form only when an entry is selected, since SelectedIndex is -1 when
		' none is.
		If Me.lstActions.SelectedIndex >= 0 Then
			mSelectedItem = Me.lstActions.SelectedIndex + 1
			msSelectedItem = Me.lstActions.SelectedItem.ToString()
			Me.Close()
		End If
		
	End Sub
End Class
