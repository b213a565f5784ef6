' Shows a message with a title, an information icon and an optional block of detail text that can
' be opened and closed. SetDetails fills the labels and decides which parts are visible. The link
' toggles the detail box, and the close button closes the form. The constructor that takes a
' prompt calls SetDetails and then shows the form modelessly, centred on the owner if one is
' given.
Imports CylaTia.Administration

Public Class frmMsgBoxDetails

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llMoreDetail.LinkClicked

        ' Each click flips the detail box, so it opens and closes in turn.
        Me.txtDetails.Visible = Not txtDetails.Visible

    End Sub


    Public Sub SetDetails(ByVal Prompt As String, _
                    Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, _
                    Optional ByVal Title As String = "Message Box", _
                    Optional ByVal Details As String = Nothing, _
                    Optional bExpandDetails As Boolean = False, _
                    Optional bShowIcon As Boolean = True)

        Me.lblDescription.Text = Prompt
        Me.txtDetails.Visible = bExpandDetails

        ' Null and empty details both hide the box and the link, which overrides bExpandDetails.
        If String.IsNullOrEmpty(Details) Then
            Me.txtDetails.Text = ""
            Me.txtDetails.Visible = False
            Me.llMoreDetail.Visible = False
        Else
            Me.llMoreDetail.Visible = True
            Me.txtDetails.Text = Details
        End If


        Me.Text = Title

        If bShowIcon Then
            Me.pbIcon.Image = BrateTecSnapIn.LoadResourceImage("Images_Large_Information.png")
            Me.pbIcon.Visible = True
        Else
            Me.pbIcon.Visible = False
        End If

    End Sub

    Public Sub New()

        InitializeComponent()

    End Sub

    Public Sub New(ByVal owner As Form)

        InitializeComponent()
        Me.Owner = owner
        Me.StartPosition = FormStartPosition.CenterParent

    End Sub

    Public Sub New(ByVal Prompt As String, _
        Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, _
        Optional ByVal Title As String = "Message Box", _
        Optional ByVal Details As String = Nothing, _
        Optional bExpandDetails As Boolean = False, Optional owner As Form = Nothing)

        InitializeComponent()

        ' The icon is always shown on this path.
        SetDetails(Prompt, Buttons, Title, Details, bExpandDetails, True)
        If Not owner Is Nothing Then
            Me.Owner = owner
            Me.StartPosition = FormStartPosition.CenterParent
            ' Show returns at once, so the constructor does not wait for the user to close the
            ' form.
            Me.Show(owner)
        Else
            Me.Show()
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub
End Class
