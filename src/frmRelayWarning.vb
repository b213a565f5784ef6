''' <summary>
''' Asks in a modal dialog whether to turn off relaying. TurnOffRelay shows it and returns
''' mbTurnOff, which only the Turn Off button sets True, so any other way of closing returns False.
''' </summary>
Friend Class frmRelayWarning
    Inherits System.Windows.Forms.Form

    Private mbTurnOff As Boolean

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mbTurnOff = False
        Me.Close()

    End Sub

    Private Sub cmdTurnOff_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTurnOff.Click
        mbTurnOff = True
        Me.Close()

    End Sub

    Public Shared Function TurnOffRelay() As Boolean
        Using fdlg As New frmRelayWarning

            fdlg.ShowDialog()

            TurnOffRelay = fdlg.mbTurnOff
        End Using


    End Function

End Class
