''' <summary>
''' Lets a user choose which connector a rule criterion matches and whether the criterion is
''' enabled, then saves the choice through Criteria. Callers set the public fields such as Host,
''' RuleID, CriteriaID, Postoffice, Mailbox and FormMode before calling SetCriteria. SetCriteria
''' fills the connector list, loads the stored criterion unless FormMode is 1, and shows the form
''' modally. The connector is kept in Values as a short code, which SetFormControls and
''' GetFormControls map to and from the list index. The OK handler saves through EditCriteria and
''' sets mnAction, which SetCriteria returns once the dialog closes.
''' </summary>
Friend Class frmCriteriaFromConnector
	Inherits System.Windows.Forms.Form
	Public CriteriaID As String
	Public FormMode As Integer
	Public RuleID As String
	Public Values As String
	Public Status As Integer
	Public CriteriaType As String
	Public Description As String
	Public Frequency As Integer
    Public Mailbox As String
    Public Postoffice As String
    Public Host As String

    ''' <summary>
    ''' Starts at 0 and is changed only by the OK and Cancel handlers, so it holds the dialog's
    ''' result.
    ''' </summary>
    Private mnAction As Short
	''' <summary>
	''' Copies the form's fields into a new Criteria pointed at Host, calls GetCriteria, then copies
	''' the results back, including Frequency, which is never sent in.
	''' </summary>
	Private Function LoadFromProvider() As Integer
		Dim cCriteria As Criteria
		cCriteria = New Criteria
        
        With cCriteria
            .Host = Host
            .SetHost()

            .CriteriaID = Me.CriteriaID
            .RuleID = Me.RuleID
            .Values = Me.Values
            .Status = Me.Status
            .CriteriaType = Me.CriteriaType
            .Description = Me.Description

            .Postoffice = Me.Postoffice
            .Mailbox = Me.Mailbox

            ' GetCriteria's result becomes the return value, which LoadData treats as success when
            ' it is nonzero.
            LoadFromProvider = .GetCriteria

            Me.CriteriaID = .CriteriaID
            Me.RuleID = .RuleID
            Me.Values = .Values
            Me.Status = .Status
            Me.CriteriaType = .CriteriaType
            Me.Description = .Description
            Me.Frequency = .Frequency
        End With
	End Function
	
	Public Function SetCriteria() As Short
        '---------------------------------------------------------------------------------------------------------
        'Name:          SetCriteria
        'Inputs:        None
        'Outputs:       None
        'Return Value:  Ok if user clicks OK otherwise cancel
        'Description:   Displays dialog for user to set criteria - for general and inbound rules 
        '--------------------------------------------------------------------------------------------------------
        cboConnector.Items.Clear()
        ' The order here must match the code maps in SetFormControls and GetFormControls: for
        ' example, index 3 pairs with "SMTP".
        cboConnector.Items.Add("List server connector")
        cboConnector.Items.Add("POP Retrieval connector")
        cboConnector.Items.Add("Postoffice connector")
        cboConnector.Items.Add("SMTP connector")
        cboConnector.SelectedIndex = 0
        ' Clears any earlier code so that, when loading is skipped, Values is set only from the
        ' list when OK is clicked.
        Values = ""

		Select Case FormMode
            ' Mode 1 skips loading, leaving the first connector selected and the controls in their
            ' default states.
            Case 1
            Case Else
                Me.LoadData()
        End Select

		' Blocks until cmdOK or cmdCancel closes the form, so mnAction is read only after the user
		' has acted.
		Me.ShowDialog()
		SetCriteria = mnAction
	End Function
	
    Sub SetFormControls()
        '---------------------------------------------------------------------------------------------------------
        'Name:          SetFormControls
        'Inputs:        None
        'Outputs:       None
        'Return Value:  None
        'Description:   Sets the form controls to match the criteria values
        '--------------------------------------------------------------------------------------------------------
        Me.Text = "Criteria Properties - " & Description
        ' Status is cast directly, so 0 is unchecked, 1 is checked and 2 is indeterminate.
        Me.chkStatus.CheckState = CType(Status, System.Windows.Forms.CheckState)
        lblDescription.Text = Description

        ' The connector can be changed only while the criterion is enabled, and the
        ' CheckStateChanged handler keeps this in step afterwards.
        cboConnector.Enabled = chkStatus.Checked

        ' An unknown code leaves the list at index 0, as set in SetCriteria.
        Select Case Values
            Case "LS" : cboConnector.SelectedIndex = 0
            Case "POP" : cboConnector.SelectedIndex = 1
            Case "SF" : cboConnector.SelectedIndex = 2
            Case "SMTP" : cboConnector.SelectedIndex = 3
        End Select

	End Sub
	
	Private Sub InitFormVariables()
        '---------------------------------------------------------------------------------------------------------
        'Name:          InitFormVariables
        'Inputs:        None
        'Outputs:       None
        'Return Value:  None
        'Description:   Default values for the current criteria
        '--------------------------------------------------------------------------------------------------------
        Values = ""
        Status = -1
        CriteriaType = ""
        Description = ""
	End Sub
	
	Sub LoadData()
        '---------------------------------------------------------------------------------------------------------
        'Name:          LoadData
        'Inputs:        None
        'Outputs:       None 
        'Return Value:  None
        'Description:   Loads data from the provider
        '--------------------------------------------------------------------------------------------------------
        InitFormVariables()

        ' If loading fails, disabling OK leaves Cancel as the only way to close the form, giving a
        ' result of 0.
        If LoadFromProvider Then
            SetFormControls()
        Else
            MsgBox("Could not load", MsgBoxStyle.Critical, "Error")
            cmdOK.Enabled = False
        End If
	End Sub
	
    Sub GetFormControls()
        '---------------------------------------------------------------------------------------------------------
        'Name:          GetFormControls
        'Inputs:        None
        'Outputs:       None
        'Return Value:  None
        'Description:   Determines which connector has been set for this criteria 
        '--------------------------------------------------------------------------------------------------------
        Status = CType(chkStatus.CheckState, Integer)

        ' If no item is selected, the index is -1 and Values keeps its previous code.
        Select Case cboConnector.SelectedIndex
            Case 0 : Values = "LS"
            Case 1 : Values = "POP"
            Case 2 : Values = "SF"
            Case 3 : Values = "SMTP"
        End Select
    End Sub
	
    Private Sub chkStatus_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStatus.CheckStateChanged
        cboConnector.Enabled = chkStatus.Checked
    End Sub
	
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mnAction = 0
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        GetFormControls()

        Dim oCriteria As Criteria
        oCriteria = New Criteria()
        With oCriteria
            .Host = Host
            .SetHost()
            .CriteriaID = Me.CriteriaID
            .RuleID = Me.RuleID
            .Status = -1 'ignore attribute
            .Frequency = -1 'ignore attribute
            .Postoffice = Me.Postoffice
            .Mailbox = Me.Mailbox
        End With

        ' Only a return of exactly 1 counts as saved. Frequency is the loaded value, or 0 in mode
        ' 1, where nothing was loaded.
        If oCriteria.EditCriteria(RuleID, Status, "", CriteriaType, Description, Values, Frequency) <> 1 Then
            MsgBox("Unable to update Criteria", MsgBoxStyle.Critical, "Error")
        Else
            ' Runs only after a successful save.
            modConfig.SetReload()
            ' SetCriteria returns 0 for cancel or a failed update, 1 for saved and enabled, 2 for
            ' saved and disabled.
            mnAction = IIf(chkStatus.Checked, 1, 2)
        End If
       ' Closes in both cases, so a failed save ends the dialog with mnAction unchanged, usually
       ' 0.
       Me.Close()
    End Sub
End Class
