' Bindings list view that keeps all of the base behaviour and only reports the WebAdmin site type.
Imports CylaTia.Administration.Web
Imports System.ComponentModel

Public Class WebAdminBindingsListView
    Inherits WebSiteBindingsListView

    Protected Overrides ReadOnly Property SiteType() As WebApplication.WebSiteType
        Get
            Return WebApplication.WebSiteType.WebAdmin
        End Get
    End Property
End Class
