#Region "Imports"

Imports CylaTia.Administration

#End Region

Friend Class frmCriteriaAllMessages
    Inherits System.Windows.Forms.Form

#Region "Form variables"

    Public CriteriaID As String
    Public FormMode As Integer          ' Add or Edit mode
    Public RuleID As String
    Public Values As String
    Public Status As Integer
    Public CriteriaType As String
    Public Description As String
    Public Frequency As Integer
    Public Mailbox As String
    Public Postoffice As String

    Public Host As String

    Private mnAction As Short

#End Region

#Region "User initiated"

    'Set the criteria data
    Public Function SetCriteria() As Short

        ' Get the criteria and load the form

        If FormMode <> 1 Then
            ' FormMode 1 skips loading, so the caller's values stand.
            LoadData()
        End If

        ' This blocks until Close, so mnAction is final when read.
        Me.ShowDialog()

        SetCriteria = mnAction

    End Function

#End Region

#Region "Provider related"

    Private Function LoadFromProvider() As Integer
        Dim oCriteria As New Criteria

        With oCriteria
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
            ' LoadData treats any nonzero result as loaded. The fields below are copied back
            ' whatever the result.
            LoadFromProvider = .GetCriteria

            CriteriaID = .CriteriaID
            RuleID = .RuleID
            Values = .Values
            Status = .Status
            CriteriaType = .CriteriaType
            Description = .Description
            Frequency = .Frequency

        End With

        oCriteria = Nothing

    End Function

#End Region

#Region "Form"

    Public Sub SetFormControls()

        ' Set the form controls
        Me.Text = "Criteria Properties - " & Description
        ' Status is cast straight to CheckState, so only 0 (unchecked), 1 (checked) and 2
        ' (indeterminate) map onto the box.
        chkStatus.CheckState = Status
        Me.lblDescription.Text = Description

    End Sub

#End Region

#Region "Data manipulution"

    Private Sub InitFormVariables()

        Values = ""
        ' Initialise the form data
        Status = -1
        CriteriaType = ""
        Description = ""

    End Sub

    Public Sub LoadData()

        InitFormVariables()

        ' Get the criteria and load the form
        If LoadFromProvider() Then
            ' Set the form controls
            SetFormControls()
            cmdOK.Enabled = True
        Else
            ' Unable to load the criteria
            cmdOK.Enabled = False

            MsgBox("Could not load", MsgBoxStyle.Critical, "Error")

        End If

    End Sub

    Public Sub GetFormControls()
        ' Get the form controls
        Status = chkStatus.CheckState

    End Sub

#End Region

#Region "Events"

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click


        ' Cancel the changes

        mnAction = 0

        ' Unload the dialog
        Me.Close()

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        GetFormControls()

        Dim oCriteria As New Criteria

        ' Update the criteria
        With oCriteria
            .Host = Host
            .SetHost()
            .CriteriaID = CriteriaID
            .RuleID = RuleID
            .Status = -1
            .Frequency = -1
            .Postoffice = Postoffice
            .Mailbox = Mailbox

        End With

        ' The Status passed here is the one read from the checkbox, not the -1 set on the object
        ' above. A return of 1 means success.
        If oCriteria.EditCriteria(RuleID, Status, "", CriteriaType, Description, Values, Frequency) <> 1 Then

            MsgBox("Unable to update Criteria", MsgBoxStyle.Critical, "Error")
            mnAction = 0

        Else

            ' The reload flag is set only after a successful save.
            modConfig.SetReload()

            ' The caller gets 1 for enabled and 2 for disabled after a successful save. A failed
            ' save or Cancel gives 0, and so does closing with the title-bar button, since
            ' mnAction stays at its default.
            mnAction = IIf(chkStatus.Checked, 1, 2)

        End If

        ' Unload the dialog
        Me.Close()

    End Sub

#End Region
End Class
