Option Strict Off
Option Explicit On

''' <summary>
''' Edits the rule condition that matches messages over a size limit. Values holds the limit in KB
''' as a whole number. SetCriteria returns 0 on Cancel, 1 if saved enabled, 2 if saved disabled.
''' </summary>
Friend Class frmCriteriaSizeLimit
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The caller sets Host, RuleID, CriteriaID, Postoffice, Mailbox and Status before calling
    ''' SetCriteria.
    ''' </summary>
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

    Dim mnAction As Short

    Private Sub chkStatus_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStatus.CheckStateChanged
        ' The size box is disabled while the criterion is off, matching the skipped validation in
        ' cmdOK_Click.
        txtSize.Enabled = chkStatus.Checked
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mnAction = 0
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim nStatus As Integer
        Dim cProvider As CylaTia.Administration.Criteria

        ' A disabled criterion is saved with whatever text the box holds, without any range check.
        If chkStatus.Checked Then
            If Not IsNumeric(txtSize.Text) Then
                MsgBox("You need to enter a message size.", MsgBoxStyle.Exclamation, "Warning!")
                txtSize.Focus()
                Exit Sub
            End If
            If CDbl(txtSize.Text) <= 0 Or CDbl(txtSize.Text) > Integer.MaxValue Then
                MsgBox("You need to enter a message size greater than zero.", MsgBoxStyle.Exclamation, "Warning!")
                txtSize.Focus()
                Exit Sub
            End If
        End If

        GetFormControls()

        cProvider = New CylaTia.Administration.Criteria
        With cProvider
            .Host = Host
            .SetHost()
            .CriteriaID = CriteriaID
            .RuleID = RuleID
            ' The status and frequency that get saved are passed as EditCriteria arguments below.
            .Status = -1
            .Frequency = -1
            .Postoffice = Postoffice
            .Mailbox = Mailbox
            nStatus = .EditCriteria(RuleID, Status, "", CriteriaType, Description, Values, Frequency)
        End With
        If nStatus <> 1 Then
            MsgBox("Unable to update Criteria", MsgBoxStyle.Critical, "Error")
        Else
            ' Reload is requested only when EditCriteria reports 1.
            SetReload()
            ' 1 means saved enabled and 2 means saved disabled; a failed save leaves 0.
            mnAction = IIf(chkStatus.Checked, 1, 2)
        End If
        Me.Close()
    End Sub

    Function SetCriteria() As Short
        ' With FormMode 1 nothing is loaded, so the controls keep their designer defaults.
        If FormMode = 1 Then
        Else
            LoadData()
        End If

        Me.ShowDialog()
        ' This returns 0 if the dialog was cancelled or closed without OK.
        SetCriteria = mnAction
    End Function

    Sub InitFormVariables()
        ' Set to defaults ready for putting info into them.
        Values = ""
        Status = -1
        CriteriaType = ""
        Description = ""
    End Sub

    Private Function LoadFromProvider() As Integer
        Dim cProvider As CylaTia.Administration.Criteria

        cProvider = New CylaTia.Administration.Criteria
        With cProvider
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

    Sub SetFormControls()
        Me.Text = "Criteria Properties - " & Description

        txtSize.Text = Values
        ' Status holds a CheckState number (0 unchecked, 1 checked), and GetFormControls writes
        ' the same number back.
        chkStatus.CheckState = CType(Status, System.Windows.Forms.CheckState)
        lblDescription.Text = Description

        txtSize.Enabled = (chkStatus.CheckState = System.Windows.Forms.CheckState.Checked)
    End Sub

    Sub GetFormControls()
        ' The limit is stored as a whole number of KB, e.g. "1024".
        If IsNumeric(txtSize.Text) Then
            Values = CStr(CLng(Fix(CDbl(txtSize.Text))))
        Else
            Values = txtSize.Text
        End If
        Status = chkStatus.CheckState
    End Sub

    ' Routine to load the details of the criteria
    Sub LoadData()
        ' Clear all the form variables, in case of errors.
        InitFormVariables()

        ' Any nonzero result counts as loaded. On 0 the controls stay at their defaults.
        If LoadFromProvider() Then
            SetFormControls()
        Else
            MsgBox("Could not load criteria", MsgBoxStyle.Critical, "Error")
            cmdOK.Enabled = False
        End If
    End Sub

    Private Sub txtSize_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSize.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Only digits, Enter and Backspace get through. Pasted text skips KeyPress, so cmdOK_Click
        ' still checks IsNumeric before saving.
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 13 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
End Class
