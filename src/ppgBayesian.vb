' Edits the Bayesian filter settings held under one registry key on a chosen host, shown as a
' property page. Initialise takes the host from the page data, gathers the three calculation-mode
' radio buttons into a list indexed by mode number, and loads the stored values into the controls.
' Every control change marks the page dirty and flags that the service needs a restart.
' ApplyChanges writes all three values back and shows the restart warning. msHost must be set
' before LoadSettings or SaveSettings runs, since every registry call targets that host.
Imports CylaTia.Administration
Imports CylaTia.Deprecated.Registry

Friend Class ppgBayesian
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Set by any edit and cleared once the warning is shown, so the restart warning appears once
    ''' per batch of applied changes.
    ''' </summary>
    Private mbServiceRestartNeeded As Boolean
    Private msHost As String

    ''' <summary>
    ''' Position in this list equals the stored calculation mode, 0 to 2; it is filled in Initialise
    ''' and used by both load and save.
    ''' </summary>
    Private optCalculationMethod As List(Of RadioButton)

    Public Sub SetOptions(ByRef sHost As String)
        msHost = sHost

        ' The browse button is hidden for remote hosts, because the file dialog lists files on the
        ' local machine rather than on the host.
        If IsRemote(sHost) Then
            cmdSelect.Visible = False
        End If
    End Sub

    Const FilterRegRoot As String = "SOFTWARE\CylaTia\CylaTia\Agents\MTA\Filters\MTAFilter"

    Public Sub LoadSettings()

        Dim mMethod As Integer = RegistryAccess.GetRegistryLong(FilterRegRoot, "Bayesian Calculation Mode", 0L, msHost)

        ' Out-of-range stored values fall back to mode 2, so a stored 5 or -1 selects the third
        ' button and keeps the list index valid.
        If mMethod < 0 Or mMethod > 2 Then
            mMethod = 2
        End If

        optCalculationMethod.Item(mMethod).Checked = True

        ' Only a stored 1 checks the box; any other value, including the default 0 when the value
        ' is absent, leaves it clear.
        chkProcessHTML.Checked = RegistryAccess.GetRegistryLong(FilterRegRoot, "Bayesian Process HTML", 0L, msHost) = 1

        Me.txtDictionaryPath.Text = RegistryAccess.GetRegistryString(FilterRegRoot, "Bayesian Filtering Default Dictionary", "", msHost)

    End Sub

    Public Sub SaveSettings()

        ' Mode 2 is the result whenever neither of the first two buttons is checked.
        Dim lCalcMethod As Integer = 2

        If optCalculationMethod.Item(0).Checked = True Then
            lCalcMethod = 0
        ElseIf optCalculationMethod.Item(1).Checked Then
            lCalcMethod = 1
        Else
            lCalcMethod = 2
        End If

        SetRegistryLong(FilterRegRoot, "Bayesian Calculation Mode", lCalcMethod, msHost)
        SetRegistryLong(FilterRegRoot, "Bayesian Process HTML", IIf(chkProcessHTML.Checked, 1, 0), msHost)
        SetRegistryString(FilterRegRoot, "Bayesian Filtering Default Dictionary", txtDictionaryPath.Text, msHost)
    End Sub

    Private Sub chkProcessHTML_CheckStateChanged( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) _
        Handles chkProcessHTML.CheckStateChanged

        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))
        msHost = CType(Data("host"), String)

        optCalculationMethod = New List(Of RadioButton)
        optCalculationMethod.Add(_optCalculationMethod_0)
        optCalculationMethod.Add(_optCalculationMethod_1)
        optCalculationMethod.Add(_optCalculationMethod_2)

        LoadSettings()
        ' LoadSettings sets Checked and Text, which fires the change handlers; clearing both flags
        ' afterwards keeps a fresh load from counting as an edit.
        Dirty = False
        mbServiceRestartNeeded = False
    End Sub

    Private Sub _optCalculationMethod_0_CheckedChanged( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) _
        Handles _optCalculationMethod_0.CheckedChanged

        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub _optCalculationMethod_1_CheckedChanged( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) _
        Handles _optCalculationMethod_1.CheckedChanged

        Dirty = True
        mbServiceRestartNeeded = True
    End Sub
    Private Sub _optCalculationMethod_2_CheckedChanged( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) _
        Handles _optCalculationMethod_2.CheckedChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    ''' <summary>
    ''' Success is only set to False on failure, so the caller's value stands when the save works.
    ''' An exception in SaveSettings leaves the restart flag set for the next apply.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            SaveSettings()
            If (mbServiceRestartNeeded = True) Then
                mbServiceRestartNeeded = False
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the MTA service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch excError As Exception
            BrateTecSnapIn.ReportSnapInException(excError, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub cmdSelect_Click( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) _
        Handles cmdSelect.Click
        Dim cDialog As New System.Windows.Forms.OpenFileDialog

        cDialog.Filter = "Dictionary files (*.tab)|*.tab|XML Dictionary files (*.xml)|*.xml"
        cDialog.ReadOnlyChecked = False

        If cDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' Assigning Text also raises TextChanged, which sets the same two flags.
            txtDictionaryPath.Text = cDialog.FileName
            Dirty = True
            mbServiceRestartNeeded = True

        End If

        cDialog.Dispose()
    End Sub

    Private Sub txtDictionaryPath_TextChanged( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs) _
        Handles txtDictionaryPath.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub
End Class
