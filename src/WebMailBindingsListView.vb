' Bindings list view that keeps all of the base behaviour and only reports the WebMail site type.
Imports CylaTia.Administration.Web
Imports System.ComponentModel

Public Class WebMailBindingsListView
    Inherits WebSiteBindingsListView

    Protected Overrides ReadOnly Property SiteType() As WebApplication.WebSiteType
        Get
            Return WebApplication.WebSiteType.WebMail
        End Get
    End Property
End Class
