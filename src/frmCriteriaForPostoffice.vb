Option Strict Off
Option Explicit On

Imports CylaTia.Administration

''' <summary>
''' Dialog for a rule criterion that matches messages addressed to one postoffice. Values holds the
''' postoffice name. SetCriteria returns 0 on Cancel, 1 if saved enabled, 2 if saved disabled.
''' </summary>
Friend Class frmCriteriaForPostoffice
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

    Private mnAction As Short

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

            LoadFromProvider = .GetCriteria

            ' Only these fields are copied back. Postoffice and Mailbox keep the values passed in.
            Me.CriteriaID = .CriteriaID
            Me.RuleID = .RuleID
            Me.Values = .Values
            Me.Status = .Status
            Me.CriteriaType = .CriteriaType
            Me.Description = .Description
            Me.Frequency = .Frequency
        End With
    End Function

    ''' <summary>
    ''' Fills the list with the postoffices of the server the filter belongs to.
    ''' </summary>
    Private Sub LoadPostoffices()
        Dim oPostoffice As New CylaTia.Administration.Postoffice

        cboPostoffice.Items.Clear()
        With oPostoffice
            .Host = Host
            .SetHost()
            ' Fields are reset before each find call, as the other postoffice lists do.
            .Account = ""
            .Name = ""
            .Status = -1
            If .FindFirstPostoffice() = 1 Then
                Do
                    cboPostoffice.Items.Add(.Name)
                    .Account = ""
                    .Name = ""
                    .Status = -1
                Loop While .FindNextPostoffice() = 1
            End If
        End With
    End Sub

    Public Function SetCriteria() As Short
        '---------------------------------------------------------------------------------------------------------
        'Name:          SetCriteria
        'Inputs:        None
        'Outputs:       None
        'Return Value:  1 or 2 if user clicks OK (enabled/disabled), otherwise 0
        'Description:   Displays dialog for user to pick the postoffice the criteria matches
        '--------------------------------------------------------------------------------------------------------
        Try
            LoadPostoffices()
        Catch ex As Exception
            MsgBox("Could not list the postoffices: " & ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
        If cboPostoffice.Items.Count > 0 Then
            cboPostoffice.SelectedIndex = 0
        End If

        ' FormMode 1 skips loading, so the dialog opens with the first postoffice and the checkbox
        ' as designed.
        Select Case FormMode
            Case 1
            Case Else
                Me.LoadData()
        End Select

        Me.ShowDialog()
        SetCriteria = mnAction
    End Function

    Sub SetFormControls()
        Me.Text = "Criteria Properties - " & Description
        ' Status is stored as a CheckState number: 0 unchecked, 1 checked, 2 indeterminate.
        ' GetFormControls writes it back the same way.
        Me.chkStatus.CheckState = CType(Status, System.Windows.Forms.CheckState)
        lblDescription.Text = Description

        cboPostoffice.Enabled = chkStatus.Checked

        ' A stored postoffice that no longer exists is still shown, so saving does not lose it.
        If Not String.IsNullOrEmpty(Values) Then
            Dim nIndex As Integer = -1
            For i As Integer = 0 To cboPostoffice.Items.Count - 1
                If String.Compare(CStr(cboPostoffice.Items(i)), Values, True) = 0 Then
                    nIndex = i
                    Exit For
                End If
            Next
            If nIndex = -1 Then
                nIndex = cboPostoffice.Items.Add(Values)
            End If
            cboPostoffice.SelectedIndex = nIndex
        End If
    End Sub

    Private Sub InitFormVariables()
        Values = ""
        Status = -1
        CriteriaType = ""
        Description = ""
    End Sub

    Sub LoadData()
        InitFormVariables()

        ' Any nonzero result counts as loaded. On failure the controls keep their defaults.
        If LoadFromProvider() Then
            SetFormControls()
        Else
            MsgBox("Could not load", MsgBoxStyle.Critical, "Error")
            cmdOK.Enabled = False
        End If
    End Sub

    Sub GetFormControls()
        Status = CType(chkStatus.CheckState, Integer)
        If cboPostoffice.SelectedIndex >= 0 Then
            Values = CStr(cboPostoffice.SelectedItem)
        End If
    End Sub

    Private Sub chkStatus_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStatus.CheckStateChanged
        cboPostoffice.Enabled = chkStatus.Checked
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mnAction = 0
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' An enabled criterion needs a postoffice to match.
        If chkStatus.Checked And cboPostoffice.SelectedIndex < 0 Then
            MsgBox("You need to select a postoffice.", MsgBoxStyle.Exclamation, "Warning")
            Exit Sub
        End If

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

        ' Only a result of exactly 1 counts as success, and only then is a reload requested.
        If oCriteria.EditCriteria(RuleID, Status, "", CriteriaType, Description, Values, Frequency) <> 1 Then
            MsgBox("Unable to update Criteria", MsgBoxStyle.Critical, "Error")
        Else
            SetReload()
            ' Set only when the update succeeded: 1 saved and enabled, 2 saved and disabled.
            mnAction = IIf(chkStatus.Checked, 1, 2)
        End If
        Me.Close()
    End Sub
End Class
