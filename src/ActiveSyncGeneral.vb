' A property page that shows and saves one on/off registry setting. Initialise ticks the box only
' when the stored value is 1. ApplyChanges writes 1 or 0, then sets the reload value to 1.
Imports Wizard.UI

Public Class ActiveSyncGeneral
    Inherits GenericPropertyPageControl

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        EnabledCheckBox.Checked = (CylaTiaRegistry.GetValue("", "ActiveSync", 0) = 1)
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        CylaTiaRegistry.SetValue("", "ActiveSync", If(EnabledCheckBox.Checked, 1, 0))
        CylaTiaRegistry.SetValue("", "ActiveSync Reload", 1)
    End Sub

    Private Sub EnabledCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnabledCheckBox.CheckedChanged
        Dirty = True
    End Sub

End Class
