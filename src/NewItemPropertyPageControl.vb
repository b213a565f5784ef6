' Hosts a GenericPropertyPageControl inside a new-item dialog. The constructor adds the page to
' the host panel and keeps the data, OnLoad initialises the page with it, and validation returns
' the page's OnOK result.
Imports CylaTia.Forms

Public Class NewItemPropertyPageControl
    Implements IValidatable

    Private PropertyPage As GenericPropertyPageControl = Nothing
    Private Data As Dictionary(Of String, Object) = Nothing
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        Me.PropertyPage.OnInitialize(Me.Data)

    End Sub

    Public Function Validate(ByRef ErrorMessage As String) As Boolean Implements CylaTia.Forms.IValidatable.Validate
        ' ErrorMessage is left untouched, so a caller shows no message text when this returns
        ' False.
        Return Me.PropertyPage.OnOK()
    End Function

    Public Sub New(ByVal PropertyPage As GenericPropertyPageControl, ByVal Data As Dictionary(Of String, Object))

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Wrap the property page control
        Me.PropertyPage = PropertyPage
        Me.Data = Data

        Me.PropertyPageHost.Controls.Add(PropertyPage)

    End Sub

End Class
