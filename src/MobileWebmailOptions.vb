''' <summary>
''' Shows the registry setting for mobile persistent logins as a checkbox: Initialise reads it,
''' toggling the box marks the page dirty, and ApplyChanges writes it back as 1 or 0.
''' </summary>
Public Class MobileWebmailOptions

    Protected Overrides Sub Initialise(ByVal Data As Collections.Generic.Dictionary(Of String, Object))

        Dim allowLoginsToPersist As Long = RegistryAccess.GetRegistryLong( _
            "SOFTWARE\cylatia\cylatia\Services\webmail\Options", _
            "Mobile-Allow Persistent Logins", _
            1, _
            "" _
            )

        ' Only the exact value 1 checks the box; any other number leaves it clear.
        Me.AllowPersistentLoginsCheckbox.Checked = (allowLoginsToPersist = 1)

    End Sub
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        Dim r As String = ""
        SetRegistryLong("SOFTWARE\cylatia\cylatia\Services\webmail\Options", "Mobile-Allow Persistent Logins", IIf(Me.AllowPersistentLoginsCheckbox.Checked, 1, 0), r)

    End Sub

    Private Sub AllowPersistentLoginsCheckbox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AllowPersistentLoginsCheckbox.CheckedChanged
        Me.Dirty = True
    End Sub
End Class
