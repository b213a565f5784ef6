''' <summary>
''' Settings of the Greylist Clean-Up Agent: whether it runs and how often it purges, kept by
''' modConfig under Agents\Greylist Clean ("Enabled", "Purge Poll Interval").
''' </summary>
Friend Class frmServerGreylistClean
	Inherits System.Windows.Forms.Form
	
	Dim msHost As String
	Dim mbChange, mbDontChange As Boolean
	
	Private Sub chkEnableGreylistCleanUp_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableGreylistCleanUp.CheckStateChanged
		If Not mbDontChange Then
			mbChange = True
		End If
		txtInterval.Enabled = chkEnableGreylistCleanUp.Checked
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		If chkEnableGreylistCleanUp.Checked = True Then
			If Not IsNumeric(txtInterval.Text) Then
				MessageBox.Show("You must enter a valid number for the purging interval.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				txtInterval.Focus()
				Exit Sub
			End If
			If CDbl(txtInterval.Text) = 0 Or CDbl(txtInterval.Text) > 35791394 Then
				MessageBox.Show("You must enter a value from 1 to 35791394 for the purging interval.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				txtInterval.Focus()
				Exit Sub
			End If
			
			' Values from 1 to 59 show a warning but are still saved.
			If CInt(txtInterval.Text) < 60 Then
				MessageBox.Show("Polling for purging this often may adversely affect server performance.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End If
		End If
		
		SetProps()
		
		' A disabled agent keeps its last interval when the box holds no usable number.
		If IsNumeric(txtInterval.Text) AndAlso CDbl(txtInterval.Text) > 0 AndAlso CDbl(txtInterval.Text) <= 35791394 Then
			modConfig.SetGreylistCleanInterval(CInt(txtInterval.Text), msHost)
		End If
		
		' Set only by user edits after loading, because of the mbDontChange guard.
		If mbChange Then
			MessageBox.Show("These changes require a restart of the CylaTia Management service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		End If
		
		Me.Close()
	End Sub
	
	Public Sub GetProps()
		' Only a stored 1 counts as enabled, as in ManagementServiceView.
		chkEnableGreylistCleanUp.Checked = (modConfig.GetGreylistClean(msHost) = 1)
		txtInterval.Text = CStr(modConfig.GetGreylistCleanInterval(msHost))
		txtInterval.Enabled = chkEnableGreylistCleanUp.Checked
	End Sub
	
	Public Sub SetProps()
		modConfig.SetGreylistClean(IIf(chkEnableGreylistCleanUp.Checked, 1, 0), msHost)
	End Sub
	
	''' <summary>
	''' The host must be set before ShowDialog, because Load reads msHost.
	''' </summary>
	Public Shared Sub FormLoad(ByRef sHost As String)
		Using X As New frmServerGreylistClean
			X.msHost = sHost
			X.mbChange = False
			X.ShowDialog()
		End Using
	End Sub
	
	Private Sub frmServerGreylistClean_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Set while the controls are filled so their change events don't mark the dialog as edited.
		mbDontChange = True
		GetProps()
		mbDontChange = False
	End Sub
	
	Private Sub txtInterval_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInterval.TextChanged
		If Not mbDontChange Then
			mbChange = True
		End If
	End Sub
	
	Private Sub txtInterval_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtInterval.KeyPress
		' Digits (48 to 57), Enter (13) and Backspace (8) pass; any other key is swallowed.
		Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
		If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 13 And KeyAscii <> 8 Then
			KeyAscii = 0
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
End Class
