' Stand-in for the mail server's licensing library (CylaTia.Licensing). A licence service stand-in always
' refuses: the edition is only what the registry records, no add-on licence is ever activated or valid,
' and no licensing server is contacted.
Imports System.Drawing
Imports System.Windows.Forms

Namespace CylaTia.Licensing

    Public Module modLicensing

        ''' <summary>Edition of an install; the values are product codes.</summary>
        Public Enum ProductEdition
            WinNTPerpetualStandard = 100
            WinNTPerpetualPro = 200
            WinNTPerpetualEnterprise = 300
            WinNTPerpetualOEEnterprise = 310
        End Enum

        ''' <summary>
        ''' The edition the host's registry records (Registration\Product Code): an exact OE Enterprise code,
        ''' otherwise the code rounded to hundreds; Standard when none or for another host.
        ''' </summary>
        Public Function GetEdition(ByVal host As String) As ProductEdition
            Dim code As Integer = Administration.RegistryAccess.GetRegistryLong(CylaTiaRegistry.FullPath("Registration"), "Product Code", ProductEdition.WinNTPerpetualStandard, host)
            If code = ProductEdition.WinNTPerpetualOEEnterprise Then Return ProductEdition.WinNTPerpetualOEEnterprise
            Select Case CInt(code / 100) * 100
                Case ProductEdition.WinNTPerpetualPro
                    Return ProductEdition.WinNTPerpetualPro
                Case ProductEdition.WinNTPerpetualEnterprise
                    Return ProductEdition.WinNTPerpetualEnterprise
                Case Else
                    Return ProductEdition.WinNTPerpetualStandard
            End Select
        End Function

        ''' <summary>Major version of the installed server (Registration\Product Version).</summary>
        Public Function GetProductVersion(ByVal host As String) As Integer
            Return Administration.RegistryAccess.GetRegistryLong(CylaTiaRegistry.FullPath("Registration"), "Product Version", 0, host)
        End Function

    End Module

    ''' <summary>
    ''' An online-activated add-on licence. Activation and validation need the licensing server, which this
    ''' installation does not reach: the licence is never activated, Activate throws and Validate refuses.
    ''' </summary>
    Public Class License

        Private Const Unreachable As String = "The licensing server cannot be reached, so no license can be activated or validated."

        Public Sub New(ByVal productName As String)
            Me.ProductName = productName
        End Sub

        Public ReadOnly Property ProductName As String
        Public ReadOnly Property AccountName As String = ""
        Public ReadOnly Property LicenseId As String = ""
        Public ReadOnly Property IsActivated As Boolean = False
        Public ReadOnly Property IsEvaluation As Boolean = False
        Public ReadOnly Property Expiry As Date = Date.MinValue
        Public ReadOnly Property QuotaAllowance As String = "0"
        Public ReadOnly Property QuotaConsumption As String = "0"

        Public ReadOnly Property LoadResultMessage As String
            Get
                Return String.Format("No {0} license is activated on this server.", ProductName)
            End Get
        End Property

        Public Sub Activate(ByVal licenseKey As String, ByVal accountName As String, ByVal password As String)
            Throw New InvalidOperationException(Unreachable)
        End Sub

        Public Function Validate(ByVal level As Integer, ByVal updateFromServer As Boolean, ByRef message As String) As Boolean
            message = If(IsActivated, Unreachable, LoadResultMessage)
            Return False
        End Function

        ''' <summary>Without an activated licence nothing is consumed.</summary>
        Public Sub UpdateQuotaConsumption()
        End Sub

    End Class

    ''' <summary>What the activation wizard collects.</summary>
    Public Class LicenseActivationContext
        Public Property ProductName As String = ""
        Public Property SelectedLicenseKey As String = ""
        Public Property AccountName As String = ""
        Public Property Password As String = ""
    End Class

    ''' <summary>Asks for the licence key and the account to activate it with; OK fills the context.</summary>
    Public Class ActivateLicenseWizard
        Inherits Form

        Private ReadOnly Context As LicenseActivationContext
        Private ReadOnly KeyBox As New TextBox With {.Location = New Point(120, 40), .Width = 260}
        Private ReadOnly AccountBox As New TextBox With {.Location = New Point(120, 70), .Width = 260}
        Private ReadOnly PasswordBox As New TextBox With {.Location = New Point(120, 100), .Width = 260, .UseSystemPasswordChar = True}

        Public Sub New(ByVal context As LicenseActivationContext)
            Me.Context = context
            Text = "Activate License"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(400, 175)

            Dim intro As New Label With {.Text = String.Format("Enter the {0} license key and your Online Services account.", context.ProductName), .Location = New Point(10, 10), .Size = New Size(380, 24)}
            Dim keyLabel As New Label With {.Text = "License key:", .Location = New Point(10, 43), .AutoSize = True}
            Dim accountLabel As New Label With {.Text = "Account name:", .Location = New Point(10, 73), .AutoSize = True}
            Dim passwordLabel As New Label With {.Text = "Password:", .Location = New Point(10, 103), .AutoSize = True}
            Dim okButton As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(224, 140)}
            Dim cancelButtonControl As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(305, 140)}
            AddHandler okButton.Click, AddressOf OkButtonClick
            Controls.AddRange(New Control() {intro, keyLabel, KeyBox, accountLabel, AccountBox, passwordLabel, PasswordBox, okButton, cancelButtonControl})
            AcceptButton = okButton
            CancelButton = cancelButtonControl
            KeyBox.Text = context.SelectedLicenseKey
            AccountBox.Text = context.AccountName
        End Sub

        Private Sub OkButtonClick(ByVal sender As Object, ByVal e As EventArgs)
            If KeyBox.Text.Trim().Length = 0 Then
                MessageBox.Show(Me, "Please enter the license key.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                DialogResult = DialogResult.None
                Return
            End If
            Context.SelectedLicenseKey = KeyBox.Text.Trim()
            Context.AccountName = AccountBox.Text.Trim()
            Context.Password = PasswordBox.Text
        End Sub

    End Class

End Namespace
