Option Strict Off
Option Explicit On

''' <summary>
''' Shows what the antivirus command line scanner printed during the antivirus test
''' (modMain.CheckAntivirusSupport fills lblReturncode and txtResult before ShowDialog).
''' </summary>
Friend Class frmAVTest
    Inherits System.Windows.Forms.Form

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub frmAVTest_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The output is for reading only; leave the caret at the start rather than all selected.
        txtResult.SelectionStart = 0
        txtResult.SelectionLength = 0
    End Sub
End Class
