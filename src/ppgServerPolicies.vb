''' <summary>
''' A property page that loads one host's authentication, lockout, password and sender policies into
''' its controls and writes them back when the page is applied. Initialise reads the host from the
''' page data and fills every control. The change handlers then set Dirty, and some of them also set
''' a flag saying the services must restart. CanApplyChanges validates only the text boxes whose
''' checkboxes are ticked before ApplyChanges runs. ApplyChanges writes every setting through
''' modConfig for that host and shows a restart warning if the flag is set.
''' </summary>
Class ppgServerPolicies
    Inherits GenericPropertyPageControl


#Region "Unmanaged Code Declarations"

#End Region

    ' Private variables
    Private msHost As String

    ' Does a service need to be restarted for the changes made on this property
    ' page to take effect? (but only if they have changed something)
    Private mbServiceRestartNeeded As Boolean

    ''' <summary>
    ''' Like the abuse and lockout handlers, this one also sets the restart flag. The
    ''' password-policy checkboxes only mark the page dirty.
    ''' </summary>
    Private Sub cboSenderPolicy_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSenderPolicy.SelectedIndexChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub chkAbuseDetection_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAbuseDetection.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub chkLockout_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLockout.CheckStateChanged
        Dirty = True
        mbServiceRestartNeeded = True
        ' Attempts can only be edited while lockout is ticked. The same rule is applied on load.
        txtAttempts.Enabled = chkLockout.Checked
    End Sub

    Private Sub chkPasswordPolicy_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPasswordPolicy.CheckStateChanged
        ' Marks the page dirty but not the restart flag, so changing only password settings gives
        ' no restart warning.
        Dirty = True
    End Sub

    Private Sub chkSenderPolicy_Click()
        Dirty = True
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))
        ' The Data dictionary must contain a "host" entry. Dictionary.Item throws
        ' KeyNotFoundException if it is missing. Every later config read and write uses this host.
        msHost = Data.Item("host")

        ' Set up restrictions on some text fields
        txtAttempts.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
        txtLength.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
        ' Together with the positive-integer restriction, the length must fall between 6 and 30.
        txtLength.MinimumValue = 6
        txtLength.MaximumValue = 30

        ' Abuse detection?
        If modLicense.GetInstalledProductVersion() < 4 Then
            ' Below version 4 the frame stays hidden, and ApplyChanges then skips writing the
            ' abuse setting.
            fmAbuse.Visible = False
        Else
            fmAbuse.Visible = True
            ' Only a stored status of exactly 1 counts as on. Any other value leaves the box
            ' unchecked.
            chkAbuseDetection.Checked = modConfig.GetAbuseDetectionStatus(msHost) = 1
        End If

        ' Are they using a custom lockout time
        Dim nTime As Integer = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "Auth Lockout Time", 3600, "")
        ' The stored time is only shown when it differs from the 3600 default. For example, a
        ' value of 1800 gives the label "Lock out user for 1800 seconds after".
        If nTime <> 3600 Then
            chkLockout.Text = "Lock out user for " & nTime & " seconds after"
        End If

        ' See if attack prevention is enabled
        chkLockout.Checked = modConfig.GetAuthLockoutMode(msHost) = 1
        ' Repeats the rule from chkLockout_CheckStateChanged, because setting Checked to the value
        ' it already has raises no event.
        txtAttempts.Enabled = chkLockout.Checked

        ' Lock out email address after attempts
        txtAttempts.Text = CStr(modConfig.GetAuthLockoutValue(msHost))

        ' See if password length and validity checks are enabled
        chkPasswordPolicy.Checked = modConfig.GetAuthPolicy(msHost) = 1

        ' Get password restrictions
        chkLength.Checked = modConfig.GetPasswordPolicy_MiminumLength(msHost) <> 0
        ' When the stored length is 0 the box stays unchecked and txtLength keeps the text it
        ' already had.
        If chkLength.Checked Then
            Dim nLength As Long = modConfig.GetPasswordPolicy_MiminumLength(msHost)
            ' For a stored value of 66, the box shows 7 and the length checkbox follows the
            ' password-policy checkbox instead of staying ticked.
            If nLength = 66 Then
                chkLength.Checked = chkPasswordPolicy.Checked
                txtLength.Text = CStr(7)
            Else
                txtLength.Text = CStr(modConfig.GetPasswordPolicy_MiminumLength(msHost))
            End If
        End If
        chkCaseMix.Checked = modConfig.GetPasswordPolicy_MixedCase(msHost) = 1
        chkNumeric.Checked = modConfig.GetPasswordPolicy_HasNumeric(msHost) = 1
        chkAlpha.Checked = modConfig.GetPasswordPolicy_HasLetter(msHost) = 1
        chkSymbol.Checked = modConfig.GetPasswordPolicy_HasSymbol(msHost) = 1

        ' Set the Sender policy frame behaviour. This functionality
        ' is only available for those with an enterprise integrated with
        ' the domain
        If modLicense.IsEnterpriseInstalled(msHost) And CylaTia.Administration.modConfig.GetProductVersion("") >= 3 Then
            frSenderPolicy.Visible = True
            cboSenderPolicy.Items.Add("Users can send to local and remote addresses")
            cboSenderPolicy.Items.Add("Users can send to local addresses only")
            cboSenderPolicy.Items.Add("Sending policy determined by postoffice")
            ' The stored mode is used directly as the list index. The default 0 selects the first
            ' entry, so the list order must match the stored values.
            cboSenderPolicy.SelectedIndex = modConfig.GetSMTPLong(msHost, "Send Policy Validation Mode", 0)
        Else
            frSenderPolicy.Visible = False
        End If

        ' Loading the values above raises the change handlers; only user changes count.
        mbServiceRestartNeeded = False
    End Sub

    ''' <summary>
    ''' Fields whose checkbox is unticked are not validated, because their values are not written as
    ''' numbers.
    ''' </summary>
    Protected Overrides Function CanApplyChanges() As Boolean
        Dim bSuccess As Boolean
        bSuccess = True

        ' Validate data
        If chkLockout.Checked Then
            ' And, unlike AndAlso, evaluates both sides, so each enabled field is validated even
            ' if an earlier one failed.
            bSuccess = txtAttempts.Validate(Nothing) And bSuccess
        End If
        If chkLength.Checked Then
            bSuccess = txtLength.Validate(Nothing) And bSuccess
        End If

        CanApplyChanges = bSuccess
    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        Try

            ' Setup password checking lockout information
            modConfig.SetAuthLockoutMode(IIf(chkLockout.Checked, 1, 0), msHost)
            If chkLockout.Checked Then
                With txtAttempts
                    ' The attempts value is written only while lockout is on. Otherwise the
                    ' previously stored count is left unchanged.
                    modConfig.SetAuthLockoutValue(.Text, msHost)
                End With
            End If

            ' Abuse detection
            If fmAbuse.Visible Then
                ' Written only when the frame was shown in Initialise.
                modConfig.SetAbuseDetectionStatus(IIf(chkAbuseDetection.Checked, 1, 0), msHost)
            End If

            ' Activate password policy
            modConfig.SetAuthPolicy(IIf(chkPasswordPolicy.Checked, 1, 0), msHost)

            ' Setup password requirements
            modConfig.SetPasswordPolicy_MixedCase(IIf(chkCaseMix.Checked, 1, 0), msHost)
            modConfig.SetPasswordPolicy_HasLetter(IIf(chkAlpha.Checked, 1, 0), msHost)
            modConfig.SetPasswordPolicy_HasNumeric(IIf(chkNumeric.Checked, 1, 0), msHost)
            modConfig.SetPasswordPolicy_HasSymbol(IIf(chkSymbol.Checked, 1, 0), msHost)
            modConfig.SetPasswordPolicy_MiminumLength(IIf(chkLength.Checked, txtLength.Text, 0), msHost)

            ' Set sender policy service
            If frSenderPolicy.Visible Then
                With cboSenderPolicy
                    ' The selected index is stored as the mode, mirroring how Initialise selects
                    ' it.
                    modConfig.SetSMTPLong(msHost, "Send Policy Validation Mode", .SelectedIndex)
                End With
            End If

            ' Set only by user changes to sender policy, abuse detection, lockout or attempts
            ' after Initialise has reset the flag.
            If mbServiceRestartNeeded Then
                modMain.ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of all the CylaTia services before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' The settings are written one at a time, so a failure part way leaves the earlier
            ' writes in place and skips the rest.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            ' Tells the caller the apply failed.
            Success = False
        End Try

    End Sub

    ''' <summary>
    ''' The attempts count affects lockout, so editing it also requires a restart.
    ''' </summary>
    Private Sub txtAttempts_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAttempts.TextChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub


    Private Sub chkAlpha_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlpha.CheckedChanged
        Dirty = True
    End Sub

    Private Sub chkCaseMix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCaseMix.CheckedChanged
        Dirty = True
    End Sub

    Private Sub chkLength_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLength.CheckedChanged
        Dirty = True
    End Sub

    Private Sub chkNumeric_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNumeric.CheckedChanged
        Dirty = True
    End Sub

    Private Sub chkSymbol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSymbol.CheckedChanged
        Dirty = True

    End Sub

    Private Sub cmdPasswordCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPasswordCheck.Click
        Dim nMixedCase As Integer
        Dim hasSymbol As Integer
        Dim passwordLength As Integer
        Dim hasNumeric As Integer
        Dim hasLetter As Integer

        ' Get password restrictions
        nMixedCase = IIf(chkCaseMix.Checked, 1, 0)
        hasLetter = IIf(chkAlpha.Checked, 1, 0)
        hasNumeric = IIf(chkNumeric.Checked, 1, 0)
        hasSymbol = IIf(chkSymbol.Checked, 1, 0)
        ' Uses the unsaved state of the controls, so existing passwords can be checked against the
        ' rules before they are applied.
        passwordLength = IIf(chkLength.Checked, txtLength.Text, 0)

        ' Receives 1/0 flags in the same form that ApplyChanges writes to the config.
        frmPasswordCheck.CheckExistingPasswords(nMixedCase, hasLetter, hasNumeric, hasSymbol, passwordLength)
    End Sub

    Private Sub txtLength_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLength.TextChanged
        Dirty = True
    End Sub

    Private Sub cmdUnblockIPAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnblockIPAddress.Click
        ' Called with an empty string rather than an address taken from this page.
        modMain.UnblockIPAddress("")
    End Sub
End Class
