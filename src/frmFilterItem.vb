''' <summary>
''' A modal dialog that either adds a new filter or renames and toggles an existing one, for the
''' postoffice, mailbox and host the caller passes in. The shared AddFilter and RenameFilter
''' functions create the form, set FormMode (1 adds, any other value edits FilterEntryID), show it
''' modally, then read back the Filter property. Within this form, only a successful OK sets that
''' property. On load the form lists the existing filters and, when editing, copies the stored
''' filter into the controls. OK runs SaveFilter, which adds the filter and its criteria or edits
''' the existing entry, and the form closes only if that succeeds.
''' </summary>
Friend Class frmFilterItem
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' 1 means add mode; every other value is treated as edit mode by the Load handler and
    ''' SaveFilter.
    ''' </summary>
    Public FormMode As Integer
    Public FilterEntryID As String
    Public ActionID As String
    Public CriteriaID As String
    Public Description As String
    Public Status As Integer
    Public Note As String
    Private mbAdded As Boolean
    Private msPostoffice As String
    Private msMailbox As String
    Private msHost As String
    ''' <summary>
    ''' Stays Nothing unless OK saves successfully, so callers get Nothing after Cancel or closing
    ''' the window.
    ''' </summary>
    Private _Filter As Filter = Nothing

    Public Property Filter() As Filter
        Get
            Return _Filter
        End Get
        Protected Set(ByVal value As Filter)
            _Filter = value
        End Set
    End Property

    ''' <summary>
    ''' sFiltername is written back even on cancel: it is empty if OK was never pressed, because
    ''' Load clears Description, or it is the last text SaveFilter read if a save attempt failed.
    ''' </summary>
    Public Shared Function AddFilter(ByRef sFiltername As String, ByRef sPostoffice As String, ByRef sMailbox As String, ByRef sHost As String) As Filter
        Dim admForm As frmFilterItem = New frmFilterItem
        admForm.FormMode = 1
        admForm.mbAdded = False
        admForm.msPostoffice = sPostoffice
        admForm.msMailbox = sMailbox
        admForm.msHost = sHost
        admForm.ShowDialog()
        AddFilter = admForm.Filter
        sFiltername = admForm.Description
        admForm.Dispose()
    End Function

    ''' <summary>
    ''' No name is passed back here, so the caller reads the new description from the returned
    ''' Filter, or gets Nothing on cancel.
    ''' </summary>
    Public Shared Function RenameFilter(ByVal FilterEntryID As String, ByRef sPostoffice As String, ByRef sMailbox As String, ByRef sHost As String) As Filter
        Dim admForm As frmFilterItem = New frmFilterItem
        admForm.FormMode = 0
        admForm.FilterEntryID = FilterEntryID
        admForm.msPostoffice = sPostoffice
        admForm.msMailbox = sMailbox
        admForm.msHost = sHost
        admForm.ShowDialog()
        RenameFilter = admForm.Filter
        admForm.Dispose()
    End Function
	
	''' <summary>
	''' One Filter object works as a cursor: FindFirstFilter and FindNextFilter return 1 while they
	''' read a filter into it. For example, three stored filters A, B and C give "Filter (1) - A",
	''' "Filter (2) - B" and "Filter (3) - C".
	''' </summary>
	Public Sub LoadFilters(ByRef CurrentList As ComboBox)
		Dim lCount As Integer
		Dim oFilter As New Filter
		With oFilter
            .Host = msHost
            .SetHost()
            .ActionID = ""
            .CriteriaID = ""
            .Description = ""
            .FilterEntryID = ""
            .Note = ""
            .Status = -1
            .Postoffice = msPostoffice
            .Mailbox = msMailbox
		End With
		
		lCount = 0
		CurrentList.Items.Clear()
		If oFilter.FindFirstFilter = 1 Then
			Do 
				lCount = lCount+1
				CurrentList.Items.Add("Filter (" & CStr(lCount) & ") - " & oFilter.Description)
				' Restores the same cleared fields and location that FindFirstFilter started from
				' before the next FindNextFilter call.
				With oFilter
					.ActionID = ""
					.CriteriaID = ""
					.Description = ""
					.FilterEntryID = ""
					.Note = ""
					.Status = -1
                    .Postoffice = msPostoffice
                    .Mailbox = msMailbox
				End With
				
			Loop Until oFilter.FindNextFilter <> 1
		End If
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mbAdded = False
        Me.Close()
    End Sub
	
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Dim oFilter As Filter

        oFilter = SaveFilter()
        ' SetReload runs whether or not the save succeeded.
        Call SetReload()

        ' On failure SaveFilter has already shown a message, and the form stays open so the user
        ' can correct the input.
        If oFilter Is Nothing = False Then
			mbAdded = True
            Filter = oFilter
            Me.Close()
		End If
	End Sub
	
	''' <summary>
	''' Returns the saved Filter, or Nothing after showing a message on any failure. An exception is
	''' caught and the function ends without a Return, which yields Nothing.
	''' </summary>
	Private Function SaveFilter() As Filter
        Dim oFilter As Filter = Nothing

		Try
			Description = txtName.Text
			Status = chkStatus.CheckState
			oFilter = New Filter
			With oFilter
				Select Case FormMode
					Case 1
						' NumberOfFilters walks the whole list, so with 100 filters already
						' stored, adding is refused.
						If NumberOfFilters() >= 100 Then
							MessageBox.Show("A maximum of 100 filters can be created.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
							Return Nothing
						ElseIf Not String.IsNullOrEmpty(Description) Then
							Dim sFilterID As String = modGUID.GetGUID.ToUpper

                            .Host = msHost
                            .SetHost()
                            .ActionID = ActionID
                            .CriteriaID = CriteriaID
                            .FilterEntryID = "FLT" & sFilterID
                            .Description = Description
                            .Note = Note
                            .CriteriaID = "CRT" & sFilterID
                            .Status = Status
                            .Postoffice = msPostoffice
                            .Mailbox = msMailbox

                            If .AddFilter = 0 Then
                                MessageBox.Show("Unable to Add Filter", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Return Nothing
                            Else
                                ' The criteria record is created only after AddFilter returned
                                ' nonzero, so a failed add leaves no orphaned criteria.
                                Call Global.CylaTia.Administration.Filter.CreateNewCriteria("CRT" & sFilterID, msPostoffice, msMailbox, "")
                            End If

                        Else
                            MessageBox.Show("You must specify a description for the Filter", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return Nothing
                        End If
					' In edit mode, only the key and location are put on the object, and the new
					' values go straight to EditFilter. Status is 1 if the box is checked,
					' otherwise 0.
					Case Else
						.Host = msHost
						.SetHost()
						.ActionID = ""
						.CriteriaID = ""
						.FilterEntryID = FilterEntryID
						.Description = ""
						.Note = ""
						.CriteriaID = ""
						.Status = -1
                        .Postoffice = msPostoffice
                        .Mailbox = msMailbox

                        If .EditFilter(FilterEntryID, IIf(chkStatus.Checked, 1, 0), txtName.Text, ActionID, Note, CriteriaID, 0, -1) <> 1 Then
                            MessageBox.Show("The update to the filter failed.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return Nothing
                        Else
                            ' Copies the saved name and status onto the returned object, because
                            ' EditFilter received them as arguments.
                            .Description = Description
                            .Status = Status
                        End If
				End Select
            End With

            Return oFilter

        Catch eWhat As Exception
            MessageBox.Show("Could not save filter:"+ eWhat.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
	
	Private Sub frmFilterItem_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' With Resume Next, setting SelectedIndex on an empty list raises an error that is
		' skipped. The Err check below then disables the list.
		On Error Resume Next
		
		Dim oFilter As Filter
		
		LoadFilters(lstFilters)
		lstFilters.SelectedIndex = 0
		If Err.Number <> 0 Then lstFilters.Enabled = False
		Select Case FormMode
			Case 1
				Text = "Add New Filter Item"
				ActionID = ""
				CriteriaID = ""
				Description = ""
				FilterEntryID = ""
				Note = ""
				Status = 0
			Case Else 
				Text = "Filter Properties"
				oFilter = New Filter
				With oFilter
                    .Host = msHost
                    .SetHost()
                    .ActionID = ""
                    .CriteriaID = ""
                    .Description = ""
                    .FilterEntryID = Me.FilterEntryID
                    .Note = ""
                    .Status = -1
                    .Mailbox = msMailbox
                    .Postoffice = msPostoffice
                End With
				' GetFilter returns 0 when no filter matches FilterEntryID. The form then closes
				' during its own Load.
				If oFilter.GetFilter = 0 Then
					MessageBox.Show("Filter Not Found", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
					Me.Close()
				Else
					ActionID = oFilter.ActionID
					CriteriaID = oFilter.CriteriaID
					Description = oFilter.Description
					FilterEntryID = oFilter.FilterEntryID
					Note = oFilter.Note
					Status = oFilter.Status
					txtName.Text = Description
					chkStatus.CheckState = Status
					' In edit mode, the sort-order options and the filter list are disabled.
					fmeSortOrder.Enabled = False
					_optOrder_0.Enabled = False
					_optOrder_1.Enabled = False
					lstFilters.Enabled = False
				End If
		End Select
	End Sub
	
	''' <summary>
	''' Counts filters with the same cursor walk as LoadFilters. If an exception occurs, it returns
	''' the count reached so far.
	''' </summary>
	Private Function NumberOfFilters() As Integer
		Dim oFilter As Filter

		NumberOfFilters = 0
		Try
			oFilter = New Filter
			With oFilter
	            .Host = msHost
	            .SetHost()
	            .ActionID = ""
	            .CriteriaID = ""
	            .Description = ""
	            .FilterEntryID = ""
	            .Note = ""
	            .Status = -1
	            .Mailbox = msMailbox
	            .Postoffice = msPostoffice
	        End With
			If oFilter.FindFirstFilter = 1 Then
				Do 
	                NumberOfFilters = NumberOfFilters + 1
	                With oFilter
	                    .ActionID = ""
	                    .CriteriaID = ""
	                    .Description = ""
	                    .FilterEntryID = ""
	                    .Note = ""
	                    .Status = -1
	                    .Mailbox = msMailbox
	                    .Postoffice = msPostoffice
	                End With
	            Loop Until oFilter.FindNextFilter <> 1
			End If
		Catch eWhat As Exception
		End Try
	End Function

End Class
