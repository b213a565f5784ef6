' Prompts modally for one email address. GetAddress may replace the window title and description,
' then shows the dialog and returns msAddress. OK stores the address only when it is non-empty and
' passes ValidEmail. Cancel returns an empty string. Closing the window any other way leaves
' msAddress unassigned, so the result is Nothing.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Friend Class frmRedirectionAddress
	Inherits System.Windows.Forms.Form
	
	Private msAddress As String
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
        msAddress = ""
		Me.Close()
		
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		If String.IsNullOrEmpty(txtAddress.Text) Then
			System.Windows.Forms.MessageBox.Show("You need to enter an address.", "Error", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			txtAddress.Focus()
			' Exit Sub skips Me.Close, so the dialog stays open and the user can correct the
			' entry.
			Exit Sub
		Else
			If ValidEmail(txtAddress.Text) Then
				msAddress = txtAddress.Text
			Else
				System.Windows.Forms.MessageBox.Show("Not a valid email address.", "Error", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				txtAddress.Focus()
				Exit Sub
			End If
		End If

		Me.Close()
		
	End Sub
	
	Public Shared Function GetAddress(Optional ByVal Title As String = "", Optional ByVal Description As String = "") As String
		
		Dim frmRedirectionAddress As frmRedirectionAddress = New frmRedirectionAddress
		
		' An empty or missing Title or Description keeps the text set on the form itself.
		If Not String.IsNullOrEmpty(Title) Then
			frmRedirectionAddress.Text = Title
		End If
		
		If Not String.IsNullOrEmpty(Description) Then
			frmRedirectionAddress.lblDescription.Text = Description
		End If
		
		frmRedirectionAddress.ShowDialog()
		
		GetAddress = frmRedirectionAddress.msAddress
		frmRedirectionAddress.Dispose()
		
	End Function
End Class
