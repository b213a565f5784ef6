' Shows a modal skin picker whose combo box is filled by LoadSkinList for the given base.
' SelectSkin returns the chosen skin name, or an empty string on Cancel.
Imports CylaTia.Administration.Console.modSkins

Friend Class frmSelectSkin
	Inherits System.Windows.Forms.Form
	Public msSkin As String
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdCancel.Click
		msSkin = ""
		Me.Close()
	End Sub
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdOK.Click
		' CStr turns a Nothing selection into "", so OK on an empty list returns an empty string.
		msSkin = CStr(cboSkin.SelectedItem)
		Me.Close()
	End Sub
	Public Shared Function SelectSkin(ByRef sBase As String) As String
		Dim frm As New frmSelectSkin

		Call LoadSkinList(frm.cboSkin, sBase)
		If frm.cboSkin.Items.Count > 0 Then
			frm.cboSkin.SelectedIndex = 0
		End If

		frm.ShowDialog()
		SelectSkin = frm.msSkin
		frm.Dispose()
	End Function
End Class
