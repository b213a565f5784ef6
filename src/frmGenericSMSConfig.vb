' Lets the user choose the port of an SMS-capable device and stores that choice in the registry.
' On load, the saved port and description are read, and the user is asked whether to scan for
' devices. A scan fills the list and shows which listed device matches the saved port. Set As
' Active changes only the two fields. OK writes them to the registry, and Cancel closes without
' saving.
Option Strict Off
Option Explicit On

Friend Class frmGenericSMSConfig
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Registry key that holds both the default port and its description.
	''' </summary>
	Const PORT_DETAILS_KEY As String = "SOFTWARE\CylaTia\CylaTia\Connectors\SMS\Ports"
	
	''' <summary>
	''' Compared against each list item's Text, which is its first column.
	''' </summary>
	Dim msActivePort As String
	Dim msPortDescription As String
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Both values are written even when the user has changed nothing.
	''' </summary>
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		modRegistry.SetRegistryString(PORT_DETAILS_KEY, "Default Port", msActivePort, "")
		modRegistry.SetRegistryString(PORT_DETAILS_KEY, "Port Description", msPortDescription, "")
		Me.Close()
	End Sub
	
	Private Sub cmdRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRefresh.Click
		RefreshDevicesList()
	End Sub
	
	
	Private Sub RefreshDevicesList()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		RefreshLabel.Visible = False
		lvDevices.Items.Clear()
		cmdSetAsActive.Enabled = False
		
		modSMSLib.lvListDevices(lvDevices)
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
		lblActiveDeviceLabel.Text = "None Selected"
		' The label stays "None Selected" unless a listed item's text equals the saved port. For
		' example, a row "COM3" with second column "Device A" gives "Device A on COM3".
		If lvDevices.Items.Count > 0 Then
			cmdSetAsActive.Enabled = True
			Dim oItem As System.Windows.Forms.ListViewItem
			
			For	Each oItem In lvDevices.Items
				If oItem.Text = msActivePort Then
					lblActiveDeviceLabel.Text = oItem.SubItems(1).Text & " on " & msActivePort
					Exit For
				End If
			Next 
		End If
	End Sub
	
	Private Sub cmdSetAsActive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetAsActive.Click
		
		' Only the first selected row is used, and nothing changes when no row is selected.
		If lvDevices.SelectedItems.Count > 0 Then
			
			Dim oItem As System.Windows.Forms.ListViewItem
			oItem = lvDevices.SelectedItems.Item(0)
			
			msActivePort = oItem.Text
			lblActiveDeviceLabel.Text = oItem.SubItems(1).Text & " on " & msActivePort
			' The stored description is the full label text, including the " on <port>" suffix.
			msPortDescription = lblActiveDeviceLabel.Text
		End If
		
	End Sub
	
	Private Sub frmGenericSMSConfig_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		msActivePort = RegistryAccess.GetRegistryString(PORT_DETAILS_KEY, "Default Port", "", "")
		msPortDescription = RegistryAccess.GetRegistryString(PORT_DETAILS_KEY, "Port Description", "", "")
		
		If MessageBox.Show("Do you wish to search your system SMS capable devices?" & vbNewLine & vbNewLine & "This may take approximately 2 minutes depending on your configuration.", "Search for SMS Devices", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
			RefreshDevicesList()
		Else
			' Without a scan the list stays empty, so selection is disabled and the saved
			' description is shown instead.
			lvDevices.Items.Clear()
			RefreshLabel.Visible = True
			lblActiveDeviceLabel.Text = msPortDescription
			cmdSetAsActive.Enabled = False
		End If
		
	End Sub
End Class
