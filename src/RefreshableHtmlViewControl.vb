' Wraps a browser control that fills the form view and exposes its Url, DocumentText and a refresh
' for the owning RefreshableHtmlView to drive. Setting Url swallows any exception, so a failed
' navigation leaves the current page in place, while DocumentText is passed straight through.
' Initialize only stores the view that the console hands over.
Partial Public Class RefreshableHtmlViewControl
    Implements Microsoft.ManagementConsole.IFormViewControl

    Private FormView As RefreshableHtmlView = Nothing

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Dock = DockStyle.Fill
    End Sub

    Public Property Url() As System.Uri
        Get
            Return Me.Browser.Url
        End Get
        Set(ByVal value As System.Uri)
            Try
                Me.Browser.Url = value
            Catch ex As Exception

            End Try
        End Set
    End Property

    Public Property DocumentText() As String
        Get
            Return Me.Browser.DocumentText
        End Get
        Set(ByVal value As String)
            Me.Browser.DocumentText = value
        End Set
    End Property

    Public Sub RefreshDocument()
        Me.Browser.Refresh()
    End Sub


    '''<inheritdoc/>
    Public Sub Initialize(ByVal view As Microsoft.ManagementConsole.FormView) Implements Microsoft.ManagementConsole.IFormViewControl.Initialize
        Me.FormView = view
    End Sub

End Class
