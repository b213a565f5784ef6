''' <summary>
''' Edits a sender-authenticated criterion, whose only setting is the status check box, in a modal
''' dialog. SetCriteria runs LoadData unless FormMode is 1, then blocks on ShowDialog and returns
''' mnAction. LoadData clears the public fields, refills them through a
''' CylaTia.Administration.Criteria lookup and shows them. On OK, GetFormControls turns the check
''' box into matching Values and Status, and a fresh Criteria object saves them through
''' EditCriteria.
''' </summary>
Friend Class frmCriteriaSenderAuthenticated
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
    ''' Returned by SetCriteria: 0 after Cancel, 1 or 2 after a successful save; a failed save
    ''' leaves it unchanged.
    ''' </summary>
    Private mnAction As Short

    Public Function SetCriteria() As Short

        ' FormMode 1 skips loading, so the check box keeps its designer state.
        Select Case FormMode
            Case 1
            Case Else
                Call LoadData()
        End Select

        Me.ShowDialog()

        SetCriteria = mnAction

    End Function

    Private Function LoadFromProvider() As Integer

        Dim mobjCriteria As CylaTia.Administration.Criteria

        mobjCriteria = New CylaTia.Administration.Criteria
        With mobjCriteria
            .Host = Me.Host
            .SetHost()
            .CriteriaID = Me.CriteriaID
            .RuleID = Me.RuleID
            .Values = Me.Values
            .Status = Me.Status
            .CriteriaType = Me.CriteriaType
            .Description = Me.Description
            .Postoffice = Me.Postoffice
            .Mailbox = Me.Mailbox
            ' A result of 0 makes LoadData report failure; the fields are copied back regardless.
            LoadFromProvider = .GetCriteria
            Me.CriteriaID = .CriteriaID
            Me.RuleID = .RuleID
            Me.Values = .Values
            Me.Status = .Status
            Me.CriteriaType = .CriteriaType
            Me.Description = .Description
            Me.Frequency = .Frequency
        End With
        mobjCriteria = Nothing

    End Function

    Private Sub InitFormVariables()
        Values = ""
        Status = -1
        CriteriaType = ""
        Description = ""
        Exit Sub
    End Sub


    Public Sub LoadData()
        InitFormVariables()

        If LoadFromProvider() = 0 Then
            MsgBox("Could not load", MsgBoxStyle.Critical, "Error")
            ' With OK disabled an unloaded criterion cannot be saved.
            cmdOK.Enabled = False
            Exit Sub
        End If

        SetFormControls()

    End Sub

    Public Sub SetFormControls()

        Text = "Criteria Properties - " & Description
        chkStatus.CheckState = Status
        lblDescription.Text = Description
        Exit Sub
    End Sub

    Public Sub GetFormControls()
        ' Values and Status always match: "1" only for Checked, "0" for Unchecked or
        ' Indeterminate; the string converts to the Integer Status, so "1" becomes 1.
        If chkStatus.CheckState = System.Windows.Forms.CheckState.Checked Then
            Values = "1"
            Status = "1"
        Else
            Values = "0"
            Status = "0"
        End If
        Exit Sub
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mnAction = 0
        Me.Close()
        Exit Sub
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        GetFormControls()

        Dim objCriteria As New CylaTia.Administration.Criteria
        With objCriteria
            .Host = Host
            .SetHost()
            .CriteriaID = Me.CriteriaID
            .RuleID = Me.RuleID
            ' The real Status and Frequency travel as EditCriteria arguments; the object's own
            ' copies are set to -1.
            .Status = -1
            .Frequency = -1
            .Postoffice = Me.Postoffice
            .Mailbox = Me.Mailbox
        End With
        ' Only a return of exactly 1 counts as success; either way the dialog closes afterwards.
        If objCriteria.EditCriteria(RuleID, Status, "", CriteriaType, Description, Values, Frequency) <> 1 Then
            MsgBox("Unable to update Criteria", MsgBoxStyle.Critical, "Error")
        Else
            SetReload()
            ' 1 reports the criterion was saved checked, 2 unchecked.
            mnAction = IIf(chkStatus.Checked, 1, 2)
        End If

        Me.Close()

        Exit Sub

    End Sub

End Class
