''' <summary>
''' Shows a modal dialog for one criterion of a rule and saves it through a Criteria object; the
''' dialog's only editable value is an enabled check box. Callers set Host, CriteriaID, RuleID,
''' Postoffice, Mailbox and FormMode, then call SetCriteria, which returns mnAction once the dialog
''' closes. Loading runs InitFormVariables, then LoadFromProvider, then SetFormControls. Saving runs
''' GetFormControls, then EditCriteria, then SetReload.
''' </summary>
Friend Class frmCriteriaItem
    Inherits System.Windows.Forms.Form
    Public CriteriaID As String
    Public FormMode As Integer ' This is to hold what to load the form with

    Public RuleID As String
    Public Values As String
    Public Status As Integer
    Public CriteriaType As String
    Public Description As String
    Public Frequency As Integer


    ''' <summary>
    ''' SetCriteria returns this value. It is 1 after a save with the box checked, 2 after a save
    ''' with it unchecked, and 0 after Cancel. It starts at 0.
    ''' </summary>
    Dim mnAction As Short
    Public Postoffice As String
    Public Mailbox As String
    Public Host As String

    Private Sub CmdApply_Click()
        GetFormControls()

        With New Criteria
            .Host = Host
            .SetHost()


            .CriteriaID = CriteriaID

            ' This is the rule ID

            .RuleID = RuleID

            ' The status and frequency to store reach the provider as EditCriteria arguments, not
            ' through these properties.
            .Status = -1
            .Frequency = -1

            .Postoffice = Postoffice
            .Mailbox = Mailbox

            If .EditCriteria(RuleID, Status, "", CriteriaType, Description, Values, Frequency) <> 1 Then
                MsgBox("Unable to update Criteria", MsgBoxStyle.Critical, "Error")
            Else
                SetReload()
            End If
        End With

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mnAction = 0
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        GetFormControls()

        With New Criteria
            .Host = Host
            .SetHost()


            .CriteriaID = CriteriaID

            ' This is the rule ID

            .RuleID = RuleID
            .Status = -1
            .Frequency = -1
            .Postoffice = Postoffice
            .Mailbox = Mailbox

            ' Only a return of 1 counts as saved. On any other result the dialog stays open and
            ' reports nothing.
            If .EditCriteria(RuleID, Status, "", CriteriaType, Description, Values, Frequency) <> 1 Then
                MsgBox("Unable to update Criteria", MsgBoxStyle.Critical, "Error")
                Exit Sub
            Else
                SetReload()
            End If
        End With

        ' For example, a save with the box checked leaves 1, so the caller can tell which state
        ' was written.
        mnAction = IIf(chkStatus.Checked, 1, 2)
        Me.Close()
    End Sub

    ' Main Interface function called by other modules
    Public Function SetCriteria() As Short
        Select Case FormMode
            ' Mode 1 skips loading, so the controls keep their designer state.
            Case 1
            Case Else
                LoadData()
        End Select
        ShowDialog()
        SetCriteria = mnAction
    End Function
    Public Sub InitFormVariables()
        Values = ""
        Status = -1
        CriteriaType = ""
        Description = ""
        Frequency = -1
    End Sub
    ''' <summary>
    ''' Sends the current fields as inputs and calls GetCriteria. It then copies every field back,
    ''' including Frequency, which it only reads. It returns GetCriteria's result, and LoadData
    ''' treats 0 as failure.
    ''' </summary>
    Public Function LoadFromProvider() As Integer
        With New Criteria
            .Host = Host
            .SetHost()


            .CriteriaID = CriteriaID

            ' This is the rule ID

            .RuleID = RuleID
            .Values = Values
            .Status = Status
            .CriteriaType = CriteriaType
            .Description = Description

            .Postoffice = Postoffice
            .Mailbox = Mailbox

            LoadFromProvider = .GetCriteria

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
        Text = "Criteria Properties - " & Description
        ' Status converts to the CheckState enum, so 0 leaves the box unchecked and 1 checks it.
        chkStatus.CheckState = Status
        lblDescription.Text = Description
    End Sub

    Public Sub GetFormControls()
        If chkStatus.Checked Then
            ' Status is an Integer, so "1" converts to 1; Values gets the same digit as text.
            Status = "1"
            Values = "1"
        Else
            Values = "0"
            Status = "0"
        End If

    End Sub
    Public Sub LoadData()
        InitFormVariables()
        If LoadFromProvider <> 0 Then
            SetFormControls()
        Else
            MsgBox("Could not load", MsgBoxStyle.Critical, "Error")
            ' Once a load fails, OK is disabled, so nothing can be saved through it.
            cmdOK.Enabled = False
        End If
    End Sub
End Class
