' Shows and edits one mail account in a postoffice. This covers the mailbox record (enabled flag,
' quota, size), its login (password, rights type, enabled flag), a per-mailbox priority system
' option and a must-change-password setting. Initialise reads everything from the host through
' Mailbox and Login objects, wires the validators and fills the controls. Change handlers mark the
' page Dirty and redraw the quota bar from mlMax and mlMailboxSize. CanApplyChanges runs the
' validators, then ApplyChanges calls CreateNewMailbox or EditMailbox depending on mbNew. While
' the account is locked, CheckLockout hides the password and seeds a countdown that tmrUnlock
' decrements until it checks the lock again.
Option Strict Off
Option Explicit On

Imports System
Imports System.Management
Imports CylaTia.Administration
Imports CylaTia.Administration.Mailbox
Imports CylaTia.Administration.Login
Imports CylaTia.Administration.SemaphoreManager
Imports System.IO
Imports System.Collections.Generic
''' <summary>
''' Initialise, CanApplyChanges and ApplyChanges override hooks of the base property page, which
''' calls them in that order: load, validate, then save.
''' </summary>
Friend Class ppgMailbox
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    ' Parameters used by the setting controls
    Private arrParams As New Generic.Dictionary(Of String, String)

    ' Mailbox settings
    Private msMailbox As String
    Private msPostoffice As String
    ''' <summary>
    ''' True when the page was opened with an empty mailbox name. It selects the create path in
    ''' ApplyChanges and turns on the duplicate-name check in ValidateMailboxName, and it is cleared
    ''' after the first apply.
    ''' </summary>
    Private mbNew As Boolean
    ''' <summary>
    ''' Current mailbox size in kilobytes as read from Mailbox.Size, or -1 when the size was not
    ''' calculated; UpdateQuotaBar treats -1 as unknown and draws no usage.
    ''' </summary>
    Private mlMailboxSize As Double

    ''' <summary>
    ''' Quota in kilobytes as loaded or last applied; a negative value means unlimited, and
    ''' UpdateQuotaBar draws no limit for anything at or below 0.
    ''' </summary>
    Private mlMax As Long
    Private msHost As String

    ' set once the user edits the password
    Private PasswordModified As Boolean = False

    ''' <summary>
    ''' Set by quota edits and message deletion so that the next ApplyChanges calls RefreshSubject
    ''' once and then clears the flag.
    ''' </summary>
    Private mbDoRefresh As Boolean

    ''' <summary>
    ''' Seconds left in the current lockout. CheckLockout seeds it and each timer tick subtracts the
    ''' tick interval.
    ''' </summary>
    Private LockOutStartTime As Integer = 0


    Private Sub cboType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)  Handles cboType.SelectedIndexChanged
        Dirty = True
    End Sub

    Private Sub chkDisabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)  Handles chkDisabled.CheckStateChanged
        Dirty = True
    End Sub

    ''' <summary>
    ''' Disabling the mailbox also disables its login, and re-enabling does the reverse. Setting
    ''' chkDisabled raises that box's own handler as well.
    ''' </summary>
    Private Sub chkDisabledMailbox_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)  Handles chkDisabledMailbox.CheckStateChanged

        chkDisabled.Checked = chkDisabledMailbox.Checked
        Dirty = True
    End Sub

    ''' <summary>
    ''' Swaps the quota text between "Unlimited" and "0" as the limit is toggled. Changing
    ''' txtMaxSize.Text first runs txtMaxSize_TextChanged, and this handler then overwrites the
    ''' label and bar. For example, ticking the box while the text is "Unlimited" gives text "0" and
    ''' a quota of 0, which UpdateQuotaBar draws as no limit.
    ''' </summary>
    Private Sub chkUnlimited_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLimited.CheckStateChanged

        Dirty = True
        mbDoRefresh = True

        txtMaxSize.Enabled = chkLimited.Checked
        ' set max units
        If chkLimited.Checked Then

            If txtMaxSize.Text = "Unlimited" Then
                txtMaxSize.Text = "0"
            End If
            Dim lTemp As Long = 0
            ' On a parse failure lTemp is reset to 0, so the label keeps its previous text and the
            ' bar is drawn as having no limit.
            If Long.TryParse(txtMaxSize.Text, lTemp) Then
                ' Multiplying kilobytes by 1024 turns them into bytes for GetSizeDisplay; for
                ' example, 2048 KB becomes 2,097,152 bytes.
                lblQuota.Text = "kilobytes (" & GetSizeDisplay(lTemp * 1024) & ")"
            End If
            UpdateQuotaBar(lTemp, mlMailboxSize)
        Else
            If txtMaxSize.Text = "0" Then
                txtMaxSize.Text = "Unlimited"
            End If
            lblQuota.Text = "kilobytes"
            ' Nothing converts to 0 for both arguments, which takes the no-quota branch: the
            ' normal bar is drawn full width and the red bar is hidden.
            UpdateQuotaBar(Nothing, Nothing)
        End If
    End Sub

    Private Sub cmdDeleteMessages_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDeleteMessages.Click
        ' A mailbox that has not been created yet has an empty msMailbox, so the button does
        ' nothing until the page has been applied.
        If (Not String.IsNullOrEmpty(msPostoffice) And (Not String.IsNullOrEmpty(msMailbox))) Then

            ' The size is re-read only when the dialog reports that messages were deleted, and the
            ' refresh flag makes the next apply update the parent view.
            If frmDeleteMessages.DeleteMessages(msPostoffice, msMailbox) Then
                Call UpdateMailboxSize()
                mbDoRefresh = True
            End If
        End If
    End Sub

    Private Sub cmdSetRandomPassword_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetRandomPassword.Click
        Dim sPassword As String = String.Empty
        ' A new mailbox has no stored name yet, so the name typed into the page is passed instead.
        If String.IsNullOrEmpty(msMailbox) Then
            sPassword = frmPasswordReset.SelectRandomPassword(msHost, msPostoffice, txtMailbox.Text)
        Else
            sPassword = frmPasswordReset.SelectRandomPassword(msHost, msPostoffice, msMailbox)
        End If

        ' An empty result (the dialog was cancelled) leaves the current password alone. Setting
        ' the text raises txtPassword_TextChanged, which marks the password as modified so it is
        ' validated on apply.
        If Not String.IsNullOrEmpty(sPassword) Then
            txtPassword.Text = sPassword
        End If
    End Sub

    Private Sub cmdUnlockmailbox_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUnlockmailbox.Click
        ' Stopping the countdown first keeps a pending tick from running CheckLockout and
        ' rewriting the lock label during the unlock.
        tmrUnlock.Stop()
        UnlockMailbox(msHost, msPostoffice, msMailbox)

        txtPassword.Visible = True
        cmdSetRandomPassword.Visible = True

        ' CheckLockout loads the password only when the account is not locked, so it is fetched
        ' here once the lock is lifted.
        txtPassword.Text = GetPasswordForUser(msMailbox, msPostoffice, msHost)

        lblMailboxLocked.Visible = False
        cmdUnlockmailbox.Visible = False

    End Sub

    ''' <summary>
    ''' Validator for txtMailbox. The name must be a valid directory name because it becomes a
    ''' folder under the postoffice mailroot. The duplicate check runs only while creating, so an
    ''' existing mailbox does not collide with itself.
    ''' </summary>
    Private Function ValidateMailboxName(ByVal MailboxName As String) As RestrictedInputTextBox.ValidationResult
        Dim r As New RestrictedInputTextBox.ValidationResult

        ' Make sure mailbox name is valid
        r.Valid = ValidDirectoryName(MailboxName)
        If Not r.Valid Then
            r.Message = "Must be a valid mailbox name."
        ElseIf mbNew Then
            ' Make sure mailbox name does not exist
            If MailboxExists(msPostoffice, MailboxName, "") Then
                r.Valid = False
                r.Message = "Mailbox name already exists for this postoffice; you must choose another."
            End If
        End If

        Return r
    End Function

    ''' <summary>
    ''' Order matters: validators are attached before any text is set, msMailbox decides between the
    ''' new and existing paths, and the size and quota gathered along the way are copied into
    ''' mlMailboxSize and mlMax at the end to draw the bar.
    ''' </summary>
    Protected Overrides Sub Initialise(ByVal Data As Generic.Dictionary(Of String, Object))
        mbDoRefresh = False

        ' Params always provided
        arrParams.Add("Postoffice", Data("postoffice"))
        ' The same keys are read later by SettingControls.ReadCheckbox for existing mailboxes.
        arrParams.Add("Mailbox", Data("mailbox"))

        ' Load up all remote settings from the current settings group
        Call Settings.GetSettingList(Nothing)

        Dim lastLogin As Long = 0

        txtMailbox.RestrictionFunction = AddressOf ValidateMailboxName
        txtMailbox.ErrorProvider = ErrorProvider

        txtPassword.RestrictionFunction = AddressOf ValidatePassword
        txtPassword.ErrorProvider = ErrorProvider

        ' The quota box accepts only positive integers, and CanApplyChanges checks it only while a
        ' limit is ticked.
        txtMaxSize.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)


        msMailbox = Data("mailbox")
        msPostoffice = Data("postoffice")
        msHost = Data("host")

        cboType.Items.Add("USER")
        ' ADMIN is offered only on these licences or from product version 9. Without it the list
        ' is USER, SYSADMIN, so SYSADMIN sits at index 1 instead of 2, which the rights mapping
        ' below takes into account.
        If (CylaTia.Administration.modLicense.IsEnterpriseInstalled(msHost) Or CylaTia.Administration.modLicense.IsProfessionalInstalled(msHost)) Or GetProductVersion("") >= 9 Then
            cboType.Items.Add("ADMIN")
        End If
        cboType.Items.Add("SYSADMIN")
        cboType.SelectedIndex = 0
        ' The priority option is shown only when both conditions hold; the saved value is read
        ' later only under the version condition.
        chkPriority.Visible = GetMMCProductVersion("") > 5 And modLicense.IsEnterpriseInstalled(msHost)

        mbNew = String.IsNullOrEmpty(msMailbox)

        If IsRemote(msHost) Then
            cmdDeleteMessages.Visible = False
        End If

        Dim bMaxChecked As Boolean
        ' -1 marks a size or quota that is not known; for the quota it also means unlimited.
        Dim lQuota As Long = -1
        Dim lMailboxSize As Long = -1


        ' The login name is always mailbox@postoffice, and txtMailbox_TextChanged keeps it in step
        ' while a new name is typed.
        txtPopLogon.Text = msMailbox & "@" & msPostoffice

        If mbNew Then
            txtMailbox.ReadOnly = False
            txtMailbox.TabStop = True

            ' For a new mailbox the default quota decides the limit box: 0 shows "Unlimited" and a
            ' positive value shows the number of kilobytes.
            lQuota = GetDefaultMailboxQuota(gHost)
            chkLimited.Checked = lQuota > 0
            txtMaxSize.Enabled = chkLimited.Checked

            If lQuota = 0 Then
                txtMaxSize.Text = "Unlimited"
            Else
                txtMaxSize.Text = CStr(lQuota)
            End If

            MarkAsNew()
        Else
            txtMailbox.Text = msMailbox
            txtMailbox.TabStop = False
            ' Determine if this mailbox is locked from login
            Call CheckLockout()

            If IsRemote(msHost) Then
                lblSize.Text = "Unavailable for remote server"
            Else
                ' Make sure it exists
                Dim sPostOfficeRoot As String
                Dim sPostOfficeMailRoot As String
                Dim sMailboxDirectory As String

                ' The expected layout is mail root\postoffice\mailroot\mailbox. Missing levels are
                ' created from the outside in, followed by an Inbox folder, and only for a name
                ' that passes ValidDirectoryName.
                sPostOfficeRoot = GetMailRoot(gHost) & "\" & msPostoffice
                sPostOfficeMailRoot = sPostOfficeRoot & "\mailroot\"
                sMailboxDirectory = sPostOfficeMailRoot & msMailbox

                If Not io.Directory.Exists(sMailboxDirectory) Then

                    If modLibrary.ValidDirectoryName(msMailbox) Then

                        MessageBox.Show("Mailbox folder does not exist! It will now be created.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                        If Not io.Directory.Exists(sPostOfficeRoot) Then

                            io.Directory.CreateDirectory(sPostOfficeRoot)

                        End If

                        If Not io.Directory.Exists(sPostOfficeMailRoot) Then

                            io.Directory.CreateDirectory(sPostOfficeMailRoot)

                        End If

                        io.Directory.CreateDirectory(sMailboxDirectory)

                        io.Directory.CreateDirectory(sMailboxDirectory & "\Inbox")

                    Else
                        MessageBox.Show("Mailbox name is not valid. Cannot create mailbox folders on disk.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            End If

            ' read the must-change-password setting
            SettingControls.ReadCheckbox(chkMustChangePassword, "mailboxMustChangePassword", arrParams)

            ' this is the costly one (auth request)
            Using objMailbox As New Mailbox
                ' Fields are preset to sentinel values before GetMailbox. Afterwards a Size of -1
                ' shows "Not calculated" and a negative Limit shows "Unlimited".
                With objMailbox
                    .Host = msHost
                    .SetHost()
                    .Postoffice = msPostoffice
                    .MailboxName = msMailbox
                    .Limit = -1
                    .RedirectAddress = ""
                    .RedirectStatus = -1
                    .Size = -1
                    .GetMailbox()

                    ' A mailbox Status of 0 means the mailbox is disabled.
                    chkDisabledMailbox.Checked = (.Status = 0)

                    lMailboxSize = .Size
                    lQuota = .Limit


                End With
            End Using

            Using Logon As New Login
                ' The login is looked up by the mailbox@postoffice name built above, and the same
                ' name is used for the last-login query.
                With Logon
                    .Host = msHost
                    .SetHost()
                    .Account = ""
                    .Description = ""
                    .Password = ""
                    .Rights = ""
                    .Status = -1
                    .UserName = txtPopLogon.Text
                    .GetLogin()

                    lastLogin = GetLastLogin(txtPopLogon.Text)

                    ' Maps the stored rights onto the list built earlier. With ADMIN present the
                    ' indexes are USER 0, ADMIN 1 and SYSADMIN 2. Otherwise ADMIN and SYSADMIN
                    ' both select index 1 (SYSADMIN). Unrecognised rights keep index 0.
                    If (CylaTia.Administration.modLicense.IsEnterpriseInstalled(msHost) Or CylaTia.Administration.modLicense.IsProfessionalInstalled(msHost)) Or GetProductVersion("") >= 9 Then
                        Select Case .Rights
                            Case "USER"
                                cboType.SelectedIndex = 0
                            Case "ADMIN"
                                If cboType.Items.Count > 1 Then
                                    cboType.SelectedIndex = 1
                                End If
                            Case "SYSADMIN"
                                If cboType.Items.Count > 2 Then
                                    cboType.SelectedIndex = 2
                                End If
                        End Select
                    Else
                        Select Case .Rights
                            Case "USER"
                                cboType.SelectedIndex = 0
                            Case "ADMIN", "SYSADMIN"
                                If cboType.Items.Count > 1 Then
                                    cboType.SelectedIndex = 1
                                End If
                        End Select
                    End If

                    ' Only a login Status of 1 counts as enabled; any other value ticks the
                    ' disabled box.
                    chkDisabled.Checked = Not (.Status = 1)
                End With

            End Using

            If GetMMCProductVersion("") > 5 Then
                ' Priority is stored as a system option keyed "postoffice/mailbox"; any value
                ' other than "0" ticks the box.
                Dim result As String = SystemOption.GetSystemOption(2, String.Format("{0}/{1}", msPostoffice, msMailbox), "Priority", "0", msHost, Nothing)
                chkPriority.Checked = Not (result = "0")
            End If

            ' Only a negative limit means unlimited, so a stored limit of 0 ticks the box and
            ' shows "0", while -1 shows "Unlimited".
            bMaxChecked = lQuota >= 0
            chkLimited.Checked = bMaxChecked
            txtMaxSize.Enabled = bMaxChecked

            If bMaxChecked Then
                txtMaxSize.Text = CStr(lQuota)
            Else
                txtMaxSize.Text = "Unlimited"
            End If
        End If

        ' For remote hosts the size and bar are skipped, so mlMailboxSize and mlMax keep their
        ' default of 0.
        If Not IsRemote(msHost) Then
            If lMailboxSize = -1 Then
                lblSize.Text = "Not calculated"
            Else
                ' The size is in kilobytes; multiplying by 1024.0 gives bytes, so 300 KB is shown
                ' as 300 kilobytes followed by the display for 307,200 bytes.
                lblSize.Text = lMailboxSize & " kilobytes (" & GetSizeDisplay(lMailboxSize * 1024.0) & ")"
            End If

            mlMailboxSize = lMailboxSize
            mlMax = lQuota

            UpdateQuotaBar(mlMax, mlMailboxSize)
        End If


        ' The last-login label appears only when authentication event tracking is on. The value is
        ' read as Unix seconds; for example, 86400 gives 2 January 1970 00:00, which ToLocalTime
        ' treats as UTC and converts.
        If RegistryAccess.GetRegistryLong("SOFTWARE\Wow6432Node\CylaTia\CylaTia\Providers\Authentication", "Auth Track Events", 0, msHost) = 0 Then
            lblLastLogin.Visible = False
        Else
            If lastLogin = 0 Then
                lblLastLogin.Text = "Last login: Not recorded"
            Else
                Dim unixDateTime As DateTime = New DateTime(1970, 1, 1)
                Dim dt As DateTime = unixDateTime.Add(TimeSpan.FromSeconds(lastLogin))
                lblLastLogin.Text = "Last login: " & dt.ToLocalTime.ToString
            End If
        End If


        If mbNew Then
            txtMailbox.Focus()
        End If
    End Sub
    ''' <summary>
    ''' MailboxIsLocked returns a positive number while the account is locked out after
    ''' authentication failures. That number is subtracted from the configured lockout length to get
    ''' the time remaining. The password box and random-password button are hidden while locked and
    ''' the unlock controls are shown.
    ''' </summary>
    Private Function CheckLockout() As Boolean

        Dim result As Integer = MailboxIsLocked(msHost, msPostoffice, msMailbox, "Auth-Failure")

        ' Determine if this mailbox is locked from login
        Dim bIsLocked As Boolean = (result > 0)
        txtPassword.Visible = Not bIsLocked
        cmdSetRandomPassword.Visible = Not bIsLocked
        lblMailboxLocked.Visible = bIsLocked
        cmdUnlockmailbox.Visible = bIsLocked

        If result > 0 Then

            ' The lockout length is in seconds and defaults to 60*60 = 3600 when the value is not
            ' set.
            Dim lockOutTime As Integer = RegistryAccess.GetRegistryLong("SOFTWARE\cylatia\cylatia\providers\authentication", "Auth Lockout Time", 60 * 60, msHost)

            Dim lockOutTimeSpan As TimeSpan = TimeSpan.FromSeconds(lockOutTime)
            ' For example, a 3600 s lockout and a result of 600 leave 3000 s, which shows as "50
            ' mins".
            Dim unlockTimeSpan As TimeSpan = lockOutTimeSpan - TimeSpan.FromSeconds(result)

            ' The remaining seconds seed the countdown that tmrUnlock_Tick decrements.
            LockOutStartTime = unlockTimeSpan.TotalSeconds
            lblMailboxLocked.Text = "Mailbox locked for next " & CStr(CLng(unlockTimeSpan.TotalMinutes)) & " mins"
            If unlockTimeSpan.TotalMinutes > 0 Then
                lblMailboxLocked.Text = "Mailbox locked for next " & CStr(CLng(unlockTimeSpan.TotalMinutes)) & " mins"
            Else
                lblMailboxLocked.Text = "Mailbox locked for next " & CStr(CLng(unlockTimeSpan.TotalSeconds)) & " secs"
            End If

            tmrUnlock.Start()
        Else

            tmrUnlock.Stop()
            ' Runs when not locked, and also when a tick finds the lock gone, so the password
            ' reappears once the lockout ends.
            txtPassword.Text = GetPasswordForUser(msMailbox, msPostoffice, msHost)

        End If

    End Function

    ''' <summary>
    ''' FindFirstLogin returning 1 means a login record was found, and its LastSuccessfulLogin is
    ''' returned. Otherwise 0 is returned, which Initialise shows as "Not recorded".
    ''' </summary>
    Private Function GetLastLogin(ByVal sUsername As String) As Long

        Dim lResult As Long

        Using objLogin As New Login
            With objLogin
                .Host = msHost
                .SetHost()
                .Account = ""
                .Description = ""
                .Password = ""
                .Rights = ""
                .Status = -1
                .UserName = sUsername
                lResult = .FindFirstLogin

                If lResult = 1 Then
                    Return .LastSuccessfulLogin
                End If

                Return 0

            End With
        End Using


    End Function


    ''' <summary>
    ''' Re-reads the size after messages are deleted. GetSize returns bytes, which are shown as
    ''' bytes and stored in mlMailboxSize as kilobytes (bytes / 1024) so they compare with the
    ''' quota.
    ''' </summary>
    Private Sub UpdateMailboxSize()

        Using objMailbox As New Mailbox
            With objMailbox

                ' this is the costly one (auth request)
                .Host = msHost
                .SetHost()
                .Postoffice = msPostoffice
                .MailboxName = msMailbox
                .Limit = -1
                .RedirectAddress = ""
                .RedirectStatus = -1
                .Size = -1

                Dim lMBSize As Long
                Dim sProgressWidth As Integer    ' width in pixels of progress bar

                lMBSize = .GetSize()

                lblSize.Text = lMBSize & " bytes"
                mlMailboxSize = lMBSize / 1024

                ' We want to work out the size of the progress bar. We need both a minimum and maximum
                ' size for the thing to update correctly
                '
                ' If we dont have a max, then clear the progress bar out
                If mlMax <= 0 Then
                    ' With no quota there is nothing to measure against, so the usage bar is
                    ' emptied.
                    imgProgress.Width = 0

                    ' Otherwise, test if the mailbox size is >= maximum size
                ElseIf mlMailboxSize >= mlMax Then
                    ' A full quota shows a full-width red bar, and the normal bar is parked at x
                    ' -200 with width 1 so it is out of view.
                    imgProgressRed.SetBounds(9, 321, 279, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)
                    imgProgress.SetBounds(-200, imgProgress.Top, 1, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)


                Else
                    ' The bar scales to the 279-pixel full width; for example, 512 KB of a 1024 KB
                    ' quota gives 139.5, which becomes 140 on conversion to Integer.
                    sProgressWidth = (mlMailboxSize / mlMax) * 279
                    imgProgress.SetBounds(9, 321, sProgressWidth, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)
                    imgProgressRed.SetBounds(-200, imgProgressRed.Top, 1, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)

                End If
            End With
        End Using
    End Sub
    ''' <summary>
    ''' Until the user edits the password, the value loaded from the server passes without checks,
    ''' so an existing password that breaks the current policy does not block other changes. OrElse
    ''' keeps the shared check from running in that case.
    ''' </summary>
    Private Function ValidatePassword(ByVal Password As String) As RestrictedInputTextBox.ValidationResult
        Dim VR As New RestrictedInputTextBox.ValidationResult
        VR.Valid = (PasswordModified = False) OrElse ValidatePassword(Password, msPostoffice, msMailbox, msHost, VR.Message)
        Return VR
    End Function
    ''' <summary>
    ''' Checks run in order and stop at the first failure: not empty, at most 30 characters,
    ''' accepted by Login.IsValidPassword for UTF8, then the password policy when GetAuthPolicy
    ''' returns 1. Message is set only on failure, and policy errors are appended after a line
    ''' break.
    ''' </summary>
    Public Shared Function ValidatePassword(ByVal Password As String, ByVal Postoffice As String, ByVal Mailbox As String, ByVal HostAddress As String, ByRef Message As String) As Boolean
        ValidatePassword = True
        If String.IsNullOrEmpty(Password) Then
            ValidatePassword = False
            Message = "Password must be supplied"
        ElseIf Password.Length > 30 Then
            ValidatePassword = False
            Message = "Passwords cannot be longer than 30 characters in length."
        ElseIf Login.IsValidPassword(Password, "UTF8") = False Then
            ValidatePassword = False
            Message = "Passwords cannot contain extended characters."
        ElseIf GetAuthPolicy(HostAddress) = 1 Then
            Dim sPasswordError As String = PasswordPassesPolicy(HostAddress, Password, Postoffice, Mailbox)

            If Not String.IsNullOrEmpty(sPasswordError) Then
                ValidatePassword = False
                Message = "The password you have entered does not meet the policy requirements. Passwords must:" & vbCrLf & sPasswordError
            End If
        End If
    End Function



    ''' <summary>
    ''' And rather than AndAlso makes every validator run and show its error marker even after one
    ''' fails. The password is skipped while hidden by a lockout, and the quota is skipped when no
    ''' limit is set.
    ''' </summary>
    Protected Overrides Function CanApplyChanges() As Boolean
        CanApplyChanges = True
        CanApplyChanges = txtMailbox.Validate(Nothing) And CanApplyChanges
        If txtPassword.Visible Then CanApplyChanges = txtPassword.Validate(Nothing) And CanApplyChanges
        If chkLimited.Checked Then CanApplyChanges = txtMaxSize.Validate(Nothing) And CanApplyChanges

    End Function

    Private Sub txtMailbox_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMailbox.TextChanged
        Dirty = True
        txtPopLogon.Text = txtMailbox.Text & "@" & msPostoffice
    End Sub

    ''' <summary>
    ''' On a parse failure lSize becomes 0; for example, "Unlimited" draws the bar as having no
    ''' limit and the label stays "kilobytes".
    ''' </summary>
    Private Sub txtMaxSize_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxSize.TextChanged
        Dirty = True
        mbDoRefresh = True

        lblQuota.Text = "kilobytes"
        Dim lSize As Long = -1
        If Long.TryParse(txtMaxSize.Text, lSize) Then
            Try
                Dim x As Long
                ' Long multiplication is overflow-checked, so a number above Long.MaxValue / 1024
                ' throws an OverflowException, which is an ArithmeticException.
                x = lSize * 1024
                lblQuota.Text = "kilobytes (" & GetSizeDisplay(x) & ")"
            Catch ex As ArithmeticException
                ' user entered ridiculously high number resulting in an overflow
            End Try
        End If
        ' adjust the quota bar
        UpdateQuotaBar(lSize, mlMailboxSize)

    End Sub

    ''' <summary>
    ''' Text set while the page is initialising is not counted as a user edit, so the loaded
    ''' password skips validation.
    ''' </summary>
    Private Sub txtPassword_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPassword.TextChanged
        Dirty = True
        If Not Initialising Then
            PasswordModified = True
        End If
    End Sub

    ''' <summary>
    ''' Both values are in kilobytes, and the bar is placed at y 332 (321 + 11). With no quota, or
    ''' with a size of -1, the normal bar is full width. A size over the quota shows a full red bar.
    ''' Otherwise the normal bar is proportional; for example, 250 of 1000 gives 69.75, which
    ''' SetBounds takes as 70.
    ''' </summary>
    Private Sub UpdateQuotaBar(ByRef dQuota As Long, ByRef dCurrent As Double)
        Dim dProgress As Double
        Dim iTop As Integer         ' location of progress bar relative to top of property sheet
        ' Get the location relative to the top of the property sheet
        iTop = 321

        iTop = iTop + 11

        If dQuota <= 0 Then
            imgProgress.SetBounds(9, iTop, 279, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)
            imgProgressRed.Width = 0

        ElseIf dCurrent = -1 Then
            imgProgressRed.Width = 0
            imgProgress.SetBounds(9, iTop, 279, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)
        ElseIf dCurrent > dQuota Then
            imgProgressRed.SetBounds(9, iTop, 279, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)
            imgProgress.Width = 0
            imgProgress.BringToFront()

        Else
            If dQuota <= 0 Then
                imgProgress.Width = 0
                imgProgressRed.Width = 0
            Else
                dProgress = (dCurrent / dQuota) * 279
                imgProgress.SetBounds(9, iTop, dProgress, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)
                imgProgressRed.SetBounds(-200, imgProgressRed.Top, 1, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)
            End If
        End If


    End Sub


    ''' <summary>
    ''' Also handles the must-change-password box, since both changes only need the page marked
    ''' dirty.
    ''' </summary>
    Private Sub chkPriority_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPriority.CheckedChanged, chkMustChangePassword.CheckedChanged
        Dirty = True
    End Sub

    Private Sub chkDisabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDisabled.CheckedChanged
    End Sub


    Private Sub chkLimited_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLimited.CheckedChanged

    End Sub


    Private Sub ppgMailbox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Each tick subtracts the interval in seconds. Above 60 s the label shows minutes rounded by
    ''' CInt; for example, 150 s shows "2 mins". At 0 or below, CheckLockout asks the server again,
    ''' which either restarts the countdown or stops it and shows the password. Exceptions are
    ''' swallowed so a tick never raises.
    ''' </summary>
    Private Sub tmrUnlock_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUnlock.Tick
        Try
            LockOutStartTime = LockOutStartTime - (tmrUnlock.Interval / 1000)
            If LockOutStartTime > 60 Then
                lblMailboxLocked.Text = "Mailbox locked for next " & CStr(CInt(LockOutStartTime / 60)) & " mins"
            Else
                If LockOutStartTime <= 0 Then
                    Me.CheckLockout()
                Else
                    lblMailboxLocked.Text = "Mailbox locked for next " & CStr(LockOutStartTime) & " secs"
                End If
            End If


        Catch ex As Exception

        End Try

    End Sub

#Region "ACCOUNT CREATION"
    ''' <summary>
    ''' Saves in three steps: the priority option, then the mailbox record, then the login. Each
    ''' later step runs even if the mailbox read failed. A login read failure or an active lockout
    ''' shows a message and returns early, so mailbox changes are kept but the password, enabled
    ''' flag and rights are not.
    ''' </summary>
    Public Shared Function EditMailbox(ByVal Host As String, _
                                       ByVal PostOffice As String, _
                                       ByVal Mailbox As String, _
                                       ByVal Enabled As Boolean, _
                                       ByVal Quota As Long, _
                                       ByVal LogonUserName As String, _
                                       ByVal LogonEnabled As Boolean, _
                                       ByVal LogonPassword As String, _
                                       ByVal LogonType As String, Optional ByVal Priority As Boolean = False) As CylaTia.Administration.Mailbox
        Dim bResult As Boolean
        Dim lCylaTiad As Integer


        'Update the system option for the message priority if version is greater than 5
        If GetMMCProductVersion("") > 5 Then
            SystemOption.SetSystemOption(2, String.Format("{0}/{1}", PostOffice, Mailbox), "Priority", IIf(Priority, "1", "0"), Host)
        End If

        ' Update the mailbox
        Using objMailbox As New CylaTia.Administration.Mailbox
            With objMailbox
                bResult = False

                .Host = Host
                .SetHost()
                .Postoffice = PostOffice
                .MailboxName = Mailbox
                .Limit = -1
                .RedirectAddress = ""
                .RedirectStatus = -1
                .Size = -1


                ' GetMailbox returning 0 means the read failed, and the mailbox edit is then
                ' skipped.
                bResult = Not (.GetMailbox() = 0)
                ' lCylaTiad carries the mailbox enabled flag here and is reused for the login
                ' enabled flag below.
                lCylaTiad = IIf(Enabled, 1, 0)
                If bResult Then
                    With objMailbox
                        .Host = Host
                        .SetHost()
                        ' The redirect settings and size just read are passed back unchanged, so
                        ' only the status and quota change.
                        .EditMailbox(PostOffice, Mailbox, .RedirectAddress, .RedirectStatus, lCylaTiad, Quota, .Size)
                    End With

                End If
            End With

            Using objLogin As New CylaTia.Administration.Login

                With objLogin
                    .Host = Host
                    .SetHost()
                    ' Account is set to the postoffice and passed again to EditLogin, which ties
                    ' the login to that postoffice.
                    .Account = PostOffice
                    .Description = ""
                    .Password = ""
                    .Rights = ""
                    .Status = -1
                    .UserName = LogonUserName

                    lCylaTiad = IIf(LogonEnabled, 1, 0)


                    If .GetLogin() = 0 Then
                        MessageBox.Show("Failed to get authentication details from configuration to update. Password could not be updated.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return objMailbox
                    End If

                    'Has this mailbox been locked out?
                    Dim lockout As Integer = CylaTia.Administration.Mailbox.MailboxIsLocked(Host, PostOffice, Mailbox, "Auth-Failure")
                    If lockout > 0 Then
                        MessageBox.Show("This mailbox is currently locked out. Password changes will not be saved.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return objMailbox
                    End If

                    ' The description, attempt counters and last-login values come from the record
                    ' just read, so they are kept.
                    Dim iResult As Integer = .EditLogin(LogonUserName, lCylaTiad, LogonPassword, PostOffice, .Description, .LoginAttempts, .LastAttempt, .LastSuccessfulLogin, LogonType)

                    If iResult = 0 Then
                        MessageBox.Show("Failed to add the username/password combination to the configuration.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return objMailbox
                    End If
                End With
            End Using

            Return objMailbox
        End Using
    End Function
    ''' <summary>
    ''' On a local host, an existing folder whose inbox holds files is treated as orphaned, and the
    ''' recover dialog decides: 1 keeps the files, 2 deletes the whole folder tree, 3 aborts with
    ''' Nothing. The postoffice mailbox.sys is then copied as this mailbox's .sys file when present,
    ''' and the account is provisioned. EditMailbox finally applies the enabled flags, priority,
    ''' password and rights. Any exception returns Nothing, which ApplyChanges treats as failure.
    ''' </summary>
    Public Shared Function CreateNewMailbox(ByVal Host As String, ByVal PostOffice As String, ByVal Mailbox As String, ByVal Enabled As Boolean, ByVal Quota As Long, ByVal LogonUserName As String, ByVal LogonEnabled As Boolean, ByVal LogonPassword As String, ByVal LogonType As String, Optional ByVal Priority As Boolean = False) As CylaTia.Administration.Mailbox
        If Not IsRemote(Host) Then
            Dim sDir As String
            Dim fsDirectory As IO.DirectoryInfo

            Dim sDirectoryInbox As String
            Dim soDirectoryInbox As IO.DirectoryInfo
            Dim bFilesExist As Boolean

            sDir = GetMailRoot(gHost) & "\" & PostOffice & "\MAILROOT\" & Mailbox
            fsDirectory = New IO.DirectoryInfo(sDir)

            If fsDirectory.Exists Then
                sDirectoryInbox = sDir & "\inbox"
                soDirectoryInbox = New io.DirectoryInfo(sDirectoryInbox)
                Dim oInboxFiles As IO.FileInfo()
                bFilesExist = False

                If soDirectoryInbox.Exists Then
                    oInboxFiles = soDirectoryInbox.GetFiles
                    bFilesExist = oInboxFiles.Length > 0
                End If
                If bFilesExist Then
                    Select Case frmRecoverOrphan.DoRecover(PostOffice, Mailbox)
                        Case 1
                            ' we proceed
                        Case 2
                            Try
                                ' Delete(True) removes the mailbox folder with all subfolders and
                                ' messages. A failure is reported and creation still continues.
                                fsDirectory.Delete(True)
                            Catch ex As Exception
                                MessageBox.Show("Error trying to delete the messages: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End Try

                        Case 3
                            ' user chose to do nothing
                            Return Nothing

                    End Select
                End If

            End If
        End If

        Dim oProvision As CylaTia.Provision.ProvisionCylaTia

        oProvision = New CylaTia.Provision.ProvisionCylaTia()
        oProvision.Host = Host

        Try

            Dim sFile As String

            If Not IsRemote(gHost) Then
                sFile = GetMailConfigDirectory(gHost) & "\postoffices\" & PostOffice & "\mailbox.sys"
                Dim fsMailboxSys As IO.FileInfo = New IO.FileInfo(sFile)

                If fsMailboxSys.Exists Then
                    Try
                        ' Copy errors are ignored, for example when the target file already
                        ' exists, and provisioning goes ahead.
                        fsMailboxSys.CopyTo(GetMailConfigDirectory(gHost) & "\postoffices\" & PostOffice & "\mailboxes\" & Mailbox & ".sys")
                    Catch ex As Exception
                    End Try

                End If

            End If

            If modLicense.IsEnterpriseInstalled("") Then
                ' Split on spaces turns the name into an array, so a name without spaces gives one
                ' element. Directory entries are created only on Enterprise, and only when the
                ' host setting is 1.
                oProvision.CreateMailboxes(Nothing, Split(Mailbox, " "), LogonPassword, LogonType, Quota, PostOffice, (GetCreateDomainEmails(gHost) = 1), (GetDirectoryEntryCreation(Host) = 1))
            Else
                oProvision.CreateMailboxes(Nothing, Split(Mailbox, " "), LogonPassword, LogonType, Quota, PostOffice, (GetCreateDomainEmails(gHost) = 1), False)
            End If

            CylaTia.Provision.ProvisionCylaTia.SetDefaultAndReturnAddress(PostOffice, Mailbox, Host)

            Return EditMailbox(Host, PostOffice, Mailbox, Enabled, Quota, LogonUserName, LogonEnabled, LogonPassword, LogonType, Priority)
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' The quota is -1 when no limit is ticked; text that does not parse throws a FormatException,
    ''' which the Catch turns into Success = False plus a report. Create or edit runs first, then
    ''' the must-change-password setting is written under the final name, then the bar and the
    ''' parent view are refreshed.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        Try

            msMailbox = txtMailbox.Text

            Dim lMaxSize As Long = 0
            If chkLimited.Checked = False Then
                lMaxSize = -1
            Else
                If Not Long.TryParse(txtMaxSize.Text, lMaxSize) Then
                    Throw New FormatException("Invalid mailbox quota limit value.")
                End If
            End If

            If mbNew = True Then
                Dim newMailbox As Mailbox
                newMailbox = CreateNewMailbox(msHost, msPostoffice, msMailbox, Not chkDisabledMailbox.Checked, lMaxSize, txtPopLogon.Text, Not chkDisabled.Checked, txtPassword.Text, cboType.Text, chkPriority.Checked)
                If newMailbox Is Nothing Then
                    ' Success is only ever cleared, never set to True.
                    Success = False
                End If

            Else
                EditMailbox(msHost, msPostoffice, msMailbox, Not chkDisabledMailbox.Checked, lMaxSize, txtPopLogon.Text, Not chkDisabled.Checked, txtPassword.Text, cboType.Text, chkPriority.Checked)

            End If

            ' write the must-change-password setting
            arrParams("Mailbox") = msMailbox
            ' For a new mailbox Initialise stored an empty name, so the key was updated just above
            ' to point at the account that now exists.
            SettingControls.WriteCheckbox(chkMustChangePassword, "mailboxMustChangePassword", arrParams)

            ' Update the quota bar
            mlMax = lMaxSize
            If Not IsRemote(msHost) Then UpdateQuotaBar(mlMax, mlMailboxSize)

            If mbNew Then
                ' After the first save the page switches to edit mode, so a second apply edits
                ' instead of creating again, and the parent view is refreshed to list the new
                ' mailbox.
                mbNew = False
                mbDoRefresh = True
            End If
            If mbDoRefresh Then
                mbDoRefresh = False
                RefreshSubject()
            End If

        Catch ex As Exception
            Success = False
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)

        End Try
    End Sub


#End Region


End Class
