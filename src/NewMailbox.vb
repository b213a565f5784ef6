' A form that collects a new mailbox's name, password and logon type for the postoffice and
' optional host passed to its constructor. The password is checked against both again as it is
' typed, and the result is shown in a report label. Validate runs its checks in a fixed order and
' stops at the first failure. The constructor must store the postoffice and host before OnLoad
' runs, because the logon-type list and the first password check depend on them.
Imports CylaTia.Administration

Public Class NewMailbox : Implements CylaTia.Forms.IValidatable

    Public Property MailboxName() As String
        Get
            Return MailboxNameInput.Text
        End Get
        Set(ByVal value As String)
            MailboxNameInput.Text = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return PasswordInput.Text
        End Get
        Set(ByVal value As String)
            PasswordInput.Text = value
        End Set
    End Property

    Public Property LogonType() As String
        Get
            Return TypeInput.SelectedItem
        End Get
        Set(ByVal value As String)
            TypeInput.SelectedItem = value
        End Set
    End Property

    Private PostofficeName As String = String.Empty
    Private HostAddress As String = String.Empty

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        TypeInput.Items.Add("USER")
        ' ADMIN is offered if either license check on the host passes or the product version is at
        ' least 9. VB's Or evaluates every operand, so both license checks run each time.
        If modLicense.IsEnterpriseInstalled(HostAddress) Or modLicense.IsProfessionalInstalled(HostAddress) Or CylaTia.Administration.modConfig.GetProductVersion("") >= 9 Then TypeInput.Items.Add("ADMIN")
        If modLicense.IsEnterpriseInstalled(HostAddress) Or modLicense.IsProfessionalInstalled(HostAddress) Then TypeInput.Items.Add("SYSADMIN")
        ' USER is always added first, so index 0 exists and selects it.
        TypeInput.SelectedIndex = 0
        UpdatePasswordValidityReport()
        MailboxNameInput.Select()
    End Sub

    Private Sub UpdatePasswordValidityReport()
        ' The report's own text is passed as the message argument, and the report is shown only
        ' when the password check fails.
        PasswordValidityReport.Visible = Not ppgMailbox.ValidatePassword(Password, PostofficeName, MailboxName, HostAddress, PasswordValidityReport.Text)
    End Sub

    Public Function Validate(ByRef ErrorMessage As String) As Boolean Implements CylaTia.Forms.IValidatable.Validate
        ' Each branch runs only if the earlier ones passed, so ErrorMessage describes the first
        ' failure found.
        Validate = True
        If String.IsNullOrEmpty(MailboxNameInput.Text) Then
            Validate = False
            ErrorMessage = "You must enter a name for the new mailbox"
        ElseIf Not modLibrary.ValidDirectoryName(MailboxNameInput.Text) Then
            Validate = False
            ErrorMessage = "Invalid mailbox name"
        ElseIf Mailbox.MailboxExists(PostofficeName, MailboxNameInput.Text, "") Then
            Validate = False
            ErrorMessage = "This mailbox name already exists for this postoffice; you must choose another."
        Else
            Validate = ppgMailbox.ValidatePassword(Password, PostofficeName, MailboxName, HostAddress, ErrorMessage)
        End If

    End Function

    Public Sub New(ByVal PostofficeName As String, Optional ByVal HostAddress As String = "")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.PostofficeName = PostofficeName
        Me.HostAddress = HostAddress
    End Sub

    Private Sub PasswordInput_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordInput.TextChanged
        UpdatePasswordValidityReport()
    End Sub

    Private Sub ShowPasswordCheckbox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowPasswordCheckbox.CheckedChanged
        ' This toggles masking whatever the checkbox state, and Nothing clears the mask character
        ' so the text shows.
        If PasswordInput.PasswordChar = "*" Then
            PasswordInput.PasswordChar = Nothing
        Else
            PasswordInput.PasswordChar = "*"
        End If
    End Sub

    Private Sub GenerateRandomPasswordButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateRandomPasswordButton.Click
        Dim RandomPassword = frmPasswordReset.SelectRandomPassword(Me.HostAddress, Me.PostofficeName, Me.MailboxName)
        ' An empty result leaves the current password alone. Setting Text raises TextChanged,
        ' which refreshes the report.
        If Not String.IsNullOrEmpty(RandomPassword) Then PasswordInput.Text = RandomPassword
    End Sub

End Class
