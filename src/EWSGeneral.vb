' Property page that shows and saves whether EWS is enabled, using the "EWS" value under
' "Services\Protocol", where 1 means checked and any other value means unchecked. Toggling the box
' marks the page dirty. Applying writes 1 or 0 and also sets "EWS Reload" to 1.
Partial Public Class EWSGeneral
    Inherits GenericPropertyPageControl

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "InitialiseApply"
    Protected Overloads Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))

        EnabledCheckBox.Checked = CylaTiaRegistry.GetValue("Services\Protocol", "EWS", 0) = 1
    End Sub

#End Region

#Region "Apply"
    Protected Overloads Overrides Sub ApplyChanges(ByRef Success As Boolean)
        CylaTiaRegistry.SetValue("Services\Protocol", "EWS", IIf(EnabledCheckBox.Checked, 1, 0))
        CylaTiaRegistry.SetValue("Services\Protocol", "EWS Reload", 1)
    End Sub
#End Region

    Private Sub EnabledCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnabledCheckBox.CheckedChanged
        Dirty = True
    End Sub

    Private Sub EvaluateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
