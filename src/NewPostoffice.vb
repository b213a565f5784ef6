' A Windows Forms control that collects a domain, a postoffice name and a postmaster password,
' checks them, and creates the postoffice. Validate checks the fields in a fixed order and reports
' only the first failure. CanApply is a lighter enable check, and each text edit raises
' CanApplyChanged so the host can query it again. Apply takes one of two paths: with provisioning
' in use, it builds parameters from the form and runs the loaded services' provisioners through
' CreateDomain; otherwise it calls CreatePostOffice directly. The checklist filled on load decides
' which optional provisioners run.
Imports CylaTia.Provision
Imports CylaTia.Forms

Public Class NewPostoffice
    Implements IValidatable, IAppliable

    ''' <summary>
    ''' Checklist entry: the list shows Name through ToString, and ExtraData holds the provisioner
    ''' code that ServiceIsChecked compares against.
    ''' </summary>
    Public Class MyListBoxItem
        Public Property Name As String
        Public Property ExtraData As String

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' Lets the shared CreateDomain ask whether a service was selected without holding a reference
    ''' to this control.
    ''' </summary>
    Public Delegate Function ServiceIsCheckedFunc(ByVal Code As String) As Boolean

    ''' <summary>
    ''' Reads and writes the textbox untrimmed; the random password button passes this value on as
    ''' is.
    ''' </summary>
    Public Property Postoffice() As String
        Get
            Return txtPostOffice.Text
        End Get
        Set(ByVal value As String)
            txtPostOffice.Text = value
        End Set
    End Property

    Public Function isValidDomainName(ByVal sDomainName As String)
        Return sDomainName.Contains(".") And Not (sDomainName.Contains("@") Or sDomainName.Contains("|") Or sDomainName.Contains("+") Or sDomainName.Contains("!") Or sDomainName.Contains("!"))
    End Function

    ''' <summary>
    ''' Only length is checked: "abcde" fails and "abcdef" passes.
    ''' </summary>
    Private Function IsValidPassword(ByVal Password As String)
        Return Password.Length > 5
    End Function

    ''' <summary>
    ''' Non-provisioning path: the postoffice name is trimmed, the password is sent as typed.
    ''' </summary>
    Private Sub CreatePostofficeViaAPI()
        Dim sPostOfficeName As String = Trim(txtPostOffice.Text)
        CreatePostOffice(sPostOfficeName, txtPassword.Text, gHost)
    End Sub

    ''' <summary>
    ''' Domain and postoffice are trimmed and given a space separator, while AdminPassword is passed
    ''' untrimmed with no separator. Quota is set only when the host's default is positive, so a
    ''' zero default leaves it unset.
    ''' </summary>
    Private Sub SetParamsFromForm(ByRef Parameters As ProvisionParameterManager)
        Dim DefaultMailboxQuotaKB As Integer
        Dim ExistingPostoffices As String = Nothing

        Parameters.SetItemsFromString("Domains", Trim(txtDomain.Text), " ", True)
        Parameters.SetItemsFromString("Postoffice", Trim(txtPostOffice.Text), " ", True)

        DefaultMailboxQuotaKB = GetDefaultMailboxQuota(gHost)
        If DefaultMailboxQuotaKB > 0 Then
            Parameters.SetItemsFromString("Quota", DefaultMailboxQuotaKB, " ", True)
        End If

        Parameters.SetItemsFromString("AdminPassword", txtPassword.Text, Nothing, True)
    End Sub

    ''' <summary>
    ''' Returns True at the first checked item whose code matches. The cast holds because
    ''' LoadServiceList adds only MyListBoxItem entries.
    ''' </summary>
    Public Function ServiceIsChecked(ByVal Code As String) As Boolean
        For Each Item In chkLstProvision.CheckedItems
            Dim T As MyListBoxItem
            T = CType(Item, MyListBoxItem)
            If T.ExtraData = Code Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns 1 when every attempted provisioner succeeds, 2 when only optional ones threw, and 0
    ''' when any mandatory one threw. A 0 is never raised back to 2: optional fails (2), then
    ''' mandatory fails, gives 0. Mandatory fails, then optional fails, stays 0. Exceptions are
    ''' swallowed, so later services still run after a failure.
    ''' </summary>
    Public Shared Function CreateDomain(ByVal Parameters As ProvisionParameterManager, ByVal ServiceIsChecked As ServiceIsCheckedFunc) As Long
        Dim Provisioner As ProvisionBase

        Dim CreateDomainResult As Long = 1

        For Each ProvisionableService In ServiceList.Services
            Provisioner = ProvisionableService.Provisioner

            ' Services without a provisioner are skipped entirely.
            If Not Provisioner Is Nothing Then
                ' Or evaluates both sides, so the delegate is called even for mandatory
                ' provisioners.
                If Provisioner.IsMandatory Or ServiceIsChecked(Provisioner.Code) Then
                    Try
                        Provisioner.Provision(Parameters, Nothing)
                    Catch ex As Exception
                        If Provisioner.IsMandatory Then
                            CreateDomainResult = 0
                        Else
                            If CreateDomainResult <> 0 Then
                                CreateDomainResult = 2
                            End If
                        End If
                    End Try
                End If
            End If
        Next

        Return CreateDomainResult
    End Function

    ''' <summary>
    ''' Uses a fresh parameter set per call and passes this instance's ServiceIsChecked as the
    ''' selection test.
    ''' </summary>
    Private Function CreateDomainViaProvisioner() As Long
        Dim Parameters As ProvisionParameterManager = New Provision.ProvisionParameterManager()
        Me.SetParamsFromForm(Parameters)

        Return NewPostoffice.CreateDomain(Parameters, New ServiceIsCheckedFunc(AddressOf ServiceIsChecked))
    End Function

    ''' <summary>
    ''' The provisioning panels are shown only when provisioning is enabled. The event is raised
    ''' once so the host picks up the initial CanApply state.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As System.EventArgs)
        MyBase.OnLoad(e)

        GroupBox1.Visible = IsProvisioningEnabled("")
        Panel1.Visible = IsProvisioningEnabled("")

        LoadServiceList()

        RaiseCanApplyChanged()
        txtPostOffice.Select()
    End Sub

    ''' <summary>
    ''' An empty postoffice name defaults to the domain: leaving "example.com" with a blank
    ''' postoffice sets it to "example.com".
    ''' </summary>
    Private Sub txtDomain_Leave(sender As Object, e As System.EventArgs) Handles txtDomain.Leave
        If String.IsNullOrEmpty(txtPostOffice.Text) Then
            txtPostOffice.Text = txtDomain.Text
        End If
        RaiseCanApplyChanged()
    End Sub

    Private Sub txtPassword_TextChanged(sender As Object, e As System.EventArgs) Handles txtPassword.TextChanged
        RaiseCanApplyChanged()
    End Sub

    Private Sub txtDomain_TextChanged(sender As Object, e As System.EventArgs) Handles txtDomain.TextChanged
        RaiseCanApplyChanged()
    End Sub

    Private Sub txtPostoffice_TextChanged(sender As Object, e As System.EventArgs) Handles txtPostOffice.TextChanged
        RaiseCanApplyChanged()
    End Sub

    ''' <summary>
    ''' Items are added already checked, so optional services run by default. Invisible provisioners
    ''' are never listed, so ServiceIsChecked returns False for them and they run only when
    ''' mandatory.
    ''' </summary>
    Public Sub LoadServiceList()
        If UseProvisioning(False) Then
            ServiceList.Load(0, Writer, Nothing, False)

            chkLstProvision.Items.Clear()

            For Each ProvisionableService In ServiceList.Services
                If ProvisionableService.Provisioner.IsVisible Then
                    chkLstProvision.Items.Add(New MyListBoxItem With {.Name = ProvisionableService.Provisioner.DisplayName, .ExtraData = ProvisionableService.Provisioner.Code}, True)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Domain checks apply only when the domain box is visible. Otherwise the checks run in order
    ''' and stop at the first failure, whose message and focus are set; ErrorMessage is assigned
    ''' only on failure.
    ''' </summary>
    Public Function Validate(ByRef ErrorMessage As String) As Boolean Implements IValidatable.Validate
        Dim IsValid As Boolean
        Dim ExistingPostoffice As String
        Dim ExistingPostOfficeFound As Boolean

        IsValid = True

        ExistingPostoffice = String.Empty

        If (txtDomain.Visible And Not isValidDomainName(txtDomain.Text)) Then
            txtDomain.Focus()
            ErrorMessage = "The domain name you specified appears to be invalid."
            If txtDomain.Text.Contains("@") Then
                ErrorMessage = ErrorMessage & " It appears that you entered an e-mail address rather than a domain name."
            End If
            IsValid = False
        Else
            ' ExistingPostoffice receives the name of the postoffice that already holds the
            ' domain, for use in the message.
            ExistingPostOfficeFound = txtDomain.Visible And Domain.DomainExists(txtDomain.Text, ExistingPostoffice, "")

            If (ExistingPostOfficeFound) Then
                txtDomain.Focus()
                ErrorMessage = "The domain you are trying to add is already allocated to the postoffice " & ExistingPostoffice & ". Please use another domain name."
                IsValid = False
            ElseIf Not IsValidPassword(txtPassword.Text) Then
                txtPassword.Focus()
                ErrorMessage = "The password you specified is not valid or is too simple. Please try another (more complicated) password"
                IsValid = False
            ElseIf Not ValidDirectoryName(Trim(txtPostOffice.Text)) Then
                ErrorMessage = "Not a valid post office name."
                txtPostOffice.Focus()
                IsValid = False
            ElseIf (UCase(Trim(txtPostOffice.Text)) = "SYSTEM") Then
                ErrorMessage = "'SYSTEM' is an invalid post office name. Please select another"
                txtPostOffice.Focus()
                IsValid = False
            ElseIf (Len(Trim(txtPostOffice.Text)) = 0) Then
                ErrorMessage = "You need to enter a postoffice name."
                txtPostOffice.Focus()
                IsValid = False
            ElseIf (txtPassword.Text <> txtConfirmPassword.Text) Then
                ErrorMessage = "Your passwords need to match."
                txtPassword.Text = ""
                txtConfirmPassword.Text = ""
                txtPassword.Focus()
                IsValid = False
            ElseIf (Len(Trim(txtPassword.Text)) = 0) Then
                ErrorMessage = "You need to enter a password."
                txtPassword.Focus()
                IsValid = False
            ElseIf PostofficeExists(Trim(txtPostOffice.Text)) Then
                ErrorMessage = "That postoffice has already been created. Please use another name."
                txtPostOffice.Focus()
                IsValid = False
            End If
        End If

        Return IsValid
    End Function

    ''' <summary>
    ''' A result of 1 shows nothing. A result of 0 shows a critical dialog, and any other value an
    ''' information dialog, each with the Writer text as details. Any exception is reported as a
    ''' warning.
    ''' </summary>
    Public Sub Apply() Implements IAppliable.Apply
        Try
            If UseProvisioning(False) Then
                Dim Result As Long

                Result = CreateDomainViaProvisioner()

                If (Result <> 1) Then
                    Dim MessageBoxWithDetails As New frmMsgBoxDetails(ParentForm)

                    If (Result = 0) Then
                        MessageBoxWithDetails.SetDetails("The operation failed.", MsgBoxStyle.Critical, "Failed", Writer.GetText, False, True)
                    Else
                        MessageBoxWithDetails.SetDetails("The operation completed with warnings.", MsgBoxStyle.Information, "Completed", Writer.GetText, False, True)
                    End If

                    MessageBoxWithDetails.ShowDialog()
                End If
            Else
                CreatePostofficeViaAPI()
            End If
        Catch ex As Exception
            MessageBox.Show("Error creating mailbox: " + ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' The domain is required only when visible, and a non-empty password is required. The
    ''' postoffice name is not checked here; Validate covers it.
    ''' </summary>
    ReadOnly Property CanApply() As Boolean Implements IAppliable.CanApply
        Get
            Dim CanApplyResult As Boolean

            CanApplyResult = True

            If txtDomain.Visible Then
                CanApplyResult = CanApplyResult And txtDomain.Text.Length > 0
            End If
            CanApplyResult = CanApplyResult And txtPassword.Text.Length > 0

            Return CanApplyResult
        End Get
    End Property

    ''' <summary>
    ''' Raised on load, on each text change of the three boxes, and when the domain box loses focus.
    ''' </summary>
    Public Event CanApplyChanged() Implements IAppliable.CanApplyChanged

    Private Sub RaiseCanApplyChanged()
        RaiseEvent CanApplyChanged()
    End Sub

    ''' <summary>
    ''' Fills both password boxes so the match check in Validate passes. An empty result leaves them
    ''' unchanged.
    ''' </summary>
    Private Sub GenerateRandomPasswordButton_Click(sender As Object, e As EventArgs) Handles GenerateRandomPasswordButton.Click
        Dim Result As String = frmPasswordReset.SelectRandomPassword(gHost, Postoffice, "Postmaster")

        If Not String.IsNullOrEmpty(Result) Then
            txtPassword.Text = Result
            txtConfirmPassword.Text = Result
        End If
    End Sub

    Private Sub Label8_Click(sender As System.Object, e As System.EventArgs) Handles Label8.Click

    End Sub
End Class
