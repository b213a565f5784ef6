''' <summary>
''' Header strip whose Title, Description and Icon properties read and write the labels and picture
''' control directly, holding no state of their own; setting Icon to Nothing hides the picture
''' control and any image shows it.
''' </summary>
Public Class ViewHeader

    Public Property Title() As String
        Get
            Return TitleLabel.Text
        End Get
        Set(ByVal value As String)
            TitleLabel.Text = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return DescriptionLabel.Text
        End Get
        Set(ByVal value As String)
            DescriptionLabel.Text = value
        End Set
    End Property

    Public Property Icon() As System.Drawing.Image
        Get
            Return IconControl.Image
        End Get
        Set(ByVal value As System.Drawing.Image)
            IconControl.Image = value
            IconControl.Visible = Not (value Is Nothing)
        End Set
    End Property
End Class
