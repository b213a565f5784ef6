''' <summary>
''' Lets the user pick a country for a match criteria, plus an enabled checkbox, and saves the
''' choice through Criteria. The country list comes from countries.txt in the GeoIP folder of the
''' mail config directory. The caller fills the public fields (Host, CriteriaID, RuleID, Postoffice,
''' Mailbox, FormMode) and calls SetCriteria, which loads data unless FormMode is 1 and then shows
''' the form modally. LoadData fills the combo and reads the stored criteria into the public fields,
''' and SetFormControls pushes them into the controls. On OK, GetFormControls pulls them back before
''' EditCriteria saves, and SetCriteria returns mnAction: 0 for cancel or a failed save, 1 for saved
''' and enabled, 2 for saved and disabled.
''' </summary>
Public Class frmCriteriaGenericMatch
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
    ''' Value returned by SetCriteria; only a successful save sets it to 1 or 2, so any other way of
    ''' closing reports 0 unless it was set earlier.
    ''' </summary>
    Private mnAction As Short
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        GetFormControls()
        Dim oCriteria As New Criteria
        Dim lResult As Integer
        With oCriteria
            .Host = Host : .SetHost()
            .CriteriaID = CriteriaID
            .RuleID = RuleID
            .Status = -1
            .Frequency = -1
            .Postoffice = Postoffice
            .Mailbox = Mailbox
        End With
        ' Only a return of exactly 1 counts as success. Status is wrapped in parentheses so it is
        ' passed as a copy. Values is whatever GetFormControls left, which is still the loaded
        ' code when no country is selected.
        lResult = oCriteria.EditCriteria(RuleID, (Status), "", CriteriaType, Description, Values, Frequency)
        If lResult <> 1 Then
            MsgBox("Unable to update Criteria", MsgBoxStyle.Critical, "Error")
            mnAction = 0
        Else
            SetReload()
            ' The return code follows the checkbox when the save succeeded.
            mnAction = IIf(chkStatus.Checked, 1, 2)
        End If
        Close()
    End Sub
    Public Function SetCriteria() As Short
        Select Case FormMode
            Case 1  'Edit
            Case Else
                ' Every mode except 1 loads the country list and stored criteria before the dialog
                ' opens; in mode 1 the controls are shown as they are.
                LoadData()
        End Select
        ShowDialog()
        SetCriteria = mnAction
    End Function
    Private Function LoadFromProvider() As Integer
        Dim oCriteria As New Criteria
        Dim lResult As Integer
        With oCriteria
            .Host = Host : .SetHost()
            .CriteriaID = CriteriaID
            .RuleID = RuleID
            .Values = Values
            .Status = Status
            .CriteriaType = CriteriaType
            .Description = Description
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
    Private Sub InitFormVariables()
        Values = ""
        Status = -1
        CriteriaType = ""
        Description = ""
    End Sub

    Public Sub LoadData()
        Dim sLine As String
        Dim sFile As String
        sFile = GetMailConfigDirectory(gHost) & "\GeoIPData\countries.txt"
        If FileExists(sFile) Then
            Using sr As System.IO.StreamReader = New System.IO.StreamReader(System.IO.File.OpenRead(sFile), System.Text.Encoding.UTF8)
                While (Not sr.EndOfStream)
                    sLine = sr.ReadLine()
                    Dim oData As CountryDetails

                    If Not String.IsNullOrEmpty(sLine) Then
                        ' Fields 1 and 2 of each non-empty comma-separated line become code and
                        ' name, so a line such as XX,Somewhere adds an item with code XX that
                        ' shows as Somewhere.
                        oData = New CountryDetails(GetListItem(sLine, ",", 1), GetListItem(sLine, ",", 2))
                        cboItemToMatch.Items.Add(oData)
                    End If
                End While
                sr.Close()
            End Using
        End If

        'Initialise form members
        InitFormVariables()

        ' A nonzero result from GetCriteria counts as loaded here; on zero the OK button is
        ' disabled so the dialog cannot save.
        If LoadFromProvider() <> 0 Then
            SetFormControls()
        Else
            MsgBox("Could not load", MsgBoxStyle.Critical, "Error")
            cmdOK.Enabled = False
        End If
    End Sub
    Public Sub GetFormControls()
        ' CheckState is stored as its number: 0 unchecked, 1 checked, 2 indeterminate;
        ' SetFormControls assigns it back the same way.
        Status = chkStatus.CheckState

        'Needs Item w/ DisplayMember and Value Menmbers to be set.
        If cboItemToMatch.SelectedItem IsNot Nothing Then
            ' Late-bound read of the selected CountryDetails item's code; with no selection Values
            ' keeps its loaded code.
            Values = cboItemToMatch.SelectedItem.countrycode
        End If
    End Sub
    Public Sub SetFormControls()
        Me.Text = "Criteria Properties - " & Description

        chkStatus.CheckState = Status
        lblDescription.Text = Description

        cboItemToMatch.DisplayMember = "CountryName"
        cboItemToMatch.ValueMember = "CountryCode"

        ' Selects the first item whose code equals the stored Values; if none matches, the combo
        ' stays unselected.
        For Each oItem As CountryDetails In cboItemToMatch.Items
            If oItem.CountryCode = Values Then
                cboItemToMatch.SelectedItem = oItem
                Exit For
            End If
        Next
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        mnAction = 0
        Close()
    End Sub
    Public Class CountryDetails
        Private myCountryCode As String
        Private myCountryName As String
        Public Sub New(ByVal sCountryCode As String, ByVal sCountryName As String)
            myCountryCode = sCountryCode
            myCountryName = sCountryName
        End Sub
        Public ReadOnly Property CountryCode As String
            Get
                Return myCountryCode
            End Get
        End Property
        Public ReadOnly Property CountryName As String
            Get
                Return myCountryName
            End Get
        End Property
    End Class
End Class
