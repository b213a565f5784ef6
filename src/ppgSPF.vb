' Shows and edits one host's SPF settings as check boxes and two policy text boxes. Initialise
' reads the host from the page data and loads each value, and chkEnable turns the other controls
' on or off. Every user edit sets Dirty. CanApplyChanges checks the local policy text, and
' ApplyChanges then writes every value back for the same host.
#Region "Imports"

Imports CylaTia.Administration.Console.modConfig

#End Region

Partial Class ppgSPF
    Inherits GenericPropertyPageControl
    Private mbServiceRestartNeeded As Boolean
    ''' <summary>
    ''' Host key taken from the page data in Initialise and passed to every Get and Set call, so all
    ''' reads and writes go to one host.
    ''' </summary>
    Private msHost As String


    Private Sub chkAddForAuthenticated_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAddForAuthenticated.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkBlock_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBlock.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkLocalPolicy_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLocalPolicy.CheckStateChanged
        Dirty = True
        ' Loading this box in Initialise also fires this handler, which ignores chkEnable.
        txtLocalPolicy.Enabled = chkLocalPolicy.Checked
    End Sub

    Private Sub chkMX_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMX.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkNonePolicy_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNonePolicy.CheckStateChanged
        Dirty = True
        txtNonePolicy.Enabled = chkNonePolicy.Checked
    End Sub

    Private Sub chkPassLocal_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPassLocal.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkUseForwards_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseForwards.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub cmdActions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdActions.Click
        Dim f As New frmSPFActions
        ' Opened modally and its result is not read, so nothing on this page changes or becomes
        ' dirty because of it.
        f.ShowDialog()
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        mbServiceRestartNeeded = False
        ' The data must hold a "host" entry, or Dictionary.Item throws KeyNotFoundException.
        msHost = CStr(Data.Item("host"))

        ' The NonEmpty rule reports through ErrorProvider and is what txtLocalPolicy.Validate
        ' checks in CanApplyChanges.
        txtLocalPolicy.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.NonEmpty, ErrorProvider)

        ' Only a stored value of exactly 1 counts as on. A 0 or a 2 both leave the box unchecked.
        chkEnable.Checked = GetSPFStatus(msHost) = 1
        chkBlock.Enabled = chkEnable.Checked
        chkUseForwards.Enabled = chkEnable.Checked
        chkMX.Enabled = chkEnable.Checked
        chkLocalPolicy.Enabled = chkEnable.Checked
        txtLocalPolicy.Enabled = chkEnable.Checked
        chkPassLocal.Enabled = chkEnable.Checked
        chkNonePolicy.Enabled = chkEnable.Checked
        txtNonePolicy.Enabled = chkEnable.Checked

        chkBlock.Checked = GetSPFRejectFailures(msHost) = 1
        chkUseForwards.Checked = GetSPFTrustedForwarders(msHost) = 1
        chkMX.Checked = GetSPFAllowBackups(msHost) = 1
        chkPassLocal.Checked = GetSPFPassLocal(msHost) = 1
        chkLocalPolicy.Checked = GetSPFLocalPolicyStatus(msHost) = 1
        ' Each text box's enabled state is reset from the enable box and its own check box once that box is loaded.
        txtLocalPolicy.Enabled = chkEnable.Checked And chkLocalPolicy.Checked
        txtLocalPolicy.Text = GetSPFLocalPolicy(msHost)
        chkNonePolicy.Checked = GetSPFNonePolicyStatus(msHost) = 1
        txtNonePolicy.Enabled = chkEnable.Checked And chkNonePolicy.Checked
        txtNonePolicy.Text = GetSPFNonePolicy(msHost)

    End Sub

    Private Sub chkEnable_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnable.CheckStateChanged
        Dirty = True
        chkBlock.Enabled = chkEnable.Checked
        chkUseForwards.Enabled = chkEnable.Checked
        chkMX.Enabled = chkEnable.Checked
        chkPassLocal.Enabled = chkEnable.Checked
        chkNonePolicy.Enabled = chkEnable.Checked
        ' Each text box needs both the master box and its own box. For example, master on with the
        ' none-policy box off leaves txtNonePolicy disabled.
        txtNonePolicy.Enabled = chkEnable.Checked And chkNonePolicy.Checked
        chkLocalPolicy.Enabled = chkEnable.Checked
        txtLocalPolicy.Enabled = chkEnable.Checked And chkLocalPolicy.Checked
    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean
        Dim bCanApplyChanges As Boolean = True
        If chkLocalPolicy.Checked Then
            ' Local policy text is only validated while its box is checked. Nothing here validates
            ' txtNonePolicy.
            bCanApplyChanges = txtLocalPolicy.Validate(Nothing) And bCanApplyChanges
        End If
        Return bCanApplyChanges
    End Function
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            ' IIf returns Object, so CInt turns the choice into the 1 or 0 that Initialise
            ' compares against 1.
            SetSPFStatus(CInt(IIf(chkEnable.Checked, 1, 0)), msHost)
            SetSPFRejectFailures(CInt(IIf(chkBlock.Checked, 1, 0)), msHost)
            SetSPFTrustedForwarders(CInt(IIf(chkUseForwards.Checked, 1, 0)), msHost)
            SetSPFAllowBackups(CInt(IIf(chkMX.Checked, 1, 0)), msHost)
            SetSPFPassLocal(CInt(IIf(chkPassLocal.Checked, 1, 0)), msHost)
            SetSPFLocalPolicyStatus(CInt(IIf(chkLocalPolicy.Checked, 1, 0)), msHost)
            ' A leading "v=spf1 " is stripped before saving, so "v=spf1 include:x -all" is stored
            ' as "include:x -all". The match is exact and case-sensitive, trailing space included.
            ' Writing the stripped text back into the box fires TextChanged.
            Dim preText As String = "v=spf1 "
            ' Policy text is only written while its box is checked. When the box is unchecked, the
            ' stored text stays as it was.
            If chkLocalPolicy.Checked Then
                If txtLocalPolicy.Text.StartsWith(preText) Then
                    txtLocalPolicy.Text = txtLocalPolicy.Text.Substring(preText.Length)
                End If

                SetSPFLocalPolicy(txtLocalPolicy.Text, msHost)
            End If
            SetSPFNonePolicyStatus(CInt(IIf(chkNonePolicy.Checked, 1, 0)), msHost)
            If chkNonePolicy.Checked Then
                If txtNonePolicy.Text.StartsWith(preText) Then
                    txtNonePolicy.Text = txtNonePolicy.Text.Substring(preText.Length)
                End If

                SetSPFNonePolicy(txtNonePolicy.Text, msHost)
            End If
        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub txtLocalPolicy_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocalPolicy.TextChanged
        Dirty = True
    End Sub

    Private Sub txtNonePolicy_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNonePolicy.TextChanged
        Dirty = True
    End Sub
End Class
