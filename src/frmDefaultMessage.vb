''' <summary>
''' Lets a user edit a post office's default.mai text in a modal dialog, loading it first if the
''' file exists and writing it back only after Save.
''' </summary>
Friend Class frmDefaultMessage
        Inherits System.Windows.Forms.Form

        Dim mbSave As Boolean
    Dim msMessage As String

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles cmdSave.Click
        mbSave = True
        ' The text is copied before Close so that EditMessage can still read it after ShowDialog
        ' returns.
        msMessage = txtMessage.Text
        Me.Close()

	End Sub

	Public Shared Sub EditMessage(ByRef sPostoffice As String)

		Dim frm As New frmDefaultMessage

        Dim sDefault As String
		
        sDefault = modConfig.GetMailConfigDirectory(modRemoteAdmin.gHost) & "\postoffices\" & sPostoffice & "\default.mai"

        If System.IO.File.Exists(sDefault) Then
            frm.txtMessage.Text = System.IO.File.ReadAllText(sDefault)
        End If

        frm.mbSave = False
        frm.ShowDialog()

        ' Cancel or the window's close box leaves mbSave False, so the file stays untouched.
        If frm.mbSave = True Then
            'write file
            System.IO.File.WriteAllText(sDefault, frm.msMessage)
        End If

    End Sub
End Class
