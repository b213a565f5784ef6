''' <summary>
''' Modal dialog for editing the positive and negative weights of one spam protection item.
''' AdjustSpamWeight stores the identifier, prefills both boxes and blocks in ShowDialog; OK passes
''' the identifier and box texts to Filter.UpdateSpamProtectionItem, while Cancel closes without
''' calling it.
''' </summary>
Friend Class frmAdjustSpamWeight
    Inherits System.Windows.Forms.Form
	Private msFilterID As String
	''' <summary>
	''' Set only by AdjustSpamWeight before showing the dialog; cmdOK_Click depends on it.
	''' </summary>
	Private msSpamItem As String
	
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		Filter.UpdateSpamProtectionItem(msSpamItem, txtPositive.Text, txtNegative.Text, "")
		Me.Close()
	End Sub
	
	Public Shared Sub AdjustSpamWeight(ByVal sFilterID As String, ByVal sPositive As String, ByVal sNegative As String, ByVal sHost As String)
		Dim frmNew As New frmAdjustSpamWeight
		frmNew.msSpamItem = sFilterID
		frmNew.txtPositive.Text = sPositive
		frmNew.txtNegative.Text = sNegative
		frmNew.ShowDialog()
	End Sub
	
	Private Sub frmAdjustSpamWeight_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		txtPositive.SelectionStart = 0
		' Selecting the whole prefilled value lets the first keystroke replace it.
		txtPositive.SelectionLength = Len(txtPositive.Text)
	End Sub
	
	Private Sub txtNegative_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNegative.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Only digits, Enter (13) and Backspace (8) pass; for example, 'a' is 97, above '9' at 57,
		' so it becomes 0 and is discarded.
		If (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) And KeyAscii <> 13 And KeyAscii <> 8 Then
			KeyAscii = 0
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtPositive_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPositive.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Same filter as txtNegative_KeyPress; keep the two in step.
		If (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) And KeyAscii <> 13 And KeyAscii <> 8 Then
			KeyAscii = 0
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
End Class
