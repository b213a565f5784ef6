' Lets the user view and set the request content length limit of a web application's root, shown
' in megabytes. Initialise reads the limit in bytes and converts it for the input; Apply converts
' it back and commits. Edits to the input set HasChanges, which raises CanApplyChanged so a host
' can enable its Apply step, but only after Initialise has run.
Imports System.Windows.Forms
Imports CylaTia.Administration.Web.Servers
Imports CylaTia.Forms

Public Class WebApplicationRequestContentLengthLimitControl
    Implements IAppliable
    Public Property ApplicationName As String = "WebMail"

    Private _HasChanges As Boolean = False

    Private Property HasChanges As Boolean
        Get
            Return _HasChanges
        End Get
        Set(value As Boolean)
            ' Changes are ignored until Initialise finishes, so setting the input's value while
            ' loading doesn't mark the control as changed.
            If Initialised Then
                If (_HasChanges <> value) Then
                    ' _HasChanges is updated first, so a handler that reads CanApply during the
                    ' event sees the new value.
                    _HasChanges = value
                    RaiseEvent CanApplyChanged()
                End If
            End If
        End Set
    End Property

    Private Initialised As Boolean = False

    Public Event CanApplyChanged() Implements IAppliable.CanApplyChanged

    Public Sub Initialise()
        Dim f As IWebServerManagerFactory = CylaTia.Administration.Web.Servers.Site.GetWebServerManagerFactory()
        If Not f Is Nothing Then
            Using WebServerManager As IWebServerManager = f.InstantiateManager
                Dim webSite As IWebSite = CylaTia.Administration.Web.Servers.Site.GetCylaTiaAppSite(WebServerManager, ApplicationName, True)
                Dim RequestContentLengthLimit As Integer = webSite.RootApplication.RequestContentLengthLimit

                ' / is floating-point division, and the result is rounded into Integer. For
                ' example, 30,000,000 bytes gives about 28.6 and shows as 29.
                Dim MbLimit As Integer = RequestContentLengthLimit / 1024 / 1024
                Me.RequestContentLengthLimitInput.Value = MbLimit
            End Using
        End If

        Initialised = True
    End Sub

    Public Sub Apply() Implements CylaTia.Forms.IAppliable.Apply
        Dim f As IWebServerManagerFactory = CylaTia.Administration.Web.Servers.Site.GetWebServerManagerFactory()
        If Not f Is Nothing Then
            Using WebServerManager As IWebServerManager = f.InstantiateManager
                Dim webSite As IWebSite = CylaTia.Administration.Web.Servers.Site.GetCylaTiaAppSite(WebServerManager, ApplicationName, True)

                Dim MbLimit As Integer = Convert.ToInt32(Me.RequestContentLengthLimitInput.Value)
                Try
                    ' With VB's default overflow checking, 2048 MB or more overflows Integer (2048
                    ' × 1,048,576 = 2,147,483,648), so the Catch stores Int32.MaxValue instead.
                    webSite.RootApplication.RequestContentLengthLimit = MbLimit * 1024 * 1024
                Catch ex As Exception
                    webSite.RootApplication.RequestContentLengthLimit = Int32.MaxValue
                End Try

                WebServerManager.CommitChanges()
            End Using

            ' The field is set directly, bypassing the setter, so no CanApplyChanged event is
            ' raised here.
            _HasChanges = False
        End If
    End Sub

    Public ReadOnly Property CanApply() As Boolean Implements CylaTia.Forms.IAppliable.CanApply
        Get
            Return Me.HasChanges
        End Get
    End Property

    ''' <summary>
    ''' Also handling KeyPress flags a change as soon as a key is typed, before the value itself
    ''' changes.
    ''' </summary>
    Private Sub RequestContentLengthLimitInput_ValueChanged(sender As Object, e As EventArgs) Handles RequestContentLengthLimitInput.KeyPress, RequestContentLengthLimitInput.ValueChanged
        Me.HasChanges = True
    End Sub
End Class
