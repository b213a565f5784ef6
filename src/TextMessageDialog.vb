' Displays caller-set message text under a caller-set title; the close button only hides the form.
Imports System.Windows.forms
Imports System.runtime.InteropServices

Friend Class TextMessageDialog
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Set both fields before the form first loads; the load handler copies them once.
    ''' </summary>
    Public TextMessage As String
	Public DialogTitle As String
	
	Private Sub Close_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Close_Renamed.Click
		Me.Hide()
	End Sub
	
	Private Sub TextMessageDialog_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.Text = DialogTitle
        TextMessageBox.Text = TextMessage
	End Sub
End Class
