' Lets the user view and edit general mail server settings as a property page: the default mailbox
' quota, whether domain emails are created automatically, and the data directory. Initialise reads
' the current values from the host and fills the controls. The change handlers mark the page
' dirty. CanApplyChanges validates the input before ApplyChanges writes the settings and builds
' the directory tree under the data directory. A restart flag, shared by the directory handlers
' and ApplyChanges, triggers a one-time warning that the services must be restarted.
#Region " Imports "
Imports CylaTia.Administration

#End Region

Friend Class ppgGeneralOptions

    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

#Region "Member Variables"

    ''' <summary>
    ''' Set whenever the data directory changes. ApplyChanges reads it and clears it, so the restart
    ''' warning appears once per change.
    ''' </summary>
    Dim mbServiceRestartNeeded As Boolean

    Dim msHost As String


#End Region

    Private Sub chkAutoCreateEmails_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoCreateEmails.CheckStateChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Keeps the quota box in step with the checkbox. Enabling a limit turns the "Unlimited"
    ''' placeholder into "0" so the positive-integer restriction can accept it, and removing the
    ''' limit turns "0" back into "Unlimited". Any other value is left as typed.
    ''' </summary>
    Private Sub chkUnlimited_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLimited.CheckStateChanged

        Dirty = True

        txtDefaultQuota.Enabled = chkLimited.Checked

        If chkLimited.Checked Then
            If txtDefaultQuota.Text = "Unlimited" Then txtDefaultQuota.Text = "0"
        Else
            If txtDefaultQuota.Text = "0" Then txtDefaultQuota.Text = "Unlimited"
        End If

    End Sub

    Private Sub cmdBrowseData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseData.Click

        Dim lFBrowse As FolderBrowserDialog

        lFBrowse = New FolderBrowserDialog

        ' The dialog opens at the current path. Cancelling leaves the text, the dirty state and
        ' the restart flag unchanged.
        lFBrowse.SelectedPath = txtDataDir.Text

        If lFBrowse.ShowDialog = DialogResult.OK Then

            txtDataDir.Text = lFBrowse.SelectedPath
            mbServiceRestartNeeded = True

            Dirty = True

        End If

    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of System.String, Object))

        Dim iCurrentQuota As Integer

        mbServiceRestartNeeded = False

        txtDefaultQuota.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)
        txtDataDir.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.ExistingDirectory, ErrorProvider)

        ' The folder dialog browses the local file system, so it is hidden when the page manages a
        ' remote host.
        If IsRemote(gHost) Then
            cmdBrowseData.Visible = False
        End If

        iCurrentQuota = GetDefaultMailboxQuota(gHost)

        ' A stored quota of 0 means unlimited. For example, 0 leaves the box unchecked, disabled
        ' and showing "Unlimited", while 500 checks it and shows "500".
        chkLimited.Checked = Not iCurrentQuota = 0

        txtDefaultQuota.Enabled = chkLimited.Checked

        If iCurrentQuota = 0 Then
            txtDefaultQuota.Text = "Unlimited"
        Else
            txtDefaultQuota.Text = iCurrentQuota
        End If

        chkAutoCreateEmails.Checked = GetCreateDomainEmails(gHost) = 1

        txtDataDir.Text = GetCylaTiaDirectory(gHost)

    End Sub

    Protected Overrides Function CanApplyChanges() As Boolean

        CanApplyChanges = True

        ' The non-short-circuit And runs both validators, so each one can flag its own error. The
        ' directory is checked only for a local host, matching the hidden browse button.
        If chkLimited.Checked Then CanApplyChanges = txtDefaultQuota.Validate(Nothing) And CanApplyChanges

        If Not IsRemote(gHost) Then CanApplyChanges = txtDataDir.Validate(Nothing) And CanApplyChanges

    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        Dim iCurrentQuota As Integer
        Dim sDirectory As String
        Dim lError As Exception

        Try

            ' -1 is kept when the quota is unchecked or reads "Unlimited". Otherwise the parsed
            ' text is used, so a checked box showing "250" sends 250.
            iCurrentQuota = -1

            If chkLimited.Checked And (txtDefaultQuota.Text <> "Unlimited") Then int32.TryParse(txtDefaultQuota.Text, iCurrentQuota)
            SetDefaultMailboxQuota(iCurrentQuota, "")

            ' Stored as 1 or 0, matching the = 1 test in Initialise.
            SetCreateDomainEmails(IIf(chkAutoCreateEmails.Checked = True, 1, 0), "")

            '  Now the filesystem repository

            sDirectory = txtDataDir.Text

            '  Check to make sure the path does not end in a \

            If sDirectory.EndsWith("\") Then sDirectory = sDirectory.Substring(0, sDirectory.Length - 1)

            ' The trailing backslash was removed above, so "D:\Mail\" becomes "D:\Mail\Config"
            ' rather than a path with a doubled separator.
            SetMailConfigDirectory(sDirectory & "\Config", msHost)
            SetPOPConfigDirectory(sDirectory & "\Config", msHost)

            SetBadMailDirectory(sDirectory & "\Bad Mail", msHost)
            SetCylaTiaDirectory(sDirectory, msHost)

            SetQuarantineDirectory(sDirectory & "\Quarantine", msHost)
            SetQueueDirectory(sDirectory & "\Queues", msHost)

            CreateFolderPath(sDirectory, msHost)
            CreateFolderPath(sDirectory & "\Queues", msHost)

            ' Each queue type gets its own folder set under Queues, which is created just before.
            CreateQueuePaths(sDirectory & "\Queues\SMTP", msHost)
            CreateQueuePaths(sDirectory & "\Queues\SF", msHost)
            CreateQueuePaths(sDirectory & "\Queues\POP", msHost)
            CreateQueuePaths(sDirectory & "\Queues\LS", msHost)

            SetMailRoot(sDirectory & "\postoffices", msHost)

            CreateFolderPath(sDirectory & "\Postoffices", msHost)

            SetPOPMailRoot(sDirectory & "\Postoffices", msHost)

            ' The warning shows only when the directory was changed since the flag was last
            ' cleared.
            If mbServiceRestartNeeded Then

                mbServiceRestartNeeded = False

                ShowMessageboxForPropertyPage(Me.Page, "The changes you have made require a restart of all the CylaTia services before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If

        Catch oException As Exception

            ' Settings written before the failure are not rolled back here. The caller learns of
            ' the failure only through Success.
            lError = oException
            BrateTecSnapIn.ReportSnapInException(lError, Nothing)
            Success = False

        End Try

    End Sub

    Private Sub txtDataDir_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDataDir.TextChanged
        Dirty = True
        ' Any edit to the directory, including typing, counts as needing a restart.
        mbServiceRestartNeeded = True
    End Sub

    Private Sub txtDefaultQuota_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDefaultQuota.TextChanged
        Dirty = True
    End Sub

    Private Sub ppgGeneralOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
