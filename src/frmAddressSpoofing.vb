''' <summary>
''' Modal dialog for choosing an address-spoofing level of 0, 1 or 2, where SetAddressSpoofing
''' preselects the caller's value and the buttons record the choice in mnSetting.
''' </summary>
Friend Class frmAddressSpoofing
	Inherits System.Windows.Forms.Form

	Private mnSetting As Integer
	Private mnOriginalSetting As Integer

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' 10 marks a cancel, so SetAddressSpoofing restores the original value and returns False.
		mnSetting = 10
		Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		If optAnyone.Checked = True Then
			mnSetting = 0
		ElseIf optAuth.Checked = True Then 
			mnSetting = 1
		ElseIf optAuthConns.Checked = True Then 
			mnSetting = 2
		End If

		Me.Close()
	End Sub

	Public Shared Function SetAddressSpoofing(ByRef nAddressSpoofing As Integer) As Boolean
		Dim obj As New frmAddressSpoofing
		obj.mnOriginalSetting = nAddressSpoofing
		' Starting at 10 makes closing the window without OK count as a cancel.
		obj.mnSetting = 10

		Select Case nAddressSpoofing
			Case 1
				obj.optAuth.Checked = True
			Case 2
				obj.optAuthConns.Checked = True
			' Any other value, for example 7, preselects optAnyone.
			Case Else
				obj.optAnyone.Checked = True
		End Select

		obj.ShowDialog()

		If obj.mnSetting = 10 Then
			SetAddressSpoofing = False
			nAddressSpoofing = obj.mnOriginalSetting
		Else
			SetAddressSpoofing = True
			nAddressSpoofing = obj.mnSetting
		End If 
		obj.Dispose()
	End Function
End Class
