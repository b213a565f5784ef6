' Edits the enabled status of one stored criteria record in a modal dialog, and returns a code
' saying how it closed. SetCriteria loads the record unless FormMode is 1, then shows the form.
' Loading copies the public fields into a Criteria object, fetches the record and copies the
' results back. OK reads the check box and saves the fields through EditCriteria.
Option Strict Off
Option Explicit On
Imports ARPDev.Core
Imports CylaTia.Administration
Friend Class frmCriteriaContainsVirus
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
    ''' Returned by SetCriteria: 0 for Cancel or a failed save, 1 when saved with the status box
    ''' checked, 2 when saved unchecked.
    ''' </summary>
    Private mnAction As Short
	
	
	Public Function SetCriteria() As Short
		Select Case FormMode
			Case 1
			Case Else
				LoadData()
		End Select
		
		Me.ShowDialog()
		SetCriteria = mnAction
		
	End Function
	
	''' <summary>
	''' LoadData treats a nonzero result as success. Host, Postoffice and Mailbox are sent but not
	''' read back, while Frequency is read back but never sent.
	''' </summary>
	Private Function LoadFromProvider() As Integer
		Dim oDB As Criteria
		oDB = New Criteria
        With oDB
            .Host = Host
            .SetHost()
            .CriteriaID = CriteriaID
            .RuleID = RuleID
            .Values = Values
            .Status = Status
            .CriteriaType = CriteriaType
            .Description = Description
            .Postoffice = Postoffice
            .Mailbox = Mailbox
			LoadFromProvider = .GetCriteria()
			CriteriaID = .CriteriaID
			RuleID = .RuleID
			Values = .Values
			Status = .Status
			CriteriaType = .CriteriaType
			Description = .Description
			Frequency = .Frequency
		End With
		
	End Function
	
	Public Sub SetFormControls()
		
		Me.Text = "Criteria Properties - " & Description
		chkStatus.CheckState = Status
		lblDescription.Text = Description
		
	End Sub
	
	''' <summary>
	''' Runs before each load, so fields the provider leaves unset do not keep an earlier record's
	''' values.
	''' </summary>
	Private Sub InitFormVariables()
		
		Values = ""
		Status = -1
		CriteriaType = ""
		Description = ""
	End Sub
	
	Public Sub LoadData()
		InitFormVariables()
		If LoadFromProvider() Then
			SetFormControls()
		Else
			MsgBox("Could not load", MsgBoxStyle.Critical, "Error")
			' Disabling OK stops a record that failed to load from being saved with blank fields.
			cmdOK.Enabled = False
		End If
		
	End Sub
	
	Public Sub GetFormControls()
		
		Status = chkStatus.CheckState
		
	End Sub
	
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		mnAction = 0
		Me.Close()
	End Sub
	
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		GetFormControls()
		
		Dim oDB As Criteria
		oDB = New Criteria
        With oDB
            .Host = Host
            .SetHost()
            .CriteriaID = CriteriaID
            .RuleID = RuleID
            .Status = -1
            .Frequency = -1
            .Postoffice = Postoffice
            .Mailbox = Mailbox
        End With
		' The form's values go in as arguments, separate from the -1 Status and Frequency set on
		' the object above.
		If oDB.EditCriteria(RuleID, Status, "", CriteriaType, Description, Values, Frequency) <> ProvisionError.ResultOK Then
			MsgBox("Unable to update Criteria", MsgBoxStyle.Critical, "Error")
			mnAction = 0
		Else
			SetReload()
			' Set only when the save succeeded.
			mnAction = IIf(chkStatus.Checked, 1, 2)
		End If
		
		Me.Close()
	End Sub
End Class
