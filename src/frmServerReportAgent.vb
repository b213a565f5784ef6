' A modal dialog edits two report settings for one host: the report agent interval and the junk
' report mode. FormLoad stores the host and shows the form, and the Load handler fills the
' controls from GetJunkReportEnabled and GetReportAgentInterval. OK checks the interval, then
' writes both values back. mbDontChange is raised while code fills the controls, so mbChange
' records only user edits to the interval.
Imports CylaTia.Administration
Friend Class frmServerReportAgent

    Dim msHost As String
    Dim mbDontChange As Boolean
    Dim mbChange As Boolean

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Need to save the system
        Dim iNumber As Integer

        If Not Integer.TryParse(txtInterval.Text, iNumber) Then
            MessageBox.Show("You must enter a valid number for the report interval.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtInterval.Focus()
            Exit Sub
        Else
            ' TryParse has already succeeded here, so only zero is rejected; typed input holds
            ' digits only, per the KeyPress filter.
            If CInt(txtInterval.Text) = 0 Then
                MessageBox.Show("You must enter a value greater than 0 for the report interval.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtInterval.Focus()
                Exit Sub
            End If
        End If

        iNumber = CInt(txtInterval.Text)
        SetReportAgentInterval(iNumber, msHost)

        With cboJunkReport
            ' The list position is sent as the mode code, so item order must match codes 0 to 2
            ' used on load; with no selection, -1 is sent.
            iNumber = .SelectedIndex
            SetJunkReportEnabled(iNumber, msHost)
            .SelectedIndex = iNumber
        End With

        ' Only interval edits set mbChange, so changing the junk report mode alone shows no
        ' restart notice.
        If mbChange Then
            MessageBox.Show("These changes require a restart of the CylaTia Management service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        Me.Close()

    End Sub

    Public Shared Sub FormLoad(ByRef sHost As String)

        Dim oForm As New frmServerReportAgent
        oForm.msHost = sHost

        ' Guards the text assignment so TextChanged does not flag it as a user change.
        oForm.mbDontChange = True
        oForm.txtInterval.Text = CStr(GetReportAgentInterval(sHost))
        oForm.mbDontChange = False

        ' Load runs inside ShowDialog and sets the interval again; the form is disposed only after
        ' the dialog closes.
        oForm.ShowDialog()
        oForm.Dispose()

    End Sub


    Private Sub frmServerReportAgent_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        mbDontChange = True

        Dim iVal As Integer
        iVal = GetJunkReportEnabled(msHost)
        cboJunkReport.Items.Add("Reporting is disabled")
        cboJunkReport.Items.Add("Reporting is enabled for every mailbox")
        cboJunkReport.Items.Add("Reporting is configured under postoffice settings")

        ' A stored value outside 0 to 2 leaves the combo with no selection.
        Select Case iVal
            Case 0
                cboJunkReport.SelectedIndex = 0
            Case 1
                cboJunkReport.SelectedIndex = 1
            Case 2
                cboJunkReport.SelectedIndex = 2
        End Select

        txtInterval.Text = CStr(GetReportAgentInterval(msHost))

        mbDontChange = False

    End Sub

    Private Sub txtInterval_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtInterval.TextChanged
        If mbDontChange Then Exit Sub
        mbChange = True
    End Sub

    Private Sub txtInterval_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtInterval.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Only digits (48 to 57), Enter (13) and Backspace (8) pass; any other key becomes 0 and
        ' is marked handled so the box ignores it.
        If (KeyAscii < 48 Or KeyAscii > 57) And (KeyAscii <> 13) And (KeyAscii <> 8) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class
