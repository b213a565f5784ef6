' A modal dialog that turns the inbound SMTP scripts for the MAIL, RCPT and DATA commands on or
' off for one host and opens the shared script file for editing. ShowScript creates the form,
' stores the host in msHost, sets the three check boxes from registry values, shows the dialog
' modally and then disposes it. OK writes the three flags back to the same host as 1 or 0 and
' closes. Close leaves the registry unchanged. Edit works only for a local host: it creates a
' default VBScript template if none exists, then opens the file in an editor.
Option Strict Off
Option Explicit On
Imports System.IO
Friend Class frmScript
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Set by ShowScript before the dialog is shown, and used by every handler to choose which
	''' host's registry and configuration folder it works on.
	''' </summary>
	Public msHost As String
	
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		
		Me.Close()
		
	End Sub
	
	Private Sub cmdEditScript_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditScript.Click
		
		Dim sPath As String
		Dim sScript As String
		Dim sw As StreamWriter
		' For a remote host this click does nothing at all.
		If Not IsRemote(msHost) Then
			
			'Ensure the Scripts subdirectory is present
            sPath = GetMailConfigDirectory(msHost) & "\Scripts"
            sScript = Path.Combine(sPath, "SMTP-Inbound.VBS")
			' CreateDirectory does nothing when the folder already exists, so calling it on every
			' click is harmless.
			Directory.CreateDirectory(sPath)
			
			' The template is written only when the file is missing, so an existing script and its
			' edits are never overwritten.
			If Not File.Exists(sScript) Then
				
				sw = New StreamWriter(sScript)
				
                sw.WriteLine("Dim ME_ResultData")
                sw.WriteLine("Const ME_Success = 1")
                sw.WriteLine("Const ME_Failure = 0")
                sw.WriteLine("")
                sw.WriteLine("' ME_ResultData is the string that will be used as the response string")
                sw.WriteLine("'")
                sw.WriteLine("' Return ME_Success for the command to succeed")
                sw.WriteLine("' Return ME_Failure for the command to fail")
                sw.WriteLine("'")
                sw.WriteLine("' See comments in each function for further details about returning success/failure")
                sw.WriteLine("'")
                sw.WriteLine("' Available substitutions. Wrap with %, eg. %SUBSTITUTION%")
                sw.WriteLine("'")
                sw.WriteLine("' IPADDRESS      IP address of the connection")
                sw.WriteLine("' POSTOFFICE     Postoffice which")
                sw.WriteLine("' SENDER         Sender address in CylaTia format ([SMTP:address])")
                sw.WriteLine("' RECIPIENTS     Recipient list ([SMTP:address];[SMTP:address];etc)")
                sw.WriteLine("' RECIPIENT      Current recipient address")
                sw.WriteLine("' RESPONSE       The response that willl currently be sent")
                sw.WriteLine("' HELO           The string the remote server sent in the EHLO/HELO command")
                sw.WriteLine("' SENDERAUTH     0 or 1 depending on whether the sender has authenticated")
                sw.WriteLine("")
                sw.WriteLine("function ME_MAIL()")
                sw.WriteLine("")
				' The %NAME% tokens are left in the template as written; the script's own header
				' says they are substituted before it runs.
				sw.WriteLine("  if %SENDERAUTH%=1 then")
				' Each reply ends with Chr(13) & Chr(10), the CR LF line ending that SMTP replies
				' use.
				sw.WriteLine("    ME_ResultData = ""250 %SENDER% connection from %IPADDRESS% authenticated."" & Chr(13) & Chr(10)")
				sw.WriteLine("  else")
				sw.WriteLine("    ME_ResultData = ""250 %SENDER% OK."" & Chr(13) & Chr(10)")
				sw.WriteLine("  end if")
				sw.WriteLine("")
				sw.WriteLine("  ME_MAIL = ME_Success")
                sw.WriteLine("")
                sw.WriteLine("end function")
                sw.WriteLine("")
                sw.WriteLine("")
                sw.WriteLine("function ME_RCPT()")
                sw.WriteLine("")
                sw.WriteLine("  'Returning a failure will stop the recipient from being accepted by CylaTia")
                sw.WriteLine("  'If you return a success, CylaTia will still do all subsequent checks and")
                sw.WriteLine("  'can still reject the recipient. ME_ResultData is only used if this function")
                sw.WriteLine("  'returns ME_Failure")
                sw.WriteLine("")
                sw.WriteLine("  ME_ResultData = ""250 OK"" & Chr(13) & Chr(10)")
                sw.WriteLine("  ME_RCPT = ME_Success")
                sw.WriteLine("")
                sw.WriteLine("end function")
                sw.WriteLine("")
                sw.WriteLine("")
                sw.WriteLine("function ME_DATA()")
                sw.WriteLine("")
                sw.WriteLine("  'ME_ResultData is only used if this function returns ME_Failure")
                sw.WriteLine("")
                sw.WriteLine("  ME_ResultData = ""354 OK"" & Chr(13) & Chr(10)")
                sw.WriteLine("  ME_DATA = ME_Success")
                sw.WriteLine("")
                sw.WriteLine("end function")
                sw.WriteLine("")
                sw.WriteLine("")
                ' Returns the module-level ME_ResultData, so the caller can read the reply text
                ' after running one of the handler functions.
                sw.WriteLine("function ME_GetResultData()")
                sw.WriteLine("   ME_GetResultData=ME_ResultData")
                sw.WriteLine("end function")

				' Closing flushes the buffered lines and releases the file before the editor opens
				' it.
				sw.Close()
				
			End If
			
			' Runs whether the template was just written or already existed.
			BrateTecSnapIn.EditFile(sScript)
			
		End If
		
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' IIf returns an Object; with Option Strict Off it converts to 1 or 0 here. The key
        ' differs from the one read in ShowScript only in letter case, and Windows registry key
        ' names ignore case.
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP\Scripts", "MAIL Script Status", IIf(Me.chkMAILFROM.Checked, 1, 0), msHost)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP\Scripts", "RCPT Script Status", IIf(Me.chkRCPTTO.Checked, 1, 0), msHost)
        SetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\SMTP\Scripts", "DATA Script Status", IIf(Me.chkDATA.Checked, 1, 0), msHost)

        Me.Close()
		
	End Sub
	
	Public Shared Sub ShowScript(ByRef sHost As String)
		
		Dim oScript As New frmScript
		
		oScript.msHost = sHost
		
		' A missing value falls back to 0, so the box starts unchecked. Only a stored value of
		' exactly 1 checks it.
		oScript.chkMAILFROM.Checked = (RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp\Scripts", "MAIL Script Status", 0L, oScript.msHost) = 1)
		oScript.chkRCPTTO.Checked = (RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp\Scripts", "RCPT Script Status", 0L, oScript.msHost) = 1)
		oScript.chkDATA.Checked = (RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\connectors\smtp\Scripts", "DATA Script Status", 0L, oScript.msHost) = 1)
		oScript.ShowDialog()
		' A form shown with ShowDialog is not disposed when it closes, so it is released here
		' after the dialog returns.
		oScript.Dispose()
		
	End Sub
End Class
