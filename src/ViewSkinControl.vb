''' <summary>
''' Shows a skin catalogue entry's name, description, base and a preview image loaded from a fixed
''' web folder plus the entry's preview file name.
''' </summary>
Public Class ViewSkinControl
    Private _Skin As SkinCatalogueEntry

    Public Property Skin() As SkinCatalogueEntry
        Get
            Return _Skin
        End Get
        Set(ByVal value As SkinCatalogueEntry)
            _Skin = value
            ' Setting Nothing clears the field but leaves the previous details on screen.
            If _Skin Is Nothing = False Then
                DisplaySkinDetails(_Skin)
            End If
        End Set
    End Property

    Private Sub DisplaySkinDetails(ByVal Skin As SkinCatalogueEntry)
        ' Load into the picture component
        Me.Preview.ImageLocation = String.Format("{0}/{1}", "https://www.vendor.example/skins", Skin.PreviewFilename)

        ' Write out the label text
        Me.DisplayName.Text = Skin.DisplayName
        Me.Description.Text = Skin.Description
        Me.Base.Text = Skin.Base
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        ' Repeats the display for an entry assigned before load.
        If Me.Skin Is Nothing = False Then
            DisplaySkinDetails(Me.Skin)
        End If
    End Sub
End Class
