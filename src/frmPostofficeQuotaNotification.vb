' Shows a modal dialog that reads and saves mailbox quota notification settings for a postoffice,
' or globally, through SystemOption. SetQuota stores the host and postoffice on a new form and
' shows it. The Load handler then reads "Mailbox-Quota-Status" and "Mailbox-Quota" to set the
' radio buttons and the percentage list. OK writes the status, and writes the percentage only when
' notifications are on. Cancel closes without saving.
Option Strict Off
Option Explicit On
Friend Class frmPostofficeQuotaNotification
	Inherits System.Windows.Forms.Form

	Private msHost As String
	Private msPostoffice As String
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim oOption As New SystemOption
		
		oOption.Host = msHost
		oOption.SetHost()
		
		oOption.Query = msPostoffice
		' An empty or Nothing postoffice uses the global scope with the key "GLOBAL". Any other
		' value uses host scope keyed by the postoffice name. Load applies the same rule.
		If System.String.IsNullOrEmpty(oOption.Query) = True Then
			oOption.Scope = SystemOption.enumScope.geGlobal
			oOption.Query = "GLOBAL"
		Else
			oOption.Scope = SystemOption.enumScope.geHost
		End If
		oOption.ValueName = "Mailbox-Quota-Status"
		
		' Option 0 saves status "0" and leaves the saved percentage unchanged. Otherwise the code
		' saves status "1" and then the list text, for example "15".
		If _optQuotaNotifications_0.Checked = True Then
			oOption.Value = "0"
			oOption.SetOption()
		Else
			oOption.Value = "1"
			oOption.SetOption()
			
			oOption.ValueName = "Mailbox-Quota"
			oOption.Value = Me.lstNotifyPercent.Text
			oOption.SetOption()
		End If
		
        Me.Close()
	End Sub
	
	' Main entry point for form
	Public Shared Sub SetQuota(ByRef sHost As String, ByRef sPostoffice As String)
		Dim oForm As frmPostofficeQuotaNotification

		oForm = New frmPostofficeQuotaNotification
		
		' These fields must be set before ShowDialog, because the Load handler reads them.
		oForm.msHost = sHost
		oForm.msPostoffice = sPostoffice
		
		oForm.ShowDialog()
	End Sub
	
	Private Sub frmPostofficeQuotaNotification_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim oOption As SystemOption
		
		lstNotifyPercent.Items.Clear()
		
		lstNotifyPercent.Items.Add("5")
		lstNotifyPercent.Items.Add("10")
		lstNotifyPercent.Items.Add("15")
		lstNotifyPercent.Items.Add("20")
		lstNotifyPercent.Items.Add("25")
		lstNotifyPercent.Items.Add("30")
		lstNotifyPercent.Items.Add("35")
		lstNotifyPercent.Items.Add("40")
		lstNotifyPercent.Items.Add("45")
		lstNotifyPercent.Items.Add("50")
		
		lstNotifyPercent.SelectedIndex = 0
        
		oOption = New SystemOption
		oOption.Host = msHost
		oOption.SetHost()
		
		oOption.Query = msPostoffice
		If System.String.IsNullOrEmpty(oOption.Query) = True Then
			oOption.Scope = SystemOption.enumScope.geGlobal
			oOption.Query = "GLOBAL"
		Else
			oOption.Scope = SystemOption.enumScope.geHost
		End If
		oOption.ValueName = "Mailbox-Quota-Status"
		oOption.GetOption()
		
		' Any value other than "1", including an unset one, shows notifications as off.
		If oOption.Value = "1" Then
			_optQuotaNotifications_1.Checked = True
			lstNotifyPercent.Enabled = True
		Else
			_optQuotaNotifications_0.Checked = True
			lstNotifyPercent.Enabled = False
		End If
		
		oOption.ValueName = "Mailbox-Quota"
		oOption.GetOption()
		
		On Error Resume Next
		lstNotifyPercent.Text = oOption.Value
	End Sub


    Private Sub _optQuotaNotifications_0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optQuotaNotifications_0.CheckedChanged
        ' The list is enabled only while option 1 (notifications on) is checked.
        lstNotifyPercent.Enabled = _optQuotaNotifications_1.Checked
    End Sub
End Class
