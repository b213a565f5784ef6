Imports CylaTia.Forms

''' <summary>
''' Property page showing the fixed allowance against the consumed count, with buttons to clear
''' licenses or list who holds them.
''' </summary>
Public Class ppgLicensingV8

#Region "Consts"

    'Licences control the use of the connector. 
    'For simplicity, we've setup 20 licenses to allow a small/home office installation to function.
    Private Const Allowance As Integer = 20

#End Region

    Private Sub ResetLicenses()
        'current licensing is based on a directory of active users
        Dim licenses As New IO.DirectoryInfo(GetMailConfigDirectory("") & "\Licensing\CylaTia MAPI")

        Try
            ' Recursively deleting the licensing directory frees every license at once; any
            ' failure falls through to the check below.
            licenses.Delete(True)
        Catch ex As Exception
            'this is also fairly arbitrary, assume the worst
            Dim LicensesConsumed As Integer = 0
            Dim ignore As String = String.Empty
            ppgLicensing.ReportConsumedLicensesEx(String.Empty, ignore, LicensesConsumed)
            ' After a failed delete, the error appears only if licenses are still reported, so a
            ' directory that was already absent stays silent.
            If LicensesConsumed <> 0 Then
                MessageBox.Show(String.Format("Unabled to reset licenses: {0}", ex.Message), "Licenses Not Reset", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub

    Private Sub UpdateDisplay()
        Dim LicensesConsumed As Integer
        Dim ignore As String = String.Empty
        ppgLicensing.ReportConsumedLicensesEx(String.Empty, ignore, LicensesConsumed)

        AllowanceDisplay.Text = Allowance
        ConsumedDisplay.Text = LicensesConsumed
        ' Not clamped: with 23 consumed, Available shows -3.
        AvailableDisplay.Text = Allowance - LicensesConsumed
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        ' Counts are read only on load and after a reset, so they can go stale while the page
        ' stays open.
        UpdateDisplay()
    End Sub

    Private Sub ResetLicensesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetLicensesButton.Click
        ResetLicenses()
        UpdateDisplay()
    End Sub

    Private Sub ReportConsumedLicensesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportConsumedLicensesButton.Click
        Dim LicensesConsumed As Integer = 0
        Dim report As String = String.Empty
        ' This is the same query the displays use, but here the text report is kept and the count
        ' ignored.
        ppgLicensing.ReportConsumedLicensesEx(String.Empty, report, LicensesConsumed)

        Dim dlg As New TextMessageDialog
        dlg.TextMessage = report
        dlg.DialogTitle = "Consumed Licenses Report"
        dlg.ShowDialog()
    End Sub
End Class
