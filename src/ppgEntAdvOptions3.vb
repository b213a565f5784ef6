' Property page that loads one host's webmail options into checkboxes and text boxes, then writes
' them back. Initialise reads each setting for the host named in the "host" entry of the page
' data, ticks a box when the stored value is 1, and hides controls that the host's edition or
' product version does not offer. Change handlers set Dirty and keep dependent controls enabled or
' disabled. CanApplyChanges validates the notification time before ApplyChanges runs. ApplyChanges
' writes each setting back as 1 or 0 to the same host, using the version-gated controls'
' visibility to decide what to write, and warns about a restart when the notification time was
' edited.
Option Strict Off
Option Explicit On
Imports CylaTia.Administration
Imports System.ComponentModel

Partial Friend Class ppgEntAdvOptions3
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Set by a user edit of the notification time and cleared by Initialise; ApplyChanges reads it
    ''' only after all writes succeed.
    ''' </summary>
    Private mbIISRestartNeeded As Boolean
    ''' <summary>
    ''' Host taken from the page data in Initialise; every Get and Set call, here and in
    ''' ApplyChanges, targets this host, so Initialise must run first.
    ''' </summary>
    Private msHost As String

    Private Sub chkBanner_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkBanner.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub chkCalendaring_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) _
        Handles chkCalendaring.CheckStateChanged

        Dirty = True
    End Sub


    Private Sub chkDisplayInlineImages_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkDisplayInlineImages.CheckStateChanged
        Me.Dirty = True ' required to enable the apply button
    End Sub

    Private Sub chkFilterHTML_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkFilterHTML.CheckStateChanged
        Me.Dirty = True ' required to enable the apply button

        ' Remote image blocking only applies under HTML filtering, so its box is usable only while
        ' filtering is ticked; ApplyChanges likewise skips writing it otherwise.
        chkPreventRemoteImages.Enabled = chkFilterHTML.Checked
    End Sub

    Private Sub chkForgottenPassword_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkForgottenPassword.CheckStateChanged
        Me.Dirty = True ' required to enable the apply button
    End Sub

    Private Sub chkHelp_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkHelp.CheckStateChanged
        Me.Dirty = True ' required to enable the apply button
        ' The help base text is only editable while help is turned on.
        txtHelpBase.Enabled = chkHelp.Checked
    End Sub

    Private Sub chkHyperlink_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkHyperlink.CheckStateChanged
        Me.Dirty = True ' required to enable the apply button
    End Sub


    Private Sub chkPreventRemoteImages_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkPreventRemoteImages.CheckStateChanged
        Me.Dirty = True ' required to enable the apply button
    End Sub


    Private Sub chkPreviewHTML_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkPreviewHTML.CheckStateChanged
        Me.Dirty = True ' required to enable the apply button
    End Sub


    Private Sub chkPublicFolders_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkPublicFolders.CheckStateChanged
        Me.Dirty = True ' required to enable the apply button
    End Sub

    Private Sub chkNotifications_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkNotifications.CheckStateChanged
        Me.Dirty = True ' required to enable the apply button
        ' The poll time is only editable while notifications are on; CanApplyChanges and
        ' ApplyChanges also ignore it otherwise.
        txtNotificationTime.Enabled = chkNotifications.Checked
    End Sub

    Private Sub chkTasks_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkTasks.CheckStateChanged
        Me.Dirty = True ' required to enable the apply button
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        ' Initialise controls on the page.
        mbIISRestartNeeded = False

        ' Data must hold a "host" entry; all later reads and writes use it.
        msHost = CStr(Data.Item("host"))

        Dim meEdition As CylaTiaEdition
        meEdition = modLicense.GetCylaTiaEdition(msHost)

        ' Restricts the poll box to positive integers and reports errors through ErrorProvider;
        ' the Validate call in CanApplyChanges relies on this.
        txtNotificationTime.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
        ' Stored settings are numeric flags: a box is ticked only when the value is exactly 1, so
        ' 0 or any other value shows unticked.
        chkNotifications.Checked = GetNotificationStatus(msHost) = 1
        txtNotificationTime.Enabled = chkNotifications.Checked
        txtNotificationTime.Text = CStr(GetPollFrequency(msHost))

        ' Options gated on Gold or a higher edition are only hidden, not skipped, so their stored
        ' values are still loaded and later written back.
        chkGlobal.Visible = meEdition >= CylaTiaEdition.Gold
        chkGlobal.Checked = GetUseDirectory(msHost) = 1

        chkPublicFolders.Visible = meEdition >= CylaTiaEdition.Gold

        chkPublicFolders.Checked = GetWebMailPublicFolders(msHost) = 1

        chkCalendaring.Visible = meEdition >= CylaTiaEdition.Gold
        chkCalendaring.Checked = GetCalendaring(msHost) = 1

        chkTasks.Visible = meEdition >= CylaTiaEdition.Gold
        chkTasks.Checked = GetTasks(msHost) = 1

        chkBanner.Visible = meEdition >= CylaTiaEdition.Gold
        chkBanner.Checked = GetLongWebmailOption(msHost, "BannerStatus", 0) = 1

        chkHelp.Checked = GetLongWebmailOption(msHost, "Help Status", 1) = 1

        chkPreviewHTML.Checked = GetPreviewHTMLEnabled(msHost) = 1
        chkHyperlink.Checked = GetHyperlinkEnabled(msHost) = 1
        chkFilterHTML.Checked = GetFilterHTML(msHost) = 1
        ' Set explicitly because the filter handler only fires when the loaded value changes the
        ' box's state.
        chkPreventRemoteImages.Enabled = chkFilterHTML.Checked
        chkPreventRemoteImages.Checked = GetBlockRemoteImages(msHost) = 1
        chkDisplayInlineImages.Checked = GetDisplayImagesInline(msHost) = 1


        txtHelpBase.Text = GetHelpBase(msHost)

        Dim nEntVersion As Integer

        ' The product version drives the gates below: 4 adds forgotten password and hidden client
        ' IPs, 6 adds video embedding and the media player, 7 adds identities, list header
        ' commands and mobile association, and 8 adds the mobile prompt.
        nEntVersion = GetCylaTiaProductVersion(msHost)

        chkForgottenPassword.Visible = nEntVersion >= 4
        chkHideIPs.Visible = nEntVersion >= 4

        ' Values are read only when the controls are shown; ApplyChanges checks the same Visible
        ' flags, so these options are neither read nor written on older hosts.
        If nEntVersion >= 4 Then
            chkForgottenPassword.Checked = GetForgottenPassword(msHost) = 1
            chkHideIPs.Checked = GetLongWebmailOption(msHost, "Hide Client IP", 0) = 1
        End If

        chkYoutube.Visible = nEntVersion >= 6
        chkPlayer.Visible = nEntVersion >= 6

        If nEntVersion >= 6 Then
            chkYoutube.Checked = GetLongWebmailOption(msHost, "Embed Video Links", 0) = 1
            chkPlayer.Checked = GetLongWebmailOption(msHost, "Media Player Enabled", 0) = 1
        End If

        ' Needs both Gold edition and version 7; And on Booleans evaluates both sides, e.g. Gold
        ' with version 6 gives False.
        Me.IdentitiesEnabledCheckbox.Visible = meEdition >= CylaTiaEdition.Gold And nEntVersion >= 7

        If Me.IdentitiesEnabledCheckbox.Visible Then
            Me.IdentitiesEnabledCheckbox.Checked = GetLongWebmailOption(msHost, "Identities Enabled", 0) = 1
        End If

        Me.ListHeaderCommandsEnabledCheckbox.Visible = nEntVersion >= 7

        If Me.ListHeaderCommandsEnabledCheckbox.Visible Then
            Me.ListHeaderCommandsEnabledCheckbox.Checked = GetLongWebmailOption(msHost, "List Header Commands Enabled", 0) = 1
        End If

        Me.MobileWebmailAssociationControl.Visible = nEntVersion >= 7

        If Me.MobileWebmailAssociationControl.Visible Then
            Me.MobileWebmailAssociationControl.Checked = GetLongWebmailOption(msHost, "Mobile Webmail Association Mode", 0) = 1
        End If

        PromptForMobileCheckbox.Visible = nEntVersion >= 8

        If PromptForMobileCheckbox.Visible Then
            ' This option passes 1 as the third argument, as Help Status does, where the other
            ' options pass 0.
            PromptForMobileCheckbox.Checked = GetLongWebmailOption(msHost, "Prompt For Mobile", 1) = 1
        End If

    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean

        Dim bAllOK As Boolean = True

        If chkNotifications.Checked Then
            ' The poll time is only checked when notifications are on, since ApplyChanges only
            ' writes it then. And does not short-circuit, so Validate always runs and further
            ' checks can be chained the same way.
            bAllOK = txtNotificationTime.Validate(Nothing) And bAllOK
        End If

        Return bAllOK

    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            ' Writes run in order with no rollback: if one throws, earlier settings stay saved and
            ' the rest are skipped.
            SetNotificationStatus(IIf(chkNotifications.Checked, 1, 0), msHost)

            If chkNotifications.Checked Then
                ' The typed number is multiplied by 1000 before storing, e.g. 30 is saved as
                ' 30000. CInt relies on CanApplyChanges having validated the text as a positive
                ' integer.
                SetPollFrequency(CInt(txtNotificationTime.Text) * 1000, msHost)
            End If

            ' Gold-only options are written whatever their visibility, so on lower editions the
            ' value loaded in Initialise goes back unchanged.
            SetUseDirectory(IIf(chkGlobal.Checked, 1, 0), msHost)
            SetWebMailPublicFolders(CLng(IIf(chkPublicFolders.Checked, 1, 0)), msHost)
            SetCalendaring(IIf(chkCalendaring.Checked, 1, 0), msHost)
            SetTasks(IIf(chkTasks.Checked, 1, 0), msHost)
            SetLongWebmailOption(IIf(chkBanner.Checked, 1, 0), msHost, "BannerStatus")
            SetLongWebmailOption(IIf(chkHelp.Checked, 1, 0), msHost, "Help Status")

            SetPreviewHTMLEnabled(IIf(chkPreviewHTML.Checked, 1, 0), msHost)
            SetHyperlinkEnabled(IIf(chkHyperlink.Checked, 1, 0), msHost)
            SetFilterHTML(IIf(chkFilterHTML.Checked, 1, 0), msHost)
            If chkFilterHTML.Checked Then
                ' Skipped while filtering is off, leaving the stored blocking value as it was.
                SetBlockRemoteImages(IIf(chkPreventRemoteImages.Checked, 1, 0), msHost)
            End If
            SetDisplayImagesInline(IIf(chkDisplayInlineImages.Checked, 1, 0), msHost)

            SetHelpBase(txtHelpBase.Text, msHost)

            ' Visible acts as the version gate set in Initialise; options hidden there are left
            ' untouched on the host.
            If chkForgottenPassword.Visible Then
                SetForgottenPassword(CInt(IIf(chkForgottenPassword.Checked, 1, 0)), msHost)
            End If

            If chkHideIPs.Visible Then
                SetLongWebmailOption(CInt(IIf(chkHideIPs.Checked, 1, 0)), msHost, "Hide Client IP")
            End If

            If chkYoutube.Visible Then
                SetLongWebmailOption(CInt(IIf(chkYoutube.Checked, 1, 0)), msHost, "Embed Video Links")
            End If

            If chkPlayer.Visible Then
                SetLongWebmailOption(CInt(IIf(chkPlayer.Checked, 1, 0)), msHost, "Media Player Enabled")
            End If

            If Me.IdentitiesEnabledCheckbox.Visible Then
                SetLongWebmailOption(CInt(IIf(Me.IdentitiesEnabledCheckbox.Checked, 1, 0)), msHost, "Identities Enabled")
            End If

            If Me.ListHeaderCommandsEnabledCheckbox.Visible Then
                SetLongWebmailOption(CInt(IIf(Me.ListHeaderCommandsEnabledCheckbox.Checked, 1, 0)), msHost, "List Header Commands Enabled")
            End If

            If Me.MobileWebmailAssociationControl.Visible Then
                SetLongWebmailOption(CInt(IIf(Me.MobileWebmailAssociationControl.Checked, 1, 0)), msHost, "Mobile Webmail Association Mode")
            End If

            If Me.PromptForMobileCheckbox.Visible Then
                SetLongWebmailOption(CInt(IIf(Me.PromptForMobileCheckbox.Checked, 1, 0)), msHost, "Prompt For Mobile")
            End If


            ' Reached only after every write succeeded, and only when the poll time was edited by
            ' the user.
            If mbIISRestartNeeded Then
                ShowMessageboxForPropertyPage(Me.Page, "The changes you have made require any website using webmail to be stopped and started before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Catch ex As Exception
            ' Success is only set here; on a normal run it keeps the value the caller passed in.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try

    End Sub

    Private Sub chkGlobal_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles chkGlobal.CheckStateChanged
        Dirty = True
    End Sub

    Private Sub txtHelpBase_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtHelpBase.TextChanged
        Dirty = True
    End Sub

    Private Sub txtNotificationTime_TextChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtNotificationTime.TextChanged
        Dirty = True
        ' Text set during Initialise does not count as a user edit, so only later typing triggers
        ' the restart warning.
        If Not Initialising Then
            mbIISRestartNeeded = True
        End If
    End Sub

    Private Sub txtNotificationTime_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNotificationTime.KeyPress

        ' Digits, Return (13) and Backspace (8) pass through; any other key, e.g. 'a' (97),
        ' becomes 0 and is marked handled so the box ignores it.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        If (KeyAscii < Asc("0") Or KeyAscii > Asc("9")) And (KeyAscii <> System.Windows.Forms.Keys.Return) And (KeyAscii <> System.Windows.Forms.Keys.Back) Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Like the other change handlers, this only marks the page dirty so the apply button can be
    ''' used.
    ''' </summary>
    Private Sub chkPlayer_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPlayer.CheckedChanged
        Me.Dirty = True
    End Sub

    Private Sub chkYoutube_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkYoutube.CheckedChanged
        Me.Dirty = True
    End Sub

    Private Sub chkHideIPs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkHideIPs.CheckedChanged
        Me.Dirty = True
    End Sub

    Private Sub IdentitiesEnabledCheckbox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IdentitiesEnabledCheckbox.CheckedChanged
        Me.Dirty = True
    End Sub

    Private Sub ListHeaderCommandsEnabledCheckbox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListHeaderCommandsEnabledCheckbox.CheckedChanged
        Me.Dirty = True
    End Sub

    Private Sub MobileWebmailAssociationControl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MobileWebmailAssociationControl.CheckedChanged
        Me.Dirty = True
    End Sub

    Private Sub PromptForMobileCheckbox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PromptForMobileCheckbox.CheckedChanged
        Me.Dirty = True
    End Sub
End Class
