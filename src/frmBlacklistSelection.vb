' Shows a modal dialog for choosing one reverse DNS blacklist entry, read from registry subkeys
' under the SMTP connector settings, and shows each entry's lookup details when it is selected.
' SelectBlacklist creates the form and fills both the list box and msKeys through LoadBLItems
' while Loading is set, then shows the dialog, returns msBlacklist and disposes the form. The list
' box and msKeys stay in step by index. OK or a double-click stores the selected item's text, and
' Close stores an empty string.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32

Friend Class frmBlacklistSelection
	Inherits System.Windows.Forms.Form

	Private msHost As String
	''' <summary>
	''' One tProgInfo per list row, in the same order, so a row index is also an index into this
	''' list.
	''' </summary>
	Private msKeys As List(Of tProgInfo)
	Private msBlacklist As String
	''' <summary>
	''' LoadBLItems sets SelectedIndex to 0 before msKeys is assigned, so this flag keeps the
	''' selection handler from reading msKeys too early.
	''' </summary>
	Private Loading As Boolean = False

	Public Class tProgInfo
		Public sKey As String
		Public sInfo As String
		Public sName As String
		Public sEnabled As Integer
		Public sDNS As String
		Public sDNSPath As Integer
		Public sRecordType As Integer
		Public sCustom As Integer
		Public sResponse As String
	End Class

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		msBlacklist = ""
		Me.Close()
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		If (Me.lstRBLs.SelectedIndex >= 0) Then
			msBlacklist = Me.lstRBLs.SelectedItem.ToString
		End If

		Me.Close()
	End Sub

	Public Shared Function SelectBlacklist(ByRef sHost As String) As String
		Dim oScn As New frmBlacklistSelection

		oScn.msHost = sHost

		oScn.Loading = True
		oScn.msKeys = LoadBLItems(oScn.lstRBLs, sHost)
		oScn.Loading = False

		' The selection change during loading was suppressed, so the details are filled in here
		' explicitly.
		If (oScn.lstRBLs.Items.Count > 0) Then
			oScn.lstRBLs.SelectedIndex = 0
			oScn.DisplayKey(oScn.lstRBLs.SelectedIndex)
		End If

		oScn.ShowDialog()

		' If OK is clicked with no row selected, msBlacklist is never assigned.
		SelectBlacklist = oScn.msBlacklist
		oScn.Dispose()
	End Function

	Private Sub frmBlacklistSelection_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.txtPath.Text = "Zone Lookup"

	End Sub

	Public Shared Function LoadBLItems(ByVal List As System.Windows.Forms.ListBox, ByVal sHost As String) As List(Of frmBlacklistSelection.tProgInfo)
		Dim oBLInfo As frmBlacklistSelection.tProgInfo, oBLItem As String
		Dim sItemNames() As String
		Dim i As Integer

		List.Items.Clear()

		LoadBLItems = New List(Of tProgInfo)

		Using oBLItems As RegistryKey = CylaTiaRegistry.OpenKey("connectors\smtp\Reverse DNS Blacklist", False)
			If (oBLItems Is Nothing) = False Then

				sItemNames = oBLItems.GetSubKeyNames

				' With no subkeys, UBound is -1 and the loop body never runs.
				For i = 0 To UBound(sItemNames)
					oBLItem = sItemNames(i)

					oBLInfo = New tProgInfo

					With oBLInfo
						.sName = GetBLName(oBLItem)

						.sKey = oBLItem
						.sEnabled = GetBLItemEnabled(oBLItem, "RBL", sHost)
						.sDNS = GetBLNameServer(oBLItem)
						.sInfo = GetBLDescription(oBLItem)
						.sDNSPath = GetBLDNSPath(oBLItem, sHost)
						.sRecordType = GetBLRecordType(oBLItem)
						.sCustom = GetBLCustom(oBLItem)
						.sResponse = GetBLResponse(oBLItem)
					End With

					LoadBLItems.Add(oBLInfo)

					' Only sName is shown, so the caller receives the display name rather than the
					' subkey name sKey.
					List.Items.Add(oBLInfo.sName)
				Next

				oBLItems.Close()
			End If
		End Using

		If (List.Items.Count > 0) Then
			List.SelectedIndex = 0
		End If

	End Function


	Private Sub lstRBLs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstRBLs.SelectedIndexChanged
		If (Loading = False) Then
			DisplayKey(Me.lstRBLs.SelectedIndex)
		End If
	End Sub

	Private Sub DisplayKey(ByRef sKey As Integer)
		Dim lVal As Integer

		lVal = msKeys(sKey).sDNSPath

		' A value of 0 means a zone lookup; any other value means a host lookup.
		If (lVal = 0) Then
			txtPath.Text = "Zone Lookup"
			lblPathLabel.Text = "Name server:"
		Else
			lblPathLabel.Text = "Zone:"
			txtPath.Text = "Host Lookup"
		End If

		txtDNS.Text = msKeys(sKey).sDNS

		lVal = msKeys(sKey).sRecordType
		' These are the standard DNS record type codes. Any other value leaves txtType showing the
		' previous entry's text.
		Select Case lVal
			Case 1
				txtType.Text = "Address (A)"
			Case 2
				txtType.Text = "Name Server (NS)"
			Case 12
				txtType.Text = "Pointer (PTR)"
			Case 15
				txtType.Text = "Mail Exchanger (MX)"
		End Select

		txtResponse.Text = msKeys(sKey).sResponse
		lblInfo.Text = msKeys(sKey).sInfo

	End Sub

	Private Sub lstRBLs_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstRBLs.DoubleClick
		If (Me.lstRBLs.SelectedIndex >= 0) Then
			msBlacklist = Me.lstRBLs.SelectedItem.ToString
			Me.Close()
		End If
	End Sub

End Class
