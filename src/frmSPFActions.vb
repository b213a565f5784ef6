' Fills the pass-action combo box with four entries, one blank, when the form loads.
Option Strict Off
Option Explicit On
Friend Class frmSPFActions
    Inherits System.Windows.Forms.Form
	
	Private Sub frmSPFActions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Add appends in call order, so these entries take indexes 0 to 3.
        cboActionPass.Items.Add("No action")
        cboActionPass.Items.Add("Don't accept")
		cboActionPass.Items.Add("")
		cboActionPass.Items.Add("No action")

    End Sub
End Class
