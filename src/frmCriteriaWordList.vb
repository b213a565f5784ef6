' Edits one criterion whose match values are either an inline comma-separated word list or a
' reference to an external MEFILTER pattern file. Callers set the public fields (Host, CriteriaID,
' RuleID, Mailbox, Postoffice, FormMode) and then call SetCriteria, which shows the form modally
' and returns mnAction. On load the pattern combo is filled from a folder under the host's mail
' config directory, and unless FormMode is 1 the criterion is read through a Criteria object and
' pushed into the controls. GetFormControls rebuilds Values and Status from the controls, and OK
' saves them through EditCriteria.
Option Strict Off
Option Explicit On

Imports System.IO

Friend Class frmCriteriaWordList
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' The public fields are the caller's inputs and also the working copy of the criterion, filled
	''' by LoadFromProvider and rewritten by GetFormControls.
	''' </summary>
	Public CriteriaID As String
	''' <summary>
	''' A value of 1 keeps the defaults; any other value loads the criterion in the Load handler.
	''' </summary>
	Public FormMode As Integer
	Public RuleID As String
	''' <summary>
	''' Holds either comma-joined words or
	''' "&lt;REFERENCE&gt;&lt;FILE&gt;MEFILTER-name.TXT&lt;/FILE&gt;&lt;/REFERENCE&gt;", the form
	''' that SetFormControls parses.
	''' </summary>
	Public Values As String
	''' <summary>
	''' Mirrors chkStatus.CheckState as an integer.
	''' </summary>
	Public Status As Integer
	Public CriteriaType As String
	Public Description As String
	Public Frequency As Integer
    ''' <summary>
    ''' A non-empty Mailbox takes precedence over Postoffice when picking the pattern folder; with
    ''' neither set, the global filters\patterns folder is used.
    ''' </summary>
    Public Mailbox As String
    Public Postoffice As String
    Public Host As String

	
	''' <summary>
	''' SetCriteria returns this: 0 on cancel or any close without saving, 1 after a save with
	''' status checked, 2 after a save unchecked.
	''' </summary>
	Private mnAction As Integer
	
	Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdAdd.Click
		
        ' Joins the current items to measure them; the check adds the raw textbox length plus 2
        ' and rejects the whole entry above 2048, e.g. 2040 existing chars plus a 7-char entry
        ' gives 2049.
        Dim words As String = String.Empty

        'Get the words in the listbox into a string.  We'll use this for the max character count.
        For Each Item As String In lstWords.Items
            If Not String.IsNullOrEmpty(words) Then
                words = words + ","
            End If
            words = words + Item
        Next

        'Now check the length
        If words.Length + txtWords.Text.Length + 2 > 2048 Then

            'Enough, we don't want to enter them.
            MsgBox("You have reach the maximum number of words for this criteria.", MsgBoxStyle.Information, "Warning")
            ' The textbox is left intact so the user can shorten the entry.
            Exit Sub

        End If


        'Process the new words
        If Not String.IsNullOrEmpty(txtWords.Text) Then

            'Split the textbox content into individual words
            Dim wordlist As String = txtWords.Text
            ' Empty pieces are dropped, so "a,,b" gives two words; whitespace-only pieces are
            ' filtered after trimming.
            Dim newwords As String() = wordlist.Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
            For Each nw As String In newwords

                ' Tabs and line breaks become spaces so a multi-line entry stays one item; CrLf is
                ' replaced before lone Cr and Lf so it becomes one space, not two.
                nw = nw.Replace(vbTab, " ")
                nw = nw.Replace(vbCrLf, " ")
                nw = nw.Replace(vbCr, " ")
                nw = nw.Replace(vbLf, " ")
                nw = nw.Trim()

                ' Duplicates are not checked, so the same word can be added twice.
                If Not String.IsNullOrEmpty(nw) Then

                    'Add the current word to the listbox
                    lstWords.Items.Add(nw)

                End If

            Next

        End If
        txtWords.Text = ""

        ' Status can only be set while at least one word exists, matching OK's rule that a checked
        ' criterion needs a word.
        chkStatus.Enabled = (lstWords.Items.Count > 0)
		
	End Sub
	
	Private Sub CmdApply_Click()
		Dim oCriteria As Criteria

		' Values and Status are rebuilt from the controls before saving.
		GetFormControls()

        oCriteria = New CylaTia.Administration.Criteria

        With oCriteria
            .Host = Me.Host
            .SetHost()
            .CriteriaID = CriteriaID
            .RuleID = RuleID
            ' Status and Frequency reach EditCriteria as arguments; the object's own properties
            ' are set to -1.
            .Status = -1
            .Frequency = -1
			.Mailbox = Mailbox
			.Postoffice = Postoffice
        End With

        ' Any return other than 1 counts as failure; SetReload runs only on success.
        If oCriteria.EditCriteria(RuleID, Status, "", CriteriaType, Description, Values, Frequency) <> 1 Then
            MsgBox("Unable to update Criteria", MsgBoxStyle.Critical, "Error")
        Else
            SetReload()
        End If
		
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' Zero tells the caller of SetCriteria that nothing was saved.
		mnAction = 0
		Me.Close()
	End Sub
	
	Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdDelete.Click
        ' Removes the selected word and, if the textbox is empty, copies the word there so it can
        ' be edited and re-added.
        Dim selIdx As Integer

        Try
            ' With one item, removal happens only when it is selected, and Delete is disabled
            ' because the list is then empty.
            If lstWords.Items.Count = 1 Then

                If lstWords.SelectedIndex = 0 Then

                    If txtWords.Text.Trim().Length = 0 Then
                        txtWords.Text = lstWords.GetItemText(lstWords.SelectedItem)
                    End If
                    lstWords.Items.RemoveAt(lstWords.SelectedIndex)
                    CmdDelete.Enabled = False
                    Exit Sub

                End If

            Else


                If txtWords.Text.Trim().Length = 0 Then
                    txtWords.Text = lstWords.GetItemText(lstWords.SelectedItem)
                End If

                ' Removing the last item moves the selection to the new last item; otherwise the
                ' index is kept, selecting the word that followed.
                If lstWords.SelectedIndex = lstWords.Items.Count - 1 Then

                    lstWords.Items.RemoveAt(lstWords.SelectedIndex)
                    lstWords.SelectedIndex = lstWords.Items.Count - 1

                Else

                    selIdx = lstWords.SelectedIndex
                    lstWords.Items.RemoveAt(lstWords.SelectedIndex)
                    ' Setting SelectedIndex raises SelectedIndexChanged, which re-enables Delete.
                    lstWords.SelectedIndex = selIdx

                End If

            End If

        Catch ex As Exception
            'Just catch the exceptions and move on
        End Try

	End Sub
	
	''' <summary>
	''' Opens the selected pattern file in Notepad, using the same folder precedence as the Load
	''' handler.
	''' </summary>
	Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
		Dim engProcess As Process
		Dim pathName As String = String.Empty
	
		If Not String.IsNullOrEmpty(Mailbox) Then
			pathName = GetMailConfigDirectory(Host) & "\postoffices\" & Postoffice & "\mailboxes\" & Mailbox & "\rules\MEFILTER-" & Me.cboPattern.Text & ".TXT"
		ElseIf Not String.IsNullOrEmpty(Postoffice) Then
			pathName = GetMailConfigDirectory(Host) & "\postoffices\" & Postoffice & "\rules\MEFILTER-" & Me.cboPattern.Text & ".TXT"
		Else
			pathName = GetMailConfigDirectory(Host) & "\filters\patterns\MEFILTER-" & Me.cboPattern.Text & ".TXT"
		End If
		
        engProcess = New Process
		engProcess.StartInfo.FileName = "notepad"
		' Quoting keeps a path with spaces as one argument.
		engProcess.StartInfo.Arguments = """" & pathName & """"
		engProcess.Start()
		' Dispose releases only this Process object; Notepad keeps running.
		engProcess.Dispose()
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		' External mode needs a selected pattern file before anything is saved.
		If optUseExternal.Checked And cboPattern.SelectedIndex = -1 Then
			MsgBox("You must either select an external word list file, or create a new one and select that.", MsgBoxStyle.Exclamation, "Warning")
			Exit Sub
		End If

		GetFormControls()
		
		' An empty list is rejected only when status is checked; an unchecked criterion can be
		' saved with no words.
		If Len(Values) = 0 And chkStatus.CheckState = System.Windows.Forms.CheckState.Checked Then
			MsgBox("You must enter at least one word to match.", MsgBoxStyle.Exclamation, "Warning")
			Exit Sub
		End If
		
        Dim oCriteria As New Criteria
        With oCriteria
            .Host = Me.Host
            .SetHost()
            .CriteriaID = CriteriaID
            .RuleID = RuleID
            .Status = -1
            .Frequency = -1
			.Mailbox = Mailbox
			.Postoffice = Postoffice
        End With


		' On failure the dialog stays open and mnAction is unchanged.
		If oCriteria.EditCriteria(RuleID, Status, "", CriteriaType, Description, Values, Frequency) <> 1 Then
			MsgBox("Unable to update Criteria", MsgBoxStyle.Critical, "Error")
			Exit Sub
		Else
			SetReload()
		End If

        ' The dialog closes and reports 1 or 2 only after the save above succeeded.
        If chkStatus.CheckState = System.Windows.Forms.CheckState.Checked Then
            mnAction = 1
        Else
            mnAction = 2
        End If

		Me.Close()
		
	End Sub
	
	''' <summary>
	''' Blocks until the form closes, then returns mnAction.
	''' </summary>
	Public Function SetCriteria() As Short
		Me.ShowDialog()
		SetCriteria = mnAction
	End Function
	
	Public Sub InitFormVariables()
		Values = ""
		Status = -1
		CriteriaType = ""
        Description = ""
	End Sub
	
	''' <summary>
	''' Copies the fields into a Criteria object, calls GetCriteria, then copies the results back;
	''' Mailbox and Postoffice are not copied back, and LoadData treats a return of 0 as failure.
	''' </summary>
	Public Function LoadFromProvider() As Integer
        Dim oCriteria As Criteria
        oCriteria = New CylaTia.Administration.Criteria

		With oCriteria
            .Host = Me.Host
            .SetHost()

            .CriteriaID = CriteriaID
			.RuleID = RuleID

            .Values = Values
			.Status = Status
			.CriteriaType = CriteriaType
            .Description = Description
			.Mailbox = Mailbox
			.Postoffice = Postoffice
			
        End With

		LoadFromProvider = oCriteria.GetCriteria
        CriteriaID = oCriteria.CriteriaID
        RuleID = oCriteria.RuleID
        Values = oCriteria.Values
        Status = oCriteria.Status
        CriteriaType = oCriteria.CriteriaType
        Description = oCriteria.Description
        Frequency = oCriteria.Frequency
        oCriteria = Nothing
		
	End Function
	
	Public Sub SetFormControls()
		Dim lLocation As Integer
		Dim ListIndex As Integer
		Dim FileEndLocation As Integer
		Dim WordListFile As String
		
		'Set the form's caption to include the criteria description.
        Me.Text = "Criteria Properties - " & Description
		
		'Set the form's controls to the provider's view of the file (criteria)
		If Len(Values) > 0 Then

			' Get the word list file.
			If Values.StartsWith("<REFERENCE>") Then
                optUseExternal.Checked = True
				' InStr is 1-based; for "<REFERENCE><FILE>MEFILTER-X.TXT</FILE></REFERENCE>" the
				' tag is at 12, plus 6 gives 18, "</FILE>" is found at 32, and Mid takes 14 chars,
				' "MEFILTER-X.TXT".
				lLocation = InStr(1, Values, "<FILE>")

                If (lLocation > 0) Then

                    lLocation = lLocation + 6 ' Move past the file tag

                    FileEndLocation = InStr(lLocation, Values, "</FILE>")

					If FileEndLocation > lLocation Then
						
                        WordListFile = Mid(Values, lLocation, FileEndLocation - lLocation)
                        Dim FilePrefix As String = "MEFILTER-"
                        Dim FileExtension As String = ".txt"

                        If WordListFile.StartsWith(FilePrefix, StringComparison.InvariantCultureIgnoreCase) And WordListFile.EndsWith(FileExtension, StringComparison.InvariantCultureIgnoreCase) Then

                            ' Strips the prefix and extension case-insensitively, leaving "X" to
                            ' match a combo entry.
                            WordListFile = WordListFile.Substring(FilePrefix.Length, WordListFile.Length - FilePrefix.Length - FileExtension.Length)
                            Me.cboPattern.SelectedItem = WordListFile

                        End If
					End If
					
				End If
				
            Else

                optUseWordList.Checked = True

                ' Extract a list of words from the values
                Dim words() As String = Split(Values, ",")
                For ListIndex = 0 To UBound(words)
                    lstWords.Items.Add((words(ListIndex)))
                Next
				
			End If
			
        Else

            lstWords.Items.Clear()

        End If

		' The integer is converted implicitly to a CheckState under Option Strict Off: 0
		' unchecked, 1 checked, 2 indeterminate.
		chkStatus.CheckState = Status

        lblDescription.Text = Description
		
	End Sub
	
	Public Sub GetFormControls()
        Dim lstitem As Object


        Values = ""

		If optUseExternal.Checked Then

            Values = "<REFERENCE><FILE>MEFILTER-" & cboPattern.Text & ".TXT</FILE></REFERENCE>"

        ElseIf optUseWordList.Checked Then

            ' If neither option is checked, Values stays empty.
            For Each lstitem In Me.lstWords.Items
                If Not String.IsNullOrEmpty(Values) Then
                    Values = Values + ","
                End If
                Values = Values & lstitem
            Next

		End If
		
		Status = CInt(chkStatus.CheckState)
        
		
	End Sub
	
	''' <summary>
	''' Fields are reset before loading so earlier values are not passed to the provider.
	''' </summary>
	Public Sub LoadData()
		InitFormVariables()
        If LoadFromProvider <> 0 Then
            SetFormControls()
        Else
            MsgBox("Could not load", MsgBoxStyle.Critical, "Error")
            cmdOK.Enabled = False
        End If
		
	End Sub
	
	Private Sub frmCriteriaWordList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim dirInfo As DirectoryInfo

        If Not String.IsNullOrEmpty(Mailbox) Then
            dirInfo = New DirectoryInfo(GetMailConfigDirectory(Host) & "\postoffices\" & Postoffice & "\mailboxes\" & Mailbox & "\rules")
		ElseIf Not String.IsNullOrEmpty(Postoffice) Then
            dirInfo = New DirectoryInfo(GetMailConfigDirectory(Host) & "\postoffices\" & Postoffice & "\rules")
		Else
            dirInfo = New DirectoryInfo(GetMailConfigDirectory(Host) & "\filters\patterns")
		End If


        If dirInfo.Exists Then

            ' Runs before LoadData so SetFormControls can select the referenced file in the filled
            ' combo.
            For Each objFile As FileInfo In dirInfo.GetFiles("MEFILTER-*.txt")
                Dim sFileTitle As String
                sFileTitle = objFile.Name
                ' Drops the 9-char prefix and 4-char extension, so "MEFILTER-SPAM.txt" becomes
                ' "SPAM".
                sFileTitle = sFileTitle.Substring(Len("mefilter-"), sFileTitle.Length - Len(".txt") - Len("mefilter-"))
                Me.cboPattern.Items.Add(sFileTitle)
            Next objFile

        End If

        ' The first file is preselected; with no files, Edit stays disabled.
        If cboPattern.Items.Count > 0 Then
            cboPattern.SelectedIndex = 0
        Else
            cmdEdit.Enabled = False
        End If


		Select Case FormMode
		Case 1 ' Load defaults
			
		Case Else
			' Load the criteria from the provider
			LoadData()
		End Select
		
	End Sub
	
	''' <summary>
	''' Fires for programmatic selection changes too, including those in cmdDelete.
	''' </summary>
	Private Sub lstWords_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstWords.SelectedIndexChanged
		CmdDelete.Enabled = True
	End Sub
	
	Private Sub optUseExternal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optUseExternal.CheckedChanged
		' CheckedChanged fires for both check and uncheck, so only the newly checked button acts;
		' eventSender.Checked is late-bound.
		If eventSender.Checked Then
            If Me.optUseExternal.Checked Then
				txtWords.Enabled = False
				lstWords.Enabled = False
                CmdAdd.Enabled = False
                CmdDelete.Enabled = False
				cboPattern.Enabled = True
                If Me.cboPattern.Items.Count > 0 Then
                    cmdEdit.Enabled = True
                Else
                    cmdEdit.Enabled = False
                End If
            End If
		End If
	End Sub
	
	Private Sub optUseWordList_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optUseWordList.CheckedChanged
		If eventSender.Checked Then
            If Me.optUseWordList.Checked Then
				txtWords.Enabled = True
				lstWords.Enabled = True
				CmdAdd.Enabled = True
				' Delete is enabled regardless of selection; cmdDelete's Catch absorbs a failed
				' removal when nothing is selected.
				CmdDelete.Enabled = True
				cboPattern.Enabled = False
				cmdEdit.Enabled = False
			End If
		End If
	End Sub
End Class
