' Edits the host's mailbox defaults and administration options on a property page. Initialise
' reads the default quota, the domain-email creation flag, the folder-size display method and the
' populate settings into the controls, and each control's change handler sets Dirty.
' CanApplyChanges checks the quota only when the limit box is checked, and ApplyChanges converts
' each value and writes it back, reporting any exception and clearing Success. The quota is shown
' divided by 1024 and stored multiplied by 1024. Any stored value of 0 or less shows as unlimited,
' and an unchecked limit is saved as -1.
Imports CylaTia.Administration
Imports System.IO

Friend Class ppgAdminOptions


    ''' <summary>
    ''' Like the other change handlers here, this only sets Dirty to mark the page as edited.
    ''' </summary>
    Private Sub cboFolderCalc_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFolderCalc.SelectedIndexChanged
        Me.Dirty = True
    End Sub

    Private Sub chkAutoCreateEmails_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoCreateEmails.CheckStateChanged
        Me.Dirty = True
    End Sub

    ''' <summary>
    ''' Handles chkLimited despite its name: it enables the quota box only while the quota is
    ''' limited and swaps the placeholder text, so an unlimited box reads "Unlimited" and a newly
    ''' limited one starts at "0"; other typed values are kept.
    ''' </summary>
    Private Sub chkUnlimited_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLimited.CheckStateChanged

        Try

            Me.Dirty = True

            Me.txtDefaultQuota.Enabled = Me.chkLimited.Checked

            If Me.txtDefaultQuota.Enabled Then
                If Me.txtDefaultQuota.Text = "Unlimited" Then Me.txtDefaultQuota.Text = "0"
            Else
                If Me.txtDefaultQuota.Text = "0" Then Me.txtDefaultQuota.Text = "Unlimited"
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try

    End Sub
    Protected Overrides Sub Initialise(ByVal Data As Collections.Generic.Dictionary(Of String, Object))
        Dim vQuota As Integer

        Try

            vQuota = GetDefaultMailboxQuota(gHost)

            Me.chkLimited.Checked = (vQuota > 0)
            Me.txtDefaultQuota.Enabled = Me.chkLimited.Checked

            If vQuota <= 0 Then
                Me.txtDefaultQuota.Text = "Unlimited"
            Else
                ' The shown value is the stored quota divided by 1024 and rounded: 5120 shows 5,
                ' and 1500 shows 1, which ApplyChanges would then save back as 1024.
                Me.txtDefaultQuota.Text = Math.Round(vQuota / 1024)
            End If

            Me.chkAutoCreateEmails.Checked = (GetCreateDomainEmails(gHost) = 1)

            Me.cboFolderCalc.Items.Add("Calculate message size/count (slow)")
            Me.cboFolderCalc.Items.Add("Use precalculated size/count (fast)")
            Me.cboFolderCalc.Items.Add("Don't show sizes (fastest)")


            ' Stored methods 0 to 2 select the matching item in the order added above, and
            ' ApplyChanges saves the index back; any other value leaves nothing selected.
            Select Case GetMailboxDisplayMethod()
                Case 0
                    Me.cboFolderCalc.SelectedIndex = 0
                Case 1
                    Me.cboFolderCalc.SelectedIndex = 1
                Case 2
                    Me.cboFolderCalc.SelectedIndex = 2
            End Select

            Me.txtDefaultQuota.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, Me.ErrorProvider)
            ' Caps input at 2097151 so that multiplying by 1024 in ApplyChanges gives 2147482624,
            ' which is still within Integer range.
            Me.txtDefaultQuota.MaximumValue = CInt(Math.Floor(Integer.MaxValue / 1024.0))

            Me.PopulateAsynchronouslyCheckBox.Checked = CylaTia.CylaTiaRegistry.GetBooleanValue("Administration", "Populate Asynchronously", True)

            'show populated directory registry key
            Dim enterprisePath As String = ""
            ' The directory option is shown only when the enterprise check passes, and
            ' ApplyChanges writes it only while it is visible.
            If modLicense.IsEnterpriseInstalled(enterprisePath) Then
                Me.chkPopulateDirectory.Checked = modConfig.GetDirectoryEntryCreation("") = 1
            Else
                Me.chkPopulateDirectory.Visible = False
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean

        ' Starts True and is ANDed with the quota validation, so the result is False only when the
        ' limit box is checked and validation fails.
        Dim Cancel As Boolean = True

        If Me.chkLimited.Checked Then
            Cancel = Cancel And Me.txtDefaultQuota.Validate(Nothing)
        End If


        Return Cancel
    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        Dim vQuota As Integer

        Try

            ' -1 is saved when the box is unchecked. When it is checked, the parsed number is
            ' multiplied by 1024 (5 becomes 5120), and a failed parse leaves vQuota at 0 because
            ' TryParse sets its output to zero.
            vQuota = -1

            If Me.chkLimited.Checked Then
                If Integer.TryParse(Me.txtDefaultQuota.Text, vQuota) Then vQuota *= 1024
            End If

            SetDefaultMailboxQuota(vQuota, gHost)
            SetCreateDomainEmails(IIf(Me.chkAutoCreateEmails.Checked, 1, 0), gHost)
            ' The combo index goes both into the shared gMailboxDisplayMethod and to
            ' SetMailboxDisplayMethod, relying on the item order set in Initialise.
            gMailboxDisplayMethod = Me.cboFolderCalc.SelectedIndex
            SetMailboxDisplayMethod(gMailboxDisplayMethod)
            CylaTia.CylaTiaRegistry.SetValue("Administration", "Populate Asynchronously", Me.PopulateAsynchronouslyCheckBox.Checked)

            If Me.chkPopulateDirectory.Visible Then
                CylaTiaRegistry.SetValue("", "Address List Entry Creation", Me.chkPopulateDirectory.Checked)
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            ' Success changes only here, so an exception skips the remaining writes while earlier
            ' ones stay in place.
            Success = False
        End Try

    End Sub

    Private Sub txtDefaultQuota_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDefaultQuota.TextChanged
        Me.Dirty = True
    End Sub

    Private Sub txtListLimit_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Me.Dirty = True
    End Sub

    Private Sub PopulateAsynchronouslyCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PopulateAsynchronouslyCheckBox.CheckedChanged
        Me.Dirty = True
    End Sub

    Private Sub chkPopulateDirectory_CheckedChanged(sender As Object, e As EventArgs) Handles chkPopulateDirectory.CheckedChanged
        Me.Dirty = True
    End Sub

End Class
