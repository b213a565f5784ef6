' Lets the user pick a webmail base folder from a modal dialog. SelectBase lists the
' subdirectories of the WebMail web app root in the combo box, shows the form, then reads msBase,
' which the OK or Cancel handler sets before closing. The chosen folder name is returned, or an
' empty string on Cancel or when nothing is selected.
Imports System.IO

Friend Class frmSelectBase
	Inherits System.Windows.Forms.Form
	Dim msBase As String
	'**
	' Name:         cmdCancel_Click
	' Inputs:       eventSender As System.Object, _
	'               eventArgs As System.EventArgs
	'
	' Returns:      None
	'**
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		msBase = ""
		Close()
	End Sub
	'**
	' Name:         cmdOK_Click
	' Inputs:       eventSender As System.Object, _
	'               eventArgs As System.EventArgs
	'
	' Returns:      None
	'**
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		If cboBase.SelectedItem Is Nothing Then
			msBase = ""
		Else
			msBase = cboBase.SelectedItem.ToString
		End If
		Close()
	End Sub
	Public Shared Function SelectBase(ByRef sBase As String, ByRef sHost As String) As String
		Dim bASPX As Boolean
		Dim dir As DirectoryInfo
		Dim subdir As DirectoryInfo
		Dim frm As New frmSelectBase
		Dim sAppType As String
		Dim bShow As Boolean
		sAppType = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\WEBMAIL", "ApplicationType", "", "")
		' The comparison ignores case, so "aspx" also enables filtering through IsValidBaseFolder.
		' Any other value lists every subdirectory.
		bASPX = (String.Compare(sAppType, "ASPX", True) = 0)
		dir = New DirectoryInfo(modConfig.GetWebAppBaseRoot("WebMail"))
		For Each subdir In dir.GetDirectories
			bShow = True
			If (bASPX) Then
				bShow = CylaTia.Administration.Web.WebApplication.Settings.IsValidBaseFolder(subdir, True)
			End If
			If bShow Then
				frm.cboBase.Items.Add(subdir.Name)
			End If
		Next
		' Preselecting the first entry lets OK return a name without user input. An empty list
		' leaves SelectedItem as Nothing, so OK yields "".
		If frm.cboBase.Items.Count > 0 Then
			frm.cboBase.SelectedIndex = 0
		End If
		frm.ShowDialog()
		SelectBase = frm.msBase
		frm.Dispose()
	End Function
End Class
