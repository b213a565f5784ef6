''' <summary>
''' Controls whether one synchronisation protocol is published in IIS, stored as 1 or 0 under
''' Services\Protocol and keyed by the protocol name. Setting Protocol loads the checkbox without
''' counting it as an edit. Ticking the box raises CanApplyChanged, and Apply writes the value and
''' clears the flag.
''' </summary>
Public Class SynchronisationProtocolServiceConfiguration
    Implements CylaTia.Forms.IAppliable

    Private _Protocol As String
    Private _ChangesMade As Boolean = False
    Private TrackChanges As Boolean = True
    Public Event CanApplyChanged() Implements CylaTia.Forms.IAppliable.CanApplyChanged

    Public Sub Apply() Implements CylaTia.Forms.IAppliable.Apply
        CylaTia.CylaTiaRegistry.SetValue("Services\Protocol", Protocol, IIf(PublishInIisCheckbox.Checked, 1, 0))
        ' CardDAV gets the same setting as CalDAV.
        If Protocol = "CalDAV" Then
            CylaTia.CylaTiaRegistry.SetValue("Services\Protocol", "CardDAV", IIf(PublishInIisCheckbox.Checked, 1, 0))
        End If
        ' Clearing the flag raises CanApplyChanged again, so the host sees that nothing is
        ' pending.
        ChangesMade = False
    End Sub

    Public ReadOnly Property CanApply() As Boolean Implements CylaTia.Forms.IAppliable.CanApply
        Get
            Return ChangesMade
        End Get
    End Property

    Public Property Protocol() As String
        Get
            Return _Protocol
        End Get
        Set(ByVal value As String)
            _Protocol = value
            ' Tracking is switched off so that loading the checkbox does not mark the page as
            ' changed.
            TrackChanges = False
            PublishInIisCheckbox.Checked = (CylaTia.CylaTiaRegistry.GetValue("Services\Protocol", Protocol, 0) = 1)
            TrackChanges = True
        End Set
    End Property

    Private Property ChangesMade() As Boolean
        Get
            Return _ChangesMade
        End Get
        Set(ByVal value As Boolean)
            ' The event fires only on a real change of value, and never while tracking is off.
            If (TrackChanges AndAlso (_ChangesMade <> value)) Then
                _ChangesMade = value
                RaiseEvent CanApplyChanged()
            End If
        End Set
    End Property

    Private Sub PublishInIisCheckbox_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles PublishInIisCheckbox.CheckedChanged
        ChangesMade = True
    End Sub
End Class
