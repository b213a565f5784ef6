''' <summary>
''' Maps the two filter option controls to one Boolean; the getter reads only the process option.
''' </summary>
Public Class ProcessQuarantineOptionsControl
    Public Property ProcessFilters() As Boolean
        Get
            Return Me.ProcessFiltersOption.Checked
        End Get
        Set(ByVal Value As Boolean)
            Me.ProcessFiltersOption.Checked = Value
            Me.IgnoreFiltersOption.Checked = Not Value
        End Set
    End Property
End Class
