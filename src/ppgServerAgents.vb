' Loads and saves the remote administration settings of one host, covering the enabled flag,
' receive thread count, port, debug logging and address bindings. Initialise takes the host from
' the data dictionary and shows or hides controls depending on IsEnterpriseInstalled and IsRemote.
' It then fills the fields from the GetRA functions. Change handlers mark the page dirty and set
' the restart flag. CanApplyChanges checks the thread count and the port, then ApplyChanges writes
' each value through the SetRA calls.
Option Strict Off
Option Explicit On

Imports CylaTia.Administration

Friend Class ppgServerAgents
	Inherits GenericPropertyPageControl
	
	'The host name that this property sheet is being used with.
	Private msHost As String
	''' <summary>
	''' Read only by ApplyChanges to decide on the restart warning. Toggling chkEnabled alone never
	''' sets it.
	''' </summary>
	Private mbServiceRestartNeeded As Boolean
	
	
	Private Sub chkDebugLog_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDebugLog.CheckStateChanged
		
		Dirty = True
		mbServiceRestartNeeded = True
		
		' The path controls are usable only while debug logging is on.
		txtDebugLogPath.Enabled = chkDebugLog.Checked
		cmdBrowseDebug.Enabled = chkDebugLog.Checked
		lblDebugPath.Enabled = chkDebugLog.Checked
		
	End Sub
	
	Private Sub chkEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnabled.CheckStateChanged
		
		Dirty = True
		txtMaxReceiveThreads.Enabled = chkEnabled.Checked
		txtPort.Enabled = chkEnabled.Checked
		
	End Sub
	
	Private Sub cmdBrowseDebug_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseDebug.Click
		
		Dim oBrowse As New FolderBrowserDialog
		
		oBrowse.SelectedPath = txtDebugLogPath.Text
		
		If oBrowse.ShowDialog = Windows.Forms.DialogResult.OK Then
			txtDebugLogPath.Text = oBrowse.SelectedPath
			' The flag is raised only when the dialog returns OK, so cancelling leaves it
			' unchanged.
			mbServiceRestartNeeded = True
		End If
		
	End Sub
	
	Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
		
		msHost = CStr(Data("host"))
		
		txtMaxReceiveThreads.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
		
		' When this returns false, both frames are hidden, but the values below are still loaded
		' and saved.
		If IsEnterpriseInstalled(msHost) Then
			
			'Remote administration
			If IsRemote(msHost) Then
				
				'We don't set bindings for remote servers
				frBinding.Visible = False
				optBindAll.Visible = False
				optBindSelected.Visible = False
				lstIPs.Visible = False
				
			Else
				
				Dim oIPs As Net.IPAddress()
				Dim oIP As Net.IPAddress
				
				'Get a list of IP addresses we can bind to
				oIPs = GetIPAddresses(4)
				
				'Set our bindings
				lstIPs.Items.Add("127.0.0.1")
				
				For Each oIP In oIPs
					lstIPs.Items.Add(oIP.ToString)
				Next 
				
				' This must run after the list is filled, because SetBindings checks items by
				' matching their text. A stored address that is not in the list is ignored.
				SetBindings(GetRABindings(msHost))
				
			End If
			
			
		Else
			
			frRemoteAdmin.Visible = False
			frBinding.Visible = False
			
		End If
		
		txtMaxReceiveThreads.Text = CStr(GetRAThreads(msHost))
		txtPort.Text = CStr(GetRAPort(msHost))
		chkDebugLog.Checked = (GetRADebugEnabled(msHost) = 1)
		txtDebugLogPath.Enabled = chkDebugLog.Checked
		cmdBrowseDebug.Enabled = chkDebugLog.Checked
		txtDebugLogPath.Text = GetRADebugLogPath(msHost)
		chkEnabled.Checked = (GetRAEnabled(msHost) = 1)
		
		' CheckStateChanged fires only on a real change, so the handler is called directly to set
		' the enabled state of the thread and port boxes even when the box was already in that
		' state.
		chkEnabled_CheckStateChanged(chkEnabled, New System.EventArgs())
		
		' Loading the values above raises the change handlers, so the restart flag is cleared here.
		mbServiceRestartNeeded = False
		
	End Sub
	
	Private Sub optBindAll_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBindAll.CheckedChanged
		
		Dirty = True
		mbServiceRestartNeeded = True
		lstIPs.Enabled = Not optBindAll.Checked
		' Choosing all addresses checks every list item.
		If optBindAll.Checked Then SetBindings("(All)")
		
	End Sub
	
	Private Sub optBindSelected_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBindSelected.CheckedChanged
		
		Dirty = True
		mbServiceRestartNeeded = True
		lstIPs.Enabled = optBindSelected.Checked
		
	End Sub
	
	Protected Overrides Function CanApplyChanges() As Boolean
		
		Dim bOK As Boolean = True
		
		' The plain And, unlike AndAlso, makes the port still get parsed when thread validation
		' fails.
		bOK = txtMaxReceiveThreads.Validate(Nothing) And bOK
		Dim iPort As Integer
		bOK = Integer.TryParse(txtPort.Text, iPort) And bOK
		
		Return bOK
		
	End Function
	
	
	Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
		
		Try
			
			Dim iIntEnabled As Integer
			
			' IIf returns Object, so CInt turns it into the 1 or 0 that Initialise compares
			' against.
			iIntEnabled = CInt(IIf(chkEnabled.Checked, 1, 0))
			SetRAEnabled(iIntEnabled, msHost)
			
			'These may have no value.
			With txtMaxReceiveThreads
				' CInt throws on empty text and lands in the Catch. Any setting already written by
				' SetRAEnabled stays saved. Writing the number back normalises the text, for
				' example "080" becomes "80", which fires TextChanged again.
				iIntEnabled = CInt(.Text)
				SetRAThreads(iIntEnabled, msHost)
				.Text = CStr(iIntEnabled)
			End With
			
			With txtPort
				iIntEnabled = CInt(.Text)
				SetRAPort(iIntEnabled, msHost)
				.Text = CStr(iIntEnabled)
			End With
			
			iIntEnabled = CInt(IIf(chkDebugLog.Checked, 1, 0))
			SetRADebugEnabled(iIntEnabled, msHost)
			
			' When logging is off, the stored path is left as it was.
			If chkDebugLog.Checked Then
				With txtDebugLogPath
					SetRADebugLogPath(.Text, msHost)
				End With
			End If
			
			' Bindings are saved only for a local host, matching Initialise, which hides them for
			' remote hosts.
			If Not IsRemote(msHost) Then
				
				If optBindAll.Checked Then
					
					SetRABindings("(All)", msHost)
					
				Else
					
					Dim oIPs As New Generic.List(Of String)
					Dim oItem As Object
					
					For Each oItem In lstIPs.CheckedItems
						oIPs.Add(oItem.ToString)
					Next 
					
					Dim sIPs As String = String.Join(";", oIPs.ToArray)
					SetRABindings(sIPs, msHost)
					
				End If
				
			End If
			
			If mbServiceRestartNeeded Then ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the management service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			
		Catch ex As Exception
			BrateTecSnapIn.ReportSnapInException(ex, Nothing)
			' Success is only ever cleared here and never set to True.
			Success = False
		End Try
		
	End Sub
	
	
	Private Sub txtMaxReceiveThreads_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxReceiveThreads.TextChanged
		
		Dirty = True
		mbServiceRestartNeeded = True
		
	End Sub
	
	Private Sub txtMaxReceiveThreads_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxReceiveThreads.KeyPress
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		' Only digits, Enter (13) and Backspace (8) pass. Any other key becomes Chr(0) and is
		' marked handled.
		If (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) And Not (KeyAscii = 13) And Not (KeyAscii = 8) Then
			KeyAscii = 0
		End If
		
		eventArgs.KeyChar = Chr(KeyAscii)
		
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txtPort_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPort.TextChanged
		
		Dirty = True
		mbServiceRestartNeeded = True
		
	End Sub
	
	Private Sub txtPort_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPort.KeyPress
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		' Same filter as for the thread count.
		If (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) And Not (KeyAscii = 13) And Not (KeyAscii = 8) Then
			KeyAscii = 0
		End If
		
		eventArgs.KeyChar = Chr(KeyAscii)
		
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	''' <summary>
	''' Never unchecks items, so it only adds checks to whatever is already checked.
	''' </summary>
	Private Sub SetBindings(ByRef sIP As String)
		
		Dim lCount As Integer
		Dim oIP As String
		Dim aIPs() As String
		
		'Set our bindings
		If sIP = "(All)" Or String.IsNullOrEmpty(sIP) Then
			
			optBindAll.Checked = True
			
			For lCount = 0 To lstIPs.Items.Count - 1
				lstIPs.SetItemChecked(lCount, True)
			Next 
			
		Else
			
			optBindSelected.Checked = True
			
			aIPs = sIP.Split(";".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
			
			For Each oIP In aIPs
				Dim ind As Integer = lstIPs.Items.IndexOf(oIP)
				If ind >= 0 Then lstIPs.SetItemChecked(ind, True)
			Next
			
		End If
		
	End Sub
End Class
