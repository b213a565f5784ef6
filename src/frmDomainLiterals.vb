' Edits the semicolon-separated list of local IP addresses that modConfig stores for one host.
' SetLiterals puts the host into msHost before showing the form, the Load handler reads that
' host's stored list into lstAddresses, and the add and remove buttons change only the on-screen
' list. OK joins the items and writes them back, while Close discards the edits.
Imports CylaTia.Administration

Friend Class frmDomainLiterals
	Inherits System.Windows.Forms.Form
	
    Dim msHost As String
	
    Private Sub cmdAddIP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddIP.Click
        Dim AllowIPv6Addresses As Boolean = False

        Dim IP As String = frmAddIP.GetIP(AllowIPv6Addresses, "", "", False, modConfig.GetIPv6SupportEnabled("SMTP"), False, False)

        ' An empty or Nothing result from the IP dialog adds nothing to the list.
        If Not String.IsNullOrEmpty(IP) Then
            lstAddresses.Items.Add(IP)
        End If
    End Sub
		
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	Public Shared Sub SetLiterals(ByRef sHost As String)
		Using frm As New frmDomainLiterals
			' msHost must be set before ShowDialog, because the Load handler reads it.
			frm.msHost = sHost
			frm.ShowDialog()
		End Using
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim sAddresses As String = String.Empty
		For Each s As String In lstAddresses.Items
			If Not String.IsNullOrEmpty(sAddresses) Then
				sAddresses &= ";"
			End If
			sAddresses &= s
		Next
        modConfig.SetLocalIPs(sAddresses, msHost)
		MessageBox.Show("Changing the local IP addresses requires a restart of the SMTP service before the setting becomes active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Me.Close()
	End Sub
	
	Private Sub cmdRemoveIP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveIP.Click
		' SelectedIndex is -1 when nothing is selected, and RemoveAt would throw on it.
		If lstAddresses.SelectedIndex >= 0 Then lstAddresses.Items.RemoveAt(lstAddresses.SelectedIndex)
	End Sub
	
	Private Sub frmDomainLiterals_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim sValues As String = modConfig.GetLocalIPs(msHost)
		' RemoveEmptyEntries drops the blanks from doubled or trailing separators, so "a;;b;"
		' loads as two entries.
		Dim arr() As String = sValues.Split(";".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
		
		For Each s As String In arr
			lstAddresses.Items.Add(s)
		Next
	End Sub
End Class
