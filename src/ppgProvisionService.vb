''' <summary>
''' Shows a provisioner object, taken from the initialisation data, in a property grid and saves it
''' on apply. Errors the provisioner raises are shown in a status label, and a three-second timer
''' hides them again; focusing the grid also hides them. The timer has no synchronizing object, so
''' its Elapsed handler runs off the UI thread, which is why the label updates check InvokeRequired
''' and marshal through Invoke.
''' </summary>
Public Class ppgProvisionService
    Inherits GenericPropertyPageControl

    Public Delegate Sub PropSetFailedDelegate()
    Public Sub PropSetFailed(ByVal Description As String, Optional ByVal PropName As String = "")
        If Me.InvokeRequired Then
            ' Re-enters this method on the UI thread with the same arguments.
            Me.Invoke(New Action(Of String, String)(AddressOf PropSetFailed), New Object() {Description, PropName})
        Else
            If Not String.IsNullOrEmpty(PropName) Then
                ' For example, property Port with description Invalid shows as Port::Invalid.
                lblStatus.Text = PropName & "::" & Description
            Else
                lblStatus.Text = Description
            End If

            lblStatus.Visible = True
            oTimer.Enabled = True
        End If
    End Sub

    Public Sub HideStuff()
        ClearPropertyFailure()
    End Sub

    Public Delegate Sub ClearPropertyFailureDelegate()
    Public Sub ClearPropertyFailure()
        If Me.InvokeRequired Then
            Me.Invoke(New ClearPropertyFailureDelegate(AddressOf ClearPropertyFailure))
        Else
            lblStatus.Text = ""
            lblStatus.Visible = False
            oTimer.Enabled = False
        End If
    End Sub

    Public Sub PropGridChanged(ByVal Sender As Object, ByVal e As PropertyValueChangedEventArgs) Handles oPropGrid.PropertyValueChanged
        Me.Dirty = True
    End Sub

    Public Sub PropGridGotFocus(ByVal Sender As Object, ByVal e As EventArgs) Handles oPropGrid.GotFocus
        ClearPropertyFailure()
    End Sub


    Dim oTimer As New Timers.Timer
    Private oProvision As CylaTia.Provision.ProvisionBase

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        oProvision = CType(Data("Provisioner"), CylaTia.Provision.ProvisionBase)
        oPropGrid.SelectedObject = oProvision

        AddHandler oProvision.PropertyError, AddressOf PropSetFailed

        oTimer.Interval = 3000
        oTimer.Enabled = False
        ' Relaxed delegate conversion lets the parameterless HideStuff handle Elapsed.
        AddHandler oTimer.Elapsed, AddressOf HideStuff
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            oProvision.SaveConfiguration()
            ' Dirty is cleared only when the save did not throw.
            Me.Dirty = False
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

End Class
