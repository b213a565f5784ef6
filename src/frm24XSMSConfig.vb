Option Strict Off
Option Explicit On

''' <summary>
''' Account details for the 24X SMS gateway, opened from ppgSMSGeneral when "24X" is the chosen
''' gateway. They are kept beside the active device setting, under Connectors\SMS\Devices\24X
''' ("Username", "Password", "Sender ID"), like the port that frmGenericSMSConfig keeps for a local
''' device.
''' </summary>
Friend Class frm24XSMSConfig
	Inherits System.Windows.Forms.Form
	
	' The gateway whose account this is; frmIntelliSMSConfig keeps the same fields for its own gateway.
	Protected Overridable ReadOnly Property Gateway As String
		Get
			Return "24X"
		End Get
	End Property

	Private ReadOnly Property DEVICE_KEY As String
		Get
			Return "SOFTWARE\CylaTia\CylaTia\Connectors\SMS\Devices\" & Gateway
		End Get
	End Property
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		If String.IsNullOrEmpty(txtUsername.Text.Trim()) Then
			MessageBox.Show("You must enter the username of your " & Gateway & " account.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			txtUsername.Focus()
			Exit Sub
		End If
		' Every value is written on OK, so clearing a box clears the stored value.
		modRegistry.SetRegistryString(DEVICE_KEY, "Username", txtUsername.Text.Trim(), "")
		modRegistry.SetRegistryString(DEVICE_KEY, "Password", txtPassword.Text, "")
		modRegistry.SetRegistryString(DEVICE_KEY, "Sender ID", txtSender.Text.Trim(), "")
		Me.Close()
	End Sub
	
	Private Sub frm24XSMSConfig_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Text = Gateway & " Gateway"
		lblInfo.Text = "Enter the details of your " & Gateway & " account. Messages are sent through the " & Gateway & " gateway."
		' Missing values read as empty, so a gateway that was never set up opens with empty boxes.
		txtUsername.Text = RegistryAccess.GetRegistryString(DEVICE_KEY, "Username", "", "")
		txtPassword.Text = RegistryAccess.GetRegistryString(DEVICE_KEY, "Password", "", "")
		txtSender.Text = RegistryAccess.GetRegistryString(DEVICE_KEY, "Sender ID", "", "")
	End Sub
End Class
