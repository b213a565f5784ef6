' Shows and edits, for one postoffice or one mailbox inside it, whether each mail protocol or
' service is enabled, disabled, delegated to mailboxes or not installed. Initialise reads the
' postoffice, optional mailbox and host from the page data, hides the rows whose licence checks
' fail, then fills every combo box through GetServiceState. ApplyChanges writes the combo boxes
' back through SetServicesState and SetServiceState, which store index 0 as "1", index 2 as "2"
' and anything else as "0". Any selection change marks the page dirty so that ApplyChanges runs.
Imports ARPDev.Net
Imports ARPDev.Net.Helper
Imports CylaTia.Administration
Imports CylaTia.Administration.Web
Friend Class ppgServiceSelection
	Inherits GenericPropertyPageControl

	Private Enum ServiceState
		Enabled = 0
		Disabled = 1
		NotInstalled = 2
	End Enum

	Private msPostoffice As String
	''' <summary>
	''' Stays empty when the page data has no "mailbox" key, and an empty value makes both reading
	''' and writing work at postoffice scope.
	''' </summary>
	Private msMailbox As String = String.Empty
	Private msHost As String

	Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
		msPostoffice = CStr(Data.Item("postoffice"))

		If Data.ContainsKey("mailbox") Then
			msMailbox = CStr(Data.Item("mailbox"))
		End If

		msHost = CStr(Data.Item("host"))
		lblActiveSync.Visible = ActiveSyncLicensed()
		lstActiveSyncStatus.Visible = lblActiveSync.Visible

		lblMAPI.Visible = MAPILicensed()
		lstMAPIStatus.Visible = lblMAPI.Visible

		lblChat.Visible = ChatLicensed()
		lstChatStatus.Visible = lblChat.Visible

		GetServicesState(msPostoffice, msMailbox)
	End Sub

	Private Function ActiveSyncLicensed() As Boolean
		' A missing registry value reads as 0, so ActiveSync counts as licensed only when the
		' value is exactly 1.
		Return RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia", "ActiveSync", 0, msHost) = 1
	End Function

	Private Function MAPILicensed() As Boolean
		Dim miEdition As CylaTiaEdition = GetCylaTiaEdition(gHost)

		' For example, edition 750 passes whatever the version, while edition 500 needs product
		' version 8 or later, and edition 250 always fails.
		If CInt(miEdition) < 700 Then
			If GetProductVersion("") < 8 OrElse CInt(miEdition) < 300 Then
				Return False
			End If
		End If

		Return True
	End Function

	Private Function ChatLicensed() As Boolean
		Dim miEdition As CylaTiaEdition = GetCylaTiaEdition(gHost)

		' Needs product version 10 or later and edition 200 or more; edition 300 on version 9
		' gives False.
		If GetProductVersion("") <= 9 OrElse CInt(miEdition) < 200 Then
			Return False
		End If

		Return True
	End Function

	''' <summary>
	''' Always adds Enabled (index 0) and Disabled (index 1), then may add a third item at index 2
	''' ("Mailbox", "Access Denied" or "Not Installed").
	''' </summary>
	Public Sub GetServiceState(ByVal Postoffice As String, ByVal Mailbox As String, ByVal ServiceName As String, _
		ByVal ServiceCode As String, ByRef oList As ComboBox, _
		Optional ByVal AllowPostofficeMailboxDelegation As Boolean = False, _
		Optional ByVal DefaultPostofficeValue As String = "1")
		Dim iState As Integer
		Dim bIsInstalled As Boolean
		Dim oManager As Web.Servers.IWebServerManagerFactory

		oList.Items.Clear()

		' Determine if the component is installed.
		If ServiceName = "Webmail" Then
			oManager = Web.Servers.Site.GetWebServerManagerFactory()

			If oManager IsNot Nothing Then
				Using oServers As Web.Servers.IWebServerManager = oManager.InstantiateManager()
					bIsInstalled = oServers.ApplicationPools.ContainsKey("CylaTiaAppPool")
				End Using
			End If
		ElseIf ServiceName = "MEMAPIS" Then
			bIsInstalled = MAPILicensed()
		ElseIf ServiceName = "ActiveSync" Then
			bIsInstalled = ActiveSyncLicensed()
		Else
			' Services without a special check count as installed when their Windows service key
			' on gHost has a non-empty DisplayName.
			bIsInstalled = (RegistryAccess.GetRegistryString("SYSTEM\CurrentControlSet\Services\" & ServiceName, "DisplayName", gHost, "") <> "")
		End If

		oList.Items.Add("Enabled")
		oList.Items.Add("Disabled")
		oList.SelectedIndex = 0

		If bIsInstalled Then
			' Check the configuration for each service....
			Dim oServerStatus As Integer = 2

			If ServiceName = "MEXMPPS" Then
				oServerStatus = RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\XMPP", "Status", 0, msHost)
			End If

			If oServerStatus = 1 Then
				oList.SelectedIndex = 0
				oList.Enabled = False
			ElseIf oServerStatus = 0 Then
				oList.SelectedIndex = 1
				oList.Enabled = False
			Else
				Dim oOption As New SystemOption
				oOption.Host = msHost
				oOption.SetHost()

				oOption.Query = Postoffice
				oOption.ValueName = ServiceCode
				oOption.Scope = Administration.ScopeType.EnumPostoffice
				oOption.Value = ""

				' GetOption's return value is compared with ServiceState.Enabled, that is 0, and
				' the call also fills oOption.Value with the stored postoffice setting.
				iState = oOption.GetOption()
				If Mailbox = "" Then
					If (AllowPostofficeMailboxDelegation = True) Or (oOption.Value = "2") Then
						oList.Items.Add("Mailbox")
					End If

					' A zero return from GetOption selects Enabled even when the stored value is
					' "2".
					If oOption.Value = "1" Or iState = ServiceState.Enabled Then
						oList.SelectedIndex = 0
					ElseIf oOption.Value = "2" Then
						oList.SelectedIndex = 2
					Else
						oList.SelectedIndex = 1
					End If
				Else
					' At mailbox scope, a postoffice value of "0" overrides the mailbox and locks
					' the box on "Access Denied".
					If oOption.Value = "0" Then
						' Service is disabled for postoffice. Disable for mailbox....
						oList.Items.Add("Access Denied")
						oList.Enabled = False
						oList.SelectedIndex = 2
					Else
						' If the service has been enabled/disabled for the postoffice and we allow it... 
						If (AllowPostofficeMailboxDelegation = True) AndAlso (oOption.Value <> "2") Then
							If Len(oOption.Value) = 0 Then
								oOption.Value = DefaultPostofficeValue
							End If

							Select Case oOption.Value
								Case "1"
									oList.SelectedIndex = 0
									oList.Enabled = False
								Case "2"
									oList.SelectedIndex = 1
								Case Else
									oList.SelectedIndex = 1
									oList.Enabled = False
							End Select
						Else
							' Otherwise the same option object is reused to read the mailbox-level
							' value, so any value other than "1" shows as Disabled.
							oOption.Query = Postoffice & "/" & Mailbox
							oOption.Scope = Administration.ScopeType.EnumMailbox

							If oOption.GetOption() <> ServiceState.Enabled Then
								' IIf evaluates both arms and returns an Object, so CInt turns the
								' enum into index 1 or 0.
								oList.SelectedIndex = CInt(IIf(oOption.Value <> "1", ServiceState.Disabled, ServiceState.Enabled))
							Else
								oList.SelectedIndex = ServiceState.Enabled
							End If

							oList.Enabled = True
						End If
					End If
				End If
			End If
		Else
			' Not Installed
			oList.Items.Add("Not Installed")
			oList.Enabled = False
			' The box is locked here, so SetServiceState never writes a value for a service that
			' is not installed.
			oList.SelectedIndex = 2
		End If
	End Sub

	''' <summary>
	''' The licensed-only rows are queried only under the same checks Initialise used for their
	''' visibility, and only XMPP allows delegation to mailboxes.
	''' </summary>
	Private Sub GetServicesState(ByVal sPostoffice As String, ByVal sMailbox As String)
		GetServiceState(sPostoffice, sMailbox, "MESMTPCS", "SMTP", lstSMTPStatus, False)
		GetServiceState(sPostoffice, sMailbox, "MEPOPS", "POP", lstPOPStatus, False)
		GetServiceState(sPostoffice, sMailbox, "MEHTTPS", "HTTPMail", lstHTTPMailStatus, False)
		GetServiceState(sPostoffice, sMailbox, "Webmail", "WebMail", lstWebMailStatus, False)
		GetServiceState(sPostoffice, sMailbox, "MEIMAPS", "IMAP", lstIMAPStatus, False)
		If ActiveSyncLicensed() Then
			GetServiceState(sPostoffice, sMailbox, "ActiveSync", "ActiveSync", lstActiveSyncStatus, False)
		End If

		If MAPILicensed() Then
			GetServiceState(sPostoffice, sMailbox, "MEMAPIS", "MAPI", lstMAPIStatus, False)
		End If

		If ChatLicensed() Then
			GetServiceState(sPostoffice, sMailbox, "MEXMPPS", "XMPP", lstChatStatus, True)
		End If
	End Sub

	Private Sub SetServiceState(ByVal Postoffice As String, ByVal Mailbox As String, ByVal ServiceName As String, ByVal ServiceCode As String, ByRef oList As ComboBox, Optional ByVal bAllowPostofficeMailboxDelegation As Boolean = False)
		' A box is written only when it is unlocked, and index 2 is saved only when delegation is
		' allowed.
		If (oList.Enabled = True) And (Not (oList.SelectedIndex = ServiceState.NotInstalled) Or bAllowPostofficeMailboxDelegation) Then
			Dim oOption As New SystemOption
			oOption.Host = msHost
			oOption.SetHost()

			If String.IsNullOrEmpty(Mailbox) Then
				oOption.Query = Postoffice
				oOption.Scope = Administration.ScopeType.EnumPostoffice
			Else
				oOption.Query = Postoffice & "/" & Mailbox
				oOption.Scope = Administration.ScopeType.EnumMailbox
			End If

			oOption.ValueName = ServiceCode

            ' Index 2 is stored as "2", meaning delegated to mailboxes. For example, selecting
            ' Disabled (index 1) stores "0".
            Select Case oList.SelectedIndex
                Case 0
                    oOption.Value = "1"
                    '"Enabled"
                Case 2
                    oOption.Value = "2"
                Case Else
                    oOption.Value = "0"
            End Select

			oOption.SetOption()
		End If
	End Sub

	Public Sub SetServicesState(ByVal sPostoffice As String, ByVal sMailbox As String)
		SetServiceState(sPostoffice, sMailbox, "MESMTPCS", "SMTP", lstSMTPStatus)
		SetServiceState(sPostoffice, sMailbox, "MEPOPS", "POP", lstPOPStatus)
		SetServiceState(sPostoffice, sMailbox, "MEHTTPS", "HTTPMail", lstHTTPMailStatus)
		SetServiceState(sPostoffice, sMailbox, "Webmail", "WebMail", lstWebMailStatus)
		SetServiceState(sPostoffice, sMailbox, "MEIMAPS", "IMAP", lstIMAPStatus)

		If ActiveSyncLicensed() Then
			SetServiceState(sPostoffice, sMailbox, "ActiveSync", "ActiveSync", lstActiveSyncStatus)
		End If

		If MAPILicensed() Then
			SetServiceState(sPostoffice, sMailbox, "MEMAPIS", "MAPI", lstMAPIStatus)
		End If

		If ChatLicensed() Then
			SetServiceState(sPostoffice, sMailbox, "MEXMPPS", "XMPP", lstChatStatus, True)
		End If
	End Sub

	''' <summary>
	''' A failure is reported and Success is set to False, but options already written by earlier
	''' SetServiceState calls stay written.
	''' </summary>
	Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
		Try
			SetServicesState(msPostoffice, msMailbox)
		Catch thrownException As Exception
			BrateTecSnapIn.ReportSnapInException(thrownException, Nothing)
			Success = False
		End Try

	End Sub

	Private Sub lstMAPIStatus_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dirty = True
	End Sub

	''' <summary>
	''' Every status combo box shares this handler, so any selection change marks the page for
	''' ApplyChanges.
	''' </summary>
	Private Sub PageDirty(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSMTPStatus.SelectedIndexChanged, lstPOPStatus.SelectedIndexChanged, lstHTTPMailStatus.SelectedIndexChanged, lstWebMailStatus.SelectedIndexChanged, lstIMAPStatus.SelectedIndexChanged, lstActiveSyncStatus.SelectedIndexChanged, lstMAPIStatus.SelectedIndexChanged, lstChatStatus.SelectedIndexChanged
		Dirty = True
	End Sub

End Class
