' Shows a modal dialog for editing one criterion: a comma-separated word list shown as list box
' items, plus a status check box. SetCriteria is the entry point. Unless FormMode is 1, LoadData
' resets the public fields, fills them from a Criteria object's GetCriteria and copies them into
' the controls. When the form closes, SetCriteria returns mnAction. On OK, GetFormControls joins
' the items back into Values and reads Status, and a fresh Criteria object saves them through
' EditCriteria. Host, CriteriaID, RuleID, Mailbox and Postoffice are copied into every Criteria
' object built here, so the caller sets them before calling SetCriteria.
Partial Friend Class frmCriteriaAttachment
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
    ''' Value returned by SetCriteria; it stays 0 unless OK saves successfully.
    ''' </summary>
    Dim mnAction As Short

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdAdd.Click

        Dim lsValues As String = String.Empty
        Dim lsValue As String
        Dim lsNewArray() As String

        Dim lnOrig As Integer
        Dim lnNew As Integer

        ' Joins the current items the way GetFormControls will, to measure the length the saved
        ' Values string would have.
        For Each lsValue In lstWords.Items
            If Not String.IsNullOrEmpty(lsValues) Then
                lsValues &= ","
            End If
            lsValues &= lsValue
        Next

        lnNew = txtWords.Text.Length
        lnOrig = lsValues.Length

        ' The typed text is counted before splitting, commas included. For example, 2000
        ' characters already listed plus 47 typed gives 2049, which is over 2048 and is refused.
        If lnOrig + lnNew + 2 > 2048 Then
            MsgBox("You have reach the maximum number of items for this criteria.", MsgBoxStyle.Information, "Warning")
            Exit Sub
        End If

        If Not String.IsNullOrEmpty(txtWords.Text) Then
            ' RemoveEmptyEntries drops blank pieces, so "a,,b," adds only "a" and "b". Pieces are
            ' not trimmed, so "a, b" adds " b".
            lsNewArray = txtWords.Text.Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries)

            For Each lsValue In lsNewArray
                lstWords.Items.Add(lsValue)
            Next
        End If

        txtWords.Text = ""

        chkStatus.Enabled = lstWords.Items.Count > 0
    End Sub

    ''' <summary>
    ''' Saves the same way as cmdOK_Click but leaves the form open and does not set mnAction.
    ''' </summary>
    Private Sub CmdApply_Click()
        Dim oCriteria As Criteria

        GetFormControls()

        oCriteria = New Criteria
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

        ' Only a return of 1 counts as success. Frequency is the value read by LoadFromProvider,
        ' or 0 if nothing was loaded.
        If oCriteria.EditCriteria(RuleID, Status, "", CriteriaType, Description, Values, Frequency) <> 1 Then
            MsgBox("Unable to update Criteria", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error")
        Else
            Call SetReload()
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mnAction = 0
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdDelete.Click
        Dim lnIndex As Integer

        ' Errors are skipped and the following lines still run, such as a removal attempted with
        ' no selection.
        On Error Resume Next

        ' With a single item, it is removed only if selected, but the buttons are disabled and the
        ' status is unchecked either way.
        If lstWords.Items.Count = 1 Then
            If lstWords.SelectedIndex = 0 Then lstWords.Items.RemoveAt(lstWords.SelectedIndex)
            CmdDelete.Enabled = False
            CmdEdit.Enabled = False
            chkStatus.CheckState = CheckState.Unchecked
        Else
            ' After removing the last item, the new last one is selected; otherwise the same index
            ' stays selected, now holding the next item. Example: with 5 items, deleting index 4
            ' selects 3, and deleting index 1 selects 1.
            If lstWords.SelectedIndex = lstWords.Items.Count - 1 Then
                lstWords.Items.RemoveAt(lstWords.SelectedIndex)
                lstWords.SelectedIndex = lstWords.Items.Count - 1
            Else
                lnIndex = lstWords.SelectedIndex
                lstWords.Items.RemoveAt(lstWords.SelectedIndex)
                lstWords.SelectedIndex = lnIndex
            End If
        End If
        If lstWords.Items.Count > 0 Then
            chkStatus.Enabled = True
        Else
            chkStatus.Enabled = False
        End If

    End Sub

    Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdEdit.Click

        Dim lsNewArray() As String
        Dim lnIndex As Integer

        ' The first piece replaces the selected item and the rest go to the end. For example, with
        ' "cat" selected, typing "dog,emu" turns "cat" into "dog" and appends "emu". Unlike Add,
        ' there is no length limit and the text box is not cleared.
        If Not String.IsNullOrEmpty(txtWords.Text) Then
            lsNewArray = txtWords.Text.Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
            If lsNewArray.Length = 0 Then Exit Sub

            lstWords.Items(lstWords.SelectedIndex) = lsNewArray(0)

            For lnIndex = 1 To lsNewArray.Length - 1
                lstWords.Items.Add(lsNewArray(lnIndex))
            Next
        End If

        chkStatus.Enabled = lstWords.Items.Count > 0
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim oCriteria As Criteria

        GetFormControls()

        oCriteria = New Criteria
        With oCriteria
            .Host = Host
            .SetHost()
            .CriteriaID = CriteriaID
            .RuleID = RuleID
            .Status = -1
            .Frequency = -1
            .Mailbox = Me.Mailbox
            .Postoffice = Me.Postoffice
        End With

        If oCriteria.EditCriteria(RuleID, Status, "", CriteriaType, Description, Values, Frequency) <> 1 Then
            MsgBox("Unable to update Criteria", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error")
        Else
            Call SetReload()
            ' The caller gets 1 when the criterion is checked, 2 when unchecked and 0 on Cancel or
            ' a failed save.
            mnAction = IIf(chkStatus.Checked, 1, 2)
        End If
        Me.Close()
    End Sub

    Public Function SetCriteria() As Short
        ' FormMode 1 skips loading, so the controls start as designed and the fields keep whatever
        ' the caller set.
        Select Case FormMode
            Case 1
            Case Else
                Call LoadData()
        End Select

        ' ShowDialog blocks until Close, so mnAction already holds the button's result when it is
        ' read.
        Me.ShowDialog()

        SetCriteria = mnAction
    End Function

    Private Sub InitFormVariables()
        ' Clears values left from an earlier use before they are sent to GetCriteria. Frequency is
        ' not reset here.
        Values = ""
        Status = -1
        CriteriaType = ""
        Description = ""

    End Sub

    Private Function LoadFromProvider() As Integer
        Dim oCriteria As Criteria

        oCriteria = New Criteria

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

            ' Returns GetCriteria's result, which LoadData treats as a failure when it is 0; the
            ' fields are copied back either way.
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

    Private Sub SetFormControls()
        Me.Text = "Criteria Properties - " & Description

        If Not String.IsNullOrEmpty(Values) Then
            Dim lsWords() As String
            Dim lsValue As String
            ' Split keeps empty pieces, so "a,,b" gives three items, one of them blank.
            lsWords = Split(Values, ",")
            lstWords.Items.Clear()
            For Each lsValue In lsWords
                lstWords.Items.Add(lsValue)
            Next
        Else
            lstWords.Items.Clear()
        End If


        ' The integer Status is used directly as the CheckState value: 0 unchecked, 1 checked, 2
        ' indeterminate.
        chkStatus.CheckState = Status
        lblDescription.Text = Description
    End Sub

    Private Sub GetFormControls()
        Dim lsValue As String
        ' Rebuilds Values from the list as the comma-joined inverse of SetFormControls.
        Values = ""
        For Each lsValue In lstWords.Items
            If Not String.IsNullOrEmpty(Values) Then
                Values &= ","
            End If
            Values &= lsValue
        Next lsValue

        Status = chkStatus.CheckState
    End Sub

    Private Sub LoadData()
        Call InitFormVariables()
        If LoadFromProvider() <> 0 Then
            SetFormControls()
        Else
            ' Leaves the controls unfilled and disables OK, so only Cancel can close the dialog,
            ' returning 0.
            MsgBox("Could not load", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Error")
            cmdOK.Enabled = False
        End If
    End Sub

    Private Sub lstWords_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstWords.SelectedIndexChanged

        ' Any selection change enables editing and deleting; cmdDelete disables them again when it
        ' removes the only item.
        CmdEdit.Enabled = True
        CmdDelete.Enabled = True
    End Sub

End Class
