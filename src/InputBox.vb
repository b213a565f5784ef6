''' <summary>
''' Modal prompt for one line of text, whose Input property reads and writes the text box. GetInput
''' shows it, copies the text back into the caller's variable only when OK was pressed, and returns
''' whether it was.
''' </summary>
Public Class InputBox
    Public Sub New(ByVal Title As String, ByVal Message As String, Optional ByVal DefaultInput As String = "")
        InitializeComponent()
        Me.Text = Title
        Me.MessageLabel.Text = Message
        Me.Input = DefaultInput
    End Sub

    Public Property Input() As String
        Get
            Return InputText.Text
        End Get
        Protected Set(ByVal value As String)
            InputText.Text = value
        End Set
    End Property

    Shared Function GetInput(ByVal Title As String, ByVal Message As String, ByRef Input As String) As Boolean
        Using dlg As New InputBox(Title, Message, Input)
            ' On cancel, the caller's Input keeps the value it passed in.
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then Input = dlg.Input
            Return dlg.DialogResult = Windows.Forms.DialogResult.OK
        End Using
    End Function

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
