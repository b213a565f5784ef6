' Edits a criteria record whose value is a DKIM result, chosen from a drop-down, plus an enabled
' flag, in a modal dialog. SetCriteria fills the drop-down, loads the record unless FormMode is 1,
' shows the form and returns mnAction. The stored Values string maps to a list entry when loading,
' and the selection maps back to a string on OK. The record is then saved with EditCriteria.
Option Strict Off
Option Explicit On
Imports ARPDev.Core
Imports CylaTia.Administration
Friend Class frmCriteriaDKIMMatch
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
	''' 1 or 2 after a successful save, depending on the status box, and 0 after Cancel.
	''' </summary>
	Private mnAction As Short
	
	
	Public Function SetCriteria() As Short
		' The list must be filled before LoadData, because SetFormControls selects an entry by
		' index. With FormMode 1 no load runs, so the Fail default set below is what a new
		' criteria shows.
		cboDKIM.Items.Clear()
		cboDKIM.Items.Add("Fail")
		cboDKIM.Items.Add("Pass")
		cboDKIM.Items.Add("Indeterminate")
		' CriteriaReputationEnum members are used directly as list indexes, so the order in which
		' the items are added must match them.
		cboDKIM.SelectedIndex = CriteriaReputationEnum.Fail
		Select Case FormMode
			Case 1
			Case Else
				LoadData()
		End Select
		
		Me.ShowDialog()
		SetCriteria = mnAction
		
	End Function
	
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
			cmdOK.Enabled = False
		End If
		
	End Sub
	
	Public Sub SetFormControls()
		
	
		Me.Text = "Criteria Properties - " & Description
		chkStatus.CheckState = Status
		lblDescription.Text = Description
		
		' "1" selects Pass and "2" selects Indeterminate. Any other string, including an empty
		' one, shows Fail.
		Select Case Values
            Case "1"
                cboDKIM.SelectedIndex = CriteriaReputationEnum.Pass
            Case "2"
                cboDKIM.SelectedIndex = CriteriaReputationEnum.Indeterminate
            Case Else
                cboDKIM.SelectedIndex = CriteriaReputationEnum.Fail
		End Select
		
	End Sub
	
	Public Sub GetFormControls()
		
		Status = chkStatus.CheckState
		
		' This is the inverse of the mapping in SetFormControls, but Fail is always written as
		' "0". For example, a stored "x" loads as Fail and is saved back as "0".
		Select Case cboDKIM.SelectedIndex
            Case CriteriaReputationEnum.Pass
                Values = "1"
            Case CriteriaReputationEnum.Indeterminate
                Values = "2"
            Case Else
                Values = "0"
		End Select
		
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
		' The mapped Values string and the check-box Status are passed as arguments.
		If oDB.EditCriteria(RuleID, Status, "", CriteriaType, Description, Values, Frequency) <> ProvisionError.ResultOK Then
			MsgBox("Unable to update Criteria", MsgBoxStyle.Critical, "Error")
		Else
			SetReload()
			' Set only when the save succeeded.
			mnAction = IIf(chkStatus.Checked, 1, 2)
		End If
		
		Me.Close()
	End Sub
End Class
