' Edits the filter script stored under CriteriaID and msPostoffice. Load fills the text box with
' the saved script and a list of tokens, and adds more tokens for higher product versions.
' Double-clicking a token inserts a CriteriaMet call at the caret. Check and Exit both run the
' same syntax check, but only Exit saves the script and then calls Filter.Filtering_SetReload.
Imports CylaTia.Administration

Friend Class frmScriptEditor
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Load and Exit read these two fields, so the caller must set them before the form loads.
	''' </summary>
	Public CriteriaID As String
	Public msPostoffice As String
	Private Function LaunchDocument(ByRef DocumentName As String) As Integer
		
		System.Diagnostics.Process.Start(DocumentName)

		' The result is always 1 and the only caller ignores it.
		LaunchDocument = 1
		
	End Function
	

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdCheck_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheck.Click

		Dim lRet As Integer
        Dim scriptCode As String
        Dim scriptText As String
        scriptCode = txtCondition.text
		scriptText = ""
		lRet = Filter.CheckScriptSyntax(scriptCode, scriptText)
		
		' A return of 2 counts as a failed check. The message only appears when Err also holds an
		' error number.
		If lRet = 2 Then
            If Err.Number <> 0 Then
                MsgBox(scriptText & "Error: " & Err.Number & " " & Err.Description, MsgBoxStyle.Critical, "Script Compilation Error")
            End If
		Else
			MsgBox("Script Enumeration Successful", MsgBoxStyle.Information, "CylaTia Scripting")
		End If
		
	End Sub


	Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
		Dim strScripts As String
		Dim lRC As Integer
		Dim strError As String

        strScripts = txtCondition.Text
        strError = ""

        lRC = Filter.CheckScriptSyntax(strScripts, strError)

        ' On a failed check the form stays open and nothing is saved or reported.
        If lRC = 2 Then
            Exit Sub
        End If

		Filter.SaveScript(CriteriaID, txtCondition.Text, msPostoffice)

		Call Filter.Filtering_SetReload()

		Close()

	End Sub


	Private Sub cmdSyntax_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSyntax.Click
		LaunchDocument("http://docs.example/help/filtering_scripting.asp")
	End Sub
	
	Private Sub frmScriptEditor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim Tokens As Collections.Generic.List(Of String)
		Dim strToken As String

		txtCondition.Text = Filter.LoadScript(CriteriaID, msPostoffice)

		Tokens = Filter.GetScriptTokens
		
		For Each strToken In Tokens
			lstTokens.Items.Add(strToken)
		Next strToken

        ' Version 7 or 8 adds the first four tokens. Version 9 or higher adds all six.
        If modMain.GetMMCProductVersion("") > 6 Then
            lstTokens.Items.Add("[ME_SPAMASSASSIN]")
            lstTokens.Items.Add("[ME_URLBL]")
            lstTokens.Items.Add("[ME_BOUNDARYHEADERS_CONTAIN]")
            lstTokens.Items.Add("[ME_IPADDRESS_WHITELISTED]")
        End If

        If modMain.GetMMCProductVersion("") > 8 Then
            lstTokens.Items.Add("[ME_COUNTRY_MATCH]")
            lstTokens.Items.Add("[ME_COUNTRY_NOMATCH]")
        End If
    End Sub
	
	Private Sub lstTokens_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstTokens.DoubleClick
		Dim strText As String
		Dim strPart2 As String
		Dim strPart1 As String
		
		' For example, [ME_URLBL] gives a new line, then CriteriaMet([ME_URLBL],"Value"), then
		' another new line.
		strText = vbCrLf & "CriteriaMet(" & lstTokens.Text & ",""Value"")" & vbCrLf
		
		' Any error ends the handler silently and leaves the text unchanged.
		On Error GoTo ErrHandler
		
		'If there are characters in the text
		If txtCondition.SelectionStart = 0 And Not txtCondition.Text = "" Then
			
			' A caret at the start of non-empty text prepends the snippet.
			strPart1 = txtCondition.Text.Substring(0, txtCondition.SelectionStart)
			
			txtCondition.Text = strText & txtCondition.Text
			
			Exit Sub
		End If
		
		strPart1 = Me.txtCondition.Text.Substring(0, txtCondition.SelectionStart)
		
		' Mid is 1-based, so +1 starts at the caret. With "abc" and the caret at 2, the result is
		' "ab" + snippet + "c". Empty text gives just the snippet.
		strPart2 = Mid(txtCondition.Text, txtCondition.SelectionStart + 1)
		
		txtCondition.Text = strPart1 & strText & strPart2
		
		Exit Sub
ErrHandler: 
	End Sub

    Private Sub lstTokens_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTokens.SelectedIndexChanged

    End Sub
End Class
