''' <summary>
''' Object representing the skin catalogue
''' </summary>
<Xml.Serialization.XmlRoot("Catalogue")> _
Public Class SkinCatalogue

    ''' <summary>
    ''' Root address of the online catalogue, shared by all instances.
    ''' </summary>
    Public Const CatalogueRootUri As String = "https://www.vendor.example/skins"
    ''' <summary>
    ''' Starts as an empty list, so Skins is not Nothing on a new instance.
    ''' </summary>
    Private _Skins As New List(Of SkinCatalogueEntry)

    ''' <summary>
    ''' List of all downloads
    ''' </summary>
    <Xml.Serialization.XmlArrayItem("Skin", GetType(SkinCatalogueEntry))> _
    Public Property Skins() As List(Of SkinCatalogueEntry)
        Get
            Return _Skins
        End Get
        Set(ByVal value As List(Of SkinCatalogueEntry))
            _Skins = value
        End Set
    End Property

    Public Shared ReadOnly Property Enabled As Boolean
        Get
            ' Read from the registry on each access, with False as the default passed in.
            Return CylaTia.CylaTiaRegistry.GetBooleanValue("Administration", "Skin Catalogue Enabled", False)
        End Get
    End Property

End Class
