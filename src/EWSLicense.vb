' Property page that shows the activation state of the separately licensed EWS feature by handing
' a License object to the LicenseStatus1 control, and it has nothing to save. Initialise hides the
' control's verification labels and link, sets its explanation text and borrows the frmManage
' form's icon.
Imports System.Resources
Imports CylaTia.Administration
Imports System.Management
Imports Microsoft.ManagementConsole

Partial Public Class EWSLicense

    Inherits GenericPropertyPageControl

    Private License As New CylaTia.Licensing.License("CylaTia EWS")

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        Me.LicenseStatus1.License = License
        Me.LicenseStatus1.VerifyBeforeEvaluatingLabel.Visible = False
        Me.LicenseStatus1.VerifyLabel.Visible = False
        Me.LicenseStatus1.VerificationLink.Visible = False
        Me.LicenseStatus1.ExplanationLabel.Text = "Exchange Web Services (EWS) is licensed seperately to the core CylaTia product. The activation status is shown below:"
        Try
            ' Any failure while loading the icon is swallowed, so the page still opens without it.
            Dim Resources As New System.ComponentModel.ComponentResourceManager(GetType(frmManage))
            Me.LicenseStatus1.Icon = CType(Resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Catch ex As Exception

        End Try
    End Sub

    Protected Overloads Overrides Sub ApplyChanges(ByRef Success As Boolean)
    End Sub

    Private Sub LicenseStatus1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LicenseStatus1.Load

    End Sub
End Class
