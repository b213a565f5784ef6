''' <summary>
''' Edits an importance criteria, a Low/Normal/High choice plus an enabled checkbox, and saves it
''' through Criteria. SetImportance takes the criteria and rule IDs, post office and mailbox, fills
''' the list, reads the stored record with LoadFromProvider, sets the checkbox and selection, then
''' shows the form modally. SetCriteria fills the list and shows the form with Low preselected,
''' loading nothing. On OK the selected text is sent as the criteria value. Both entry points return
''' mnAction: 0 when cancelled or the save fails, 1 when saved enabled, 2 when saved disabled.
''' </summary>
Friend Class frmCriteriaImportance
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
	Private mnAction As Short
	Public Host As String
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mnAction = 0
        Close()
    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim oCriteria As New Criteria
        Dim lResult As Integer
        With oCriteria
            .Host = Host : .SetHost()
            .CriteriaID = CriteriaID
            .RuleID = RuleID
            .Status = -1
            .Frequency = -1
            .Values = ""
            .CriteriaType = ""
            .Description = ""
            .Postoffice = Postoffice
            .Mailbox = Mailbox
        End With

        ' Status becomes 1 or 0 from the checkbox and is passed as a copy; the combo's visible
        ' text, for example High, is what gets stored as the value.
        Status = IIf(chkStatus.Checked, 1, 0)
        lResult = oCriteria.EditCriteria(RuleID, (Status), "", CriteriaType, Description, cboImportance.Text, Frequency)
        ' Only a return of exactly 1 is treated as success and triggers SetReload.
        If lResult <> 1 Then
            MsgBox("Unable to update Criteria", MsgBoxStyle.Critical, "Error")
        Else
            SetReload()
        End If
        ' The return code follows the checkbox only when the save succeeded.
        If lResult <> 1 Then
            mnAction = 0
        ElseIf chkStatus.CheckState = System.Windows.Forms.CheckState.Checked Then
            mnAction = 1
        Else
            mnAction = 2
        End If
        Close()
    End Sub
    Public Function SetCriteria() As Short
        With cboImportance
            .Items.Add("Low")
            .Items.Add("Normal")
            .Items.Add("High")
            ' Index 0 makes Low the default, so Low is sent unless the user picks another level.
            .SelectedIndex = 0
        End With

        ShowDialog()
        SetCriteria = mnAction
    End Function
	
    Private Sub InitFormVariables()
        Values = ""
        Status = -1
        CriteriaType = ""
        Description = ""
    End Sub
	 
    Public Function SetImportance(ByRef sCriteriaID As String, ByRef sRuleID As String, ByRef sPostoffice As String, ByRef sMailbox As String) As Short

        With cboImportance
            .Items.Add("Low")
            .Items.Add("Normal")
            .Items.Add("High")
            .SelectedIndex = 0
        End With

        'Load the Importance level

        CriteriaID = sCriteriaID
        RuleID = sRuleID
        Postoffice = sPostoffice
        Mailbox = sMailbox

        'Initialise form members
        InitFormVariables()

        ' The GetCriteria result is not used here; whatever the Criteria object holds afterwards
        ' is copied into the fields regardless.
        LoadFromProvider()

        ' Only 1 checks the box; the -1 set by InitFormVariables, or any other value, leaves it
        ' unchecked.
        If Status = 1 Then
            chkStatus.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            chkStatus.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        'Set the selected item

        Select Case Values
            ' A stored value other than these three leaves Low selected from the list setup.
            Case "Low"
                cboImportance.SelectedIndex = 0
            Case "Normal"
                cboImportance.SelectedIndex = 1
            Case "High"
                cboImportance.SelectedIndex = 2
        End Select

        ShowDialog()

        SetImportance = mnAction

    End Function

    Private Function LoadFromProvider() As Integer
        Dim oCriteria As New Criteria
        Dim lResult As Integer
        With oCriteria
            .Host = Host : .SetHost()
            .CriteriaID = CriteriaID
            .RuleID = RuleID
            ' Only the IDs, CriteriaType, post office and mailbox are passed in; the other fields
            ' are reset before GetCriteria fills them.
            .Values = ""
            .Status = -1
            .Frequency = -1
            .CriteriaType = CriteriaType
            .Description = ""
            .Postoffice = Postoffice
            .Mailbox = Mailbox
            lResult = .GetCriteria
            CriteriaID = .CriteriaID
            RuleID = .RuleID
            Values = .Values
            Status = .Status
            CriteriaType = .CriteriaType
            Description = .Description
            Frequency = .Frequency
        End With
        LoadFromProvider = lResult
    End Function

    Private Sub frmCriteriaImportance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
