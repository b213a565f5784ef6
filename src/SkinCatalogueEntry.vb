' One skin entry in a catalogue, read and written by XmlSerializer. Id, Restricted and Required
' are serialized as attributes, and the three file names as the elements Thumbnail, Preview and
' Package. The other text properties use their own names as elements. IsInstalled and
' InstallationLocation are derived from Base and Id and are not stored.
Imports System.Xml.Serialization

Public Class SkinCatalogueEntry
    Private _Id As String
    Private _DisplayName As String
    Private _Description As String
    Private _ThumbnailFilename As String
    Private _PreviewFilename As String
    Private _PackageFilename As String
    Private _Base As String
    ''' <summary>
    ''' Defaults to False when the attribute is absent.
    ''' </summary>
    Private _Restricted As Boolean = False
    Private _RestrictionReason As String
    ''' <summary>
    ''' Defaults to False when the attribute is absent.
    ''' </summary>
    Private _Required As Boolean = False

    <XmlAttribute("Id")> _
    Public Property Id() As String
        Get
            Return _Id
        End Get
        Set(ByVal value As String)
            _Id = value
        End Set
    End Property

    Public Property DisplayName() As String
        Get
            Return _DisplayName
        End Get
        Set(ByVal value As String)
            _DisplayName = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    <XmlElement("Thumbnail")> _
    Public Property ThumbnailFilename() As String
        Get
            Return _ThumbnailFilename
        End Get
        Set(ByVal value As String)
            _ThumbnailFilename = value
        End Set
    End Property

    <XmlElement("Preview")> _
    Public Property PreviewFilename() As String
        Get
            Return _PreviewFilename
        End Get
        Set(ByVal value As String)
            _PreviewFilename = value
        End Set
    End Property

    <XmlElement("Package")> _
    Public Property PackageFilename() As String
        Get
            Return _PackageFilename
        End Get
        Set(ByVal value As String)
            _PackageFilename = value
        End Set
    End Property

    Public Property Base() As String
        Get
            Return _Base
        End Get
        Set(ByVal value As String)
            _Base = value
        End Set
    End Property

    <XmlAttribute("Restricted")> _
    Public Property Restricted() As Boolean
        Get
            Return _Restricted
        End Get
        Set(ByVal value As Boolean)
            _Restricted = value
        End Set
    End Property

    Public Property RestrictionReason() As String
        Get
            Return _RestrictionReason
        End Get
        Set(ByVal value As String)
            _RestrictionReason = value
        End Set
    End Property

    <XmlAttribute("Required")> _
    Public Property Required() As Boolean
        Get
            Return _Required
        End Get
        Set(ByVal value As Boolean)
            _Required = value
        End Set
    End Property

    ''' <summary>
    ''' Checks the disk again on every read, with no caching.
    ''' </summary>
    Public ReadOnly Property IsInstalled() As Boolean
        Get
            Return InstallationLocation.Exists
        End Get
    End Property

    ''' <summary>
    ''' The path is built from the application directory, a fixed subfolder, Base, "Skins" and Id.
    ''' For example, Base "Classic" and Id "Blue" give "...\Classic\Skins\Blue". Base and Id must
    ''' both be set for the path to point at one skin.
    ''' </summary>
    Public ReadOnly Property InstallationLocation() As System.IO.DirectoryInfo
        Get
            Return New System.IO.DirectoryInfo(String.Format("{0}\NetWebMail\{1}\Skins\{2}", CylaTia.CylaTiaConfiguration.GetApplicationDirectory(CylaTia.PlatformBitDepth.Default).FullName, Base, Id))
        End Get
    End Property

End Class
