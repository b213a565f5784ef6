' Provides a modal form for creating or editing one log-purge entry, whose values live under a
' registry subkey named after the entry. Edit builds the form and fills the status and frequency
' lists. It then either loads an existing entry from the registry or starts a blank custom entry,
' applies control visibility and shows the form modally. Save checks custom entries and writes
' them back through SaveSettings before closing. mbCustom must be set, by Edit or LoadSettings,
' before SetControls runs.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports CylaTia.Administration

Friend Class frmNewEntry
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Key name of the entry being edited; empty or Nothing means a new entry is being created.
	''' </summary>
	Private msSelection As String
    ''' <summary>
    ''' True for new entries or for entries whose registry Type is 1; it unlocks the name and
    ''' directory controls and turns on the checks in cmdSave_Click.
    ''' </summary>
    Private mbCustom As Boolean
    ''' <summary>
    ''' Owning list form, used here only for the duplicate-name check when saving a new entry.
    ''' </summary>
    Private _frmLogPurgeSettings As frmLogPurgeSettings
	Private Const gPurgeRegPath As String = "SOFTWARE\CylaTia\CylaTia\Agents\Log Archive\Logs"

    ''' <summary>
    ''' Non-custom entries hide both directory rows and lock the name and description, leaving only
    ''' status, age and frequency editable.
    ''' </summary>
    Private Sub SetControls()
        Dim bCustom As Boolean
        bCustom = mbCustom
        txtDescription.ReadOnly = Not bCustom
        lblDirectory.Visible = bCustom
        txtDirPath.Visible = bCustom
        cmdChooseDir.Visible = bCustom
        lblTargetDir.Visible = bCustom
        txtTargetDir.Visible = bCustom
        cmdChooseTgtDir.Visible = bCustom
        txtEntryName.Enabled = bCustom
        txtEntryName.ReadOnly = Not bCustom
    End Sub

	Private Sub cmdChooseDir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChooseDir.Click
        Dim oBrowse As New FolderBrowserDialog

        ' Seeding the dialog with the current text makes it open at the folder already chosen, if
        ' any.
        oBrowse.SelectedPath = txtDirPath.Text

        If oBrowse.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDirPath.Text = oBrowse.SelectedPath
        End If
        oBrowse.Dispose()

	End Sub

	Private Sub cmdChooseTgtDir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChooseTgtDir.Click
        Dim oBrowse As New FolderBrowserDialog

        oBrowse.SelectedPath = txtTargetDir.Text

        If oBrowse.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtTargetDir.Text = oBrowse.SelectedPath
        End If
        oBrowse.Dispose()

    End Sub

    Private Sub cmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuit.Click
        Close()
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        ' Non-custom entries skip every check and are written back under their existing key.
        If (Not mbCustom) Then
            SaveSettings(msSelection)
        Else
            Dim sKeyName As String = msSelection
            If String.IsNullOrEmpty(sKeyName) Then
                ' The count guard skips the search on an empty list; the last argument turns off
                ' prefix matching, so only a whole-name match counts as a duplicate.
                If _frmLogPurgeSettings.lvLogDirs.Items.Count > 0 AndAlso Not _frmLogPurgeSettings.lvLogDirs.FindItemWithText(txtEntryName.Text, False, 0, False) Is Nothing Then
                    MessageBox.Show("An entry with this name already exists")
                    Return
                End If

                ' The name is taken as the key only after the duplicate check. The selection
                ' stays empty, so each click checks the name as it then stands.
                sKeyName = txtEntryName.Text
            End If

            ' Checks run in order name, source, target; the first failure focuses that field and
            ' leaves the form open without writing anything.
            If (Len(sKeyName) = 0) Then
                MessageBox.Show("Please enter a name for this entry", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtEntryName.Focus()
                Exit Sub
            ElseIf (Not System.IO.Directory.Exists(txtDirPath.Text)) Then
                MessageBox.Show("Please select a valid source directory", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtDirPath.Focus()
                Exit Sub
            ElseIf (Not System.IO.Directory.Exists(txtTargetDir.Text)) Then
                MessageBox.Show("Please select a valid target directory", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtTargetDir.Focus()
                Exit Sub
            End If

            SaveSettings(sKeyName)

        End If
        Me.Close()
    End Sub

	''' <summary>
	''' Lists are filled before LoadSettings so that its SelectedIndex assignments have items to
	''' point at.
	''' </summary>
	Public Shared Sub Edit(ByRef sSelection As String, ByVal _frmLogPurgeSettings As frmLogPurgeSettings)
        Dim obj As New frmNewEntry

        obj._frmLogPurgeSettings = _frmLogPurgeSettings

        obj.msSelection = sSelection

        obj.lstStatus.Items.Add("Disabled")
        obj.lstStatus.Items.Add("Enabled")
        obj.lstStatus.SelectedIndex = 0

        obj.optFrequency.Items.Add("Daily")
        obj.optFrequency.Items.Add("Weekly")
        obj.optFrequency.Items.Add("Monthly")
        obj.optFrequency.SelectedIndex = 0

        If String.IsNullOrEmpty(obj.msSelection) Then
            obj.txtDescription.Text = ""
            obj.txtDirPath.Text = ""
            obj.txtTargetDir.Text = ""

            obj.mbCustom = True
        Else
            ' LoadSettings also decides mbCustom from the stored Type value.
            obj.LoadSettings(obj.msSelection)
        End If

        obj.SetControls()
        obj.ShowDialog()
        obj.Dispose()
    End Sub

	''' <summary>
	''' Each value is read from the entry's subkey, with 0 or an empty string used when it is
	''' absent.
	''' </summary>
	Private Sub LoadSettings(ByRef sKeyName As String)
        Dim lStatus As Integer
		Dim lPeriodType As Integer
		Dim lType As Integer

        txtEntryName.Text = sKeyName

        txtLogAge.Text = CStr(RegistryAccess.GetRegistryLong(gPurgeRegPath & "\\" & sKeyName, "Interval Length", 0, ""))

        lStatus = RegistryAccess.GetRegistryLong(gPurgeRegPath & "\\" & sKeyName, "Status", 0, "")
        ' Only a stored 1 selects Enabled; any other value, for example 2, shows Disabled (index
        ' 0).
        lstStatus.SelectedIndex = System.Math.Abs(CShort(IIf(lStatus = 1, 1, 0)))

        lType = RegistryAccess.GetRegistryLong(gPurgeRegPath & "\\" & sKeyName, "Type", 0, "")
        ' Only Type 1 makes the entry custom; 0, the default for a missing value, keeps it fixed.
        mbCustom = (lType = 1)

        lPeriodType = RegistryAccess.GetRegistryLong(gPurgeRegPath & "\\" & sKeyName, "Period Type", 0, "")
        ' The stored number is used directly as the list index, so it has to be 0, 1 or 2 to match
        ' Daily, Weekly or Monthly.
        optFrequency.SelectedIndex = lPeriodType

        txtDescription.Text = RegistryAccess.GetRegistryString(gPurgeRegPath & "\\" & sKeyName, "Description", "", gHost)

        txtDirPath.Text = RegistryAccess.GetRegistryString(gPurgeRegPath & "\\" & sKeyName, "Data", "", gHost)

        txtTargetDir.Text = RegistryAccess.GetRegistryString(gPurgeRegPath & "\\" & sKeyName, "Target Path", "", gHost)

    End Sub

	''' <summary>
	''' Writes the same value names that LoadSettings reads, so an entry saved here loads back
	''' unchanged.
	''' </summary>
	Private Sub SaveSettings(ByRef sKeyName As String)
        Dim sRegPath As String
		sRegPath = gPurgeRegPath & "\\" & sKeyName
		' Val reads the leading digits, so "30" stores 30 and an empty box stores 0.
		modRegistry.SetRegistryLong(sRegPath, "Interval Length", CInt(Val(txtLogAge.Text)), "")

        modRegistry.SetRegistryString(gPurgeRegPath & "\\" & sKeyName, "Description", txtDescription.Text, gHost)

		sRegPath = gPurgeRegPath & "\\" & sKeyName
		' Mirrors the load: index 0 stores 0, and Enabled stores 1.
		modRegistry.SetRegistryLong(sRegPath, "Status", (CShort((CShort(IIf((lstStatus.SelectedIndex = 0), 0, 1))))), "")

        ' Type is written only for custom entries, so saving a fixed entry leaves its stored Type
        ' as it was.
        If (mbCustom) Then
            sRegPath = gPurgeRegPath & "\\" & sKeyName
            modRegistry.SetRegistryLong(sRegPath, "Type", (CShort(1)), "")
        End If

        sRegPath = gPurgeRegPath & "\\" & sKeyName
		modRegistry.SetRegistryLong(sRegPath, "Period Type", (CShort(optFrequency.SelectedIndex)), "")

        modRegistry.SetRegistryString(gPurgeRegPath & "\\" & sKeyName, "Data", txtDirPath.Text, gHost)

        modRegistry.SetRegistryString(gPurgeRegPath & "\\" & sKeyName, "Target Path", txtTargetDir.Text, gHost)

    End Sub

	''' <summary>
	''' Keeps the unit label next to the age box in step with the chosen period.
	''' </summary>
	Private Sub optFrequency_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFrequency.SelectedIndexChanged
        Select Case optFrequency.SelectedIndex
            Case 0
                lblFreq.Text = "days"
            Case 1
                lblFreq.Text = "weeks"
            Case 2
                lblFreq.Text = "months"
        End Select
    End Sub


	Private Sub txtLogAge_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLogAge.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Only digits (48 to 57), Enter (13) and Backspace (8) pass; any other key becomes 0 and
        ' is marked handled, so it never reaches the box.
        If (KeyAscii < 48 Or KeyAscii > 57) And Not KeyAscii = 13 And Not KeyAscii = 8 Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

	End Sub
End Class
