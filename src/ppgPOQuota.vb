' A property page for one postoffice's quota: it loads the quota settings and current usage, lets
' the user edit them, and saves them back. Initialise takes the host and postoffice names from its
' data dictionary, and every later option read or write uses them. The maximum-size box and the
' usage figure in mlMailboxSize together drive the progress bar. Each edit sets Dirty. The page's
' base class is expected to call CanApplyChanges before ApplyChanges writes the options.
Imports CylaTia.Administration
Public Class ppgPOQuota

    Private m_Index As Short
    Private mbChange As Boolean
    ''' <summary>
    ''' Set once in Initialise. Every Mailbox and SystemOption call on this page uses this host and
    ''' the postoffice below.
    ''' </summary>
    Private msHost As String
    Private msPostoffice As String
    ''' <summary>
    ''' Postoffice usage in MB, as last read by GetUsageAndUpdateDisplay. It stays 0 until a stored
    ''' value is read, and an unparsable value also leaves it at 0.
    ''' </summary>
    Private mlMailboxSize As Double

    Private Declare Function ProcessPostofficeQuota Lib "MEAISP.dll" (ByVal Postoffice As String, ByVal Flags As Short) As Short

    ''' <summary>
    ''' Only the quota check box enables the size box, the mailbox choice and the recalculation
    ''' button.
    ''' </summary>
    Private Sub EnableControls()
        txtMaxSize.Enabled = chkQuotaEnabled.Checked
        cboQuotaChoice.Enabled = chkQuotaEnabled.Checked
        CalculateUsageButton.Enabled = chkQuotaEnabled.Checked
    End Sub
    Private Sub CalculateUsageButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CalculateUsageButton.Click
        ' The native call's return value is ignored. Afterwards the usage option is read again, so
        ' the label and bar show whatever value is now stored.
        If MessageBox.Show("This may take a long time for a large postoffice. Do you wish to do this now?", "Calculate Postoffice Usage", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ProcessPostofficeQuota(msPostoffice, 0)
            GetUsageAndUpdateDisplay()
        End If
    End Sub
    Private Sub cboQuotaChoice_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboQuotaChoice.SelectedIndexChanged

        Me.Dirty = True

    End Sub

    Private Sub chkQuotaEnabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkQuotaEnabled.CheckStateChanged
        Me.Dirty = True
        EnableControls()
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        Dim lLength As Integer

        msHost = CStr(Data("host"))
        msPostoffice = CStr(Data("postoffice"))

        txtMaxSize.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.PositiveInteger, ErrorProvider)

        Using oCtx As New Mailbox
            With oCtx
                .Host = msHost
                .SetHost()
                .Postoffice = msPostoffice
                .MailboxName = ""
                .Limit = -1
                .RedirectAddress = ""
                .RedirectStatus = -1
                .Size = -2
            End With

            ' Measures the postoffice first, so the mailbox list is filled only for small
            ' postoffices. For larger ones the combo stays empty and the user must type a name,
            ' which CanApplyChanges then checks with MailboxExists.
            lLength = oCtx.GetLength

            ' Retrieve list of mailboxes available ..if the postoffice
            ' has at most 500 mailboxes.
            ' ----------------------------------------------------------
            If lLength < 501 Then

                With oCtx
                    .Host = msHost
                    .SetHost()
                    .Postoffice = msPostoffice
                    .MailboxName = ""
                    .Limit = -1
                    .RedirectAddress = ""
                    .RedirectStatus = -1
                    .Size = -4

                    ' Before each FindNextMailbox call, the query fields are set back to the same
                    ' values used before FindFirstMailbox.
                    If .FindFirstMailbox = 1 Then
                        Do
                            cboQuotaChoice.Items.Add(.MailboxName)

                            .Postoffice = msPostoffice
                            .MailboxName = ""
                            .Limit = -1
                            .RedirectAddress = ""
                            .RedirectStatus = -1
                            .Size = -4
                        Loop While .FindNextMailbox = 1
                    End If
                End With

            End If
        End Using

        Dim oCfg As New SystemOption

        Try
            With oCfg
                .Host = msHost
                .SetHost()
                .Scope = 1
                .Query = msPostoffice

                .ValueName = "Postoffice-Quota-Limit-Enabled"
                If .GetOption = 1 Then
                    chkQuotaEnabled.Checked = (.Value = "1")
                End If

                .ValueName = "Postoffice-Quota-LimitMB"
                ' A missing option keeps the default of 100, but an option that is present and not
                ' a number gives 0.
                Dim size As Integer = 100
                If .GetOption() = 1 AndAlso Not Integer.TryParse(.Value, size) Then size = 0

                .ValueName = "Postoffice-Quota-Notification-Threshold"
                Dim threshold As Integer = 90
                If .GetOption() = 1 AndAlso Not Integer.TryParse(.Value, threshold) Then threshold = 0

                ' The threshold / 100 division is floating-point, and the result is rounded into
                ' an Integer. For example, size 15 and threshold 90 give 13.5, which rounds to 14.
                ' ApplyChanges always stores a threshold of 100, so a value saved by this page
                ' loads back unchanged.
                Dim percentageSize As Integer = size * (threshold / 100)

                ' Assigning the text raises TextChanged if the value differs, so RefreshQuotaBar
                ' runs here. It uses mlMailboxSize before GetUsageAndUpdateDisplay below has read
                ' the stored usage.
                txtMaxSize.Text = percentageSize

                .ValueName = "Postoffice-Quota-Notification-Mailbox"
                If .GetOption = 1 Then
                    cboQuotaChoice.Text = .Value
                End If
            End With

        Finally
            oCfg.Dispose()

        End Try

        GetUsageAndUpdateDisplay()
        EnableControls()

    End Sub

    'Get postoffice size and update display accordingly
    '--------------------------------------------------------------------------
    Private Sub GetUsageAndUpdateDisplay()

        Using oCfg As New SystemOption
            With oCfg
                .Host = msHost
                .SetHost()
                .Scope = 1
                .Query = msPostoffice

                .ValueName = "Postoffice-UsageMB"
                ' When the usage option is absent, mlMailboxSize is left unchanged and the bar is
                ' not redrawn.
                If .GetOption = 1 Then
                    If Not Double.TryParse(.Value, mlMailboxSize) Then mlMailboxSize = 0
                    RefreshQuotaBar()
                Else
                    lblSize.Text = "Not calculated"
                End If
            End With
        End Using
    End Sub

    ' Make sure everything is okay (fields contain valid numbers) and ok to apply.
    '--------------------------------------------------------------------------
    Protected Overrides Function CanApplyChanges() As Boolean
        Dim bReturnValue As Boolean = True

        ' Nothing is validated while the quota is disabled, because ApplyChanges then writes only
        ' the enabled flag.
        If chkQuotaEnabled.Checked Then
            If String.IsNullOrEmpty(cboQuotaChoice.Text) Then
                bReturnValue = False
                ErrorProvider.SetError(cboQuotaChoice, "You must select a mailbox to receive notifications.")
                cboQuotaChoice.Focus()
            ElseIf Not Mailbox.MailboxExists(msPostoffice, cboQuotaChoice.Text, "") Then
                bReturnValue = False
                ErrorProvider.SetError(cboQuotaChoice, "You must enter a valid mailbox name.")
                cboQuotaChoice.Focus()
            End If

            ' The non-short-circuit And runs the size box's validation even after a mailbox error,
            ' so both error markers can show at the same time.
            bReturnValue = txtMaxSize.Validate(Nothing) And bReturnValue
        End If

        Return bReturnValue
    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        ' Set relevant config options.
        '--------------------------------------------------------------------------
        Try
            Using oCfg As New SystemOption
                With oCfg
                    .Host = msHost
                    .SetHost()
                    .Scope = 1
                    .Query = msPostoffice

                    .ValueName = "Postoffice-Quota-Limit-Enabled"
                    .Value = IIf(chkQuotaEnabled.Checked, "1", "0")
                    .SetOption()
                End With

                ' Turning the quota off writes only the flag, so the earlier limit, threshold and
                ' mailbox values stay stored.
                If chkQuotaEnabled.Checked Then
                    With oCfg
                        .ValueName = "Postoffice-Quota-LimitMB"
                        .Value = txtMaxSize.Text
                        .SetOption()

                        .ValueName = "Postoffice-Quota-Notification-Threshold"
                        .Value = 100 ' 100% This entry in the DB is obsolete
                        .SetOption()

                        .ValueName = "Postoffice-Quota-Notification-Mailbox"
                        .Value = cboQuotaChoice.Text
                        .SetOption()
                    End With
                End If
            End Using

        Catch oAppEx As Exception
            ' Success is set to False only here; otherwise it keeps the value the caller passed
            ' in.
            BrateTecSnapIn.ReportSnapInException(oAppEx, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub txtMaxSize_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxSize.TextChanged

        Me.Dirty = True

        RefreshQuotaBar()
    End Sub

    ''' <summary>
    ''' Text the size box cannot parse counts as a quota of 0, which empties the bar.
    ''' </summary>
    Private Sub RefreshQuotaBar()
        lblSize.Text = mlMailboxSize & " MB"

        Dim numberVal As Integer = 0
        If Not Integer.TryParse(txtMaxSize.Text, numberVal) Then numberVal = 0

        UpdateQuotaBar(numberVal, mlMailboxSize)

    End Sub
    ''' <summary>
    ''' The full bar is 279 pixels wide. A quota of 0 or less, or a usage of -1, clears both bars.
    ''' Usage above the quota fills the red bar. Otherwise the width is proportional: 45 MB used of
    ''' a 90 MB quota gives 139.5, which rounds to 140 pixels.
    ''' </summary>
    Private Sub UpdateQuotaBar(ByRef dQuota As Integer, ByRef dCurrent As Double)
        If dQuota <= 0 Then
            imgProgressRed.Width = 0
            imgProgress.SetBounds(1, 17, 279, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)
            Return
        End If
        If dCurrent = -1 Then
            imgProgressRed.Width = 0
            imgProgress.SetBounds(1, 17, 279, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)
            Return
        End If

        If dCurrent > dQuota Then
            imgProgressRed.SetBounds(1, 17, 279, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)
            imgProgress.Width = 0
            imgProgress.BringToFront()
        Else
            If dQuota <= 0 Then
                imgProgress.Width = 0
                imgProgressRed.Width = 0
            Else
                Dim lWidth As Double
                lWidth = (dCurrent / dQuota) * 279
                imgProgress.SetBounds(1, 17, lWidth, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)

                ' Hides the red bar by moving it off to the left and narrowing it to 1 pixel.
                imgProgressRed.SetBounds(-200, imgProgressRed.Top, 1, 0, BoundsSpecified.X Or BoundsSpecified.Y Or BoundsSpecified.Width)
            End If
        End If
    End Sub
    Private Sub txtMaxSize_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxSize.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Only allow number keys, enter and backspace to be pressed
        '--------------------------------------------------------------------------
        If ((KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Enter) And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)

        ' Setting Handled stops the rejected key from reaching the text box.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Typing into the combo raises TextUpdate, not SelectedIndexChanged, so this handler is needed
    ''' to mark typed mailbox names as a change.
    ''' </summary>
    Private Sub cboQuotaChoice_TextUpdate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboQuotaChoice.TextUpdate
        Me.Dirty = True
    End Sub
End Class
