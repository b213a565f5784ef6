' Property page that edits one mailbox's autoresponder, its delivery event program and, on
' products above version 8, the time window the autoresponder is limited to. Initialise reads the
' mailbox, postoffice and host from its data dictionary into fields that ApplyChanges later
' reuses. It loads the text from a mailbox file, whether the autoresponder is on from another
' file's existence, and the remaining settings as scope 2 options keyed by "postoffice/mailbox".
' CanApplyChanges checks the program path, and ApplyChanges writes everything back. The change
' handlers mark the page dirty and keep control enablement in step with the check boxes.
Imports CylaTia.Administration
Friend Class ppgMailboxAutoresponder
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Runs alongside chkAutoRespond_CheckedChanged on the same toggle: this handler enables the
    ''' subject and message boxes, and the other enables the time controls.
    ''' </summary>
    Private Sub chkAutoRespond_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoRespond.CheckStateChanged
        Me.Dirty = True

        If Me.chkAutoRespond.CheckState = CheckState.Checked Then
            Me.txtMessage.Enabled = True
            Me.txtSubject.Enabled = True
        Else
            Me.txtMessage.Enabled = False
            Me.txtSubject.Enabled = False
        End If

    End Sub

    Private Sub chkPickup_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPickup.CheckStateChanged
        Dirty = True
        ' Both the path box and its browse button follow the check box, so the path can only be
        ' edited while the delivery event is on.
        Me.txtProgram.Enabled = Me.chkPickup.Checked
        Me.cmdBrowse.Enabled = Me.chkPickup.Checked
    End Sub

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        ' Dirty is set only when a file is chosen, so cancelling the dialog leaves the page
        ' unchanged.
        Dim odlg As New OpenFileDialog
        If odlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtProgram.Text = odlg.FileName
            Dirty = True
        End If
    End Sub

    ''' <summary>
    ''' These three fields are set in Initialise and reused by ApplyChanges, so Initialise must run
    ''' first.
    ''' </summary>
    Private msMailbox As String
    Private msPostoffice As String
    Private msHost As String

    Protected Overloads Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        msMailbox = Data("mailbox")
        msPostoffice = Data("postoffice")
        msHost = Data("host")

        Dim vsFile As String
        Dim vsMessage As String = String.Empty
        Dim vsSubject As String = String.Empty

        ' Lower-casing first means "Postmaster" or "POSTMASTER" also match, and such a mailbox
        ' sees the disallowed frame instead of the autoresponder controls.
        Dim isPostmaster As Boolean = (msMailbox.ToLower = "postmaster")

        AutoresponderDisallowedFrame.Visible = isPostmaster
        AutoresponderFrame.Visible = Not isPostmaster

        ' With this restriction, an empty program path fails validation; CanApplyChanges only
        ' checks it while the delivery event is on.
        txtProgram.ApplyCommonRestrictionSettings(RestrictedInputTextBox.CommonRestriction.NonEmpty, ErrorProvider)

        ' The subject and message come from AUTORESPOND.CF_ in the mailbox folder under the
        ' postoffice's MAILROOT, and they are loaded whether or not the autoresponder is on.
        vsFile = modConfig.GetMailRoot(gHost) & "\" & msPostoffice & "\MAILROOT\" & msMailbox & "\AUTORESPOND.CF_"

        modMain.GetAutoresponderText(vsFile, vsSubject, vsMessage)

        txtSubject.Text = vsSubject
        txtMessage.Text = vsMessage

        ' Whether the autoresponder is on is not read from content but from whether
        ' AUTORESPOND.CFG exists beside the .CF_ file.
        vsFile = modConfig.GetMailRoot(gHost) & "\" & msPostoffice & "\MAILROOT\" & msMailbox & "\AUTORESPOND.CFG"

        chkAutoRespond.Checked = System.IO.File.Exists(vsFile)

        ' Set directly here as well as in the check handlers, because those handlers only fire if
        ' the assignment above actually changed the check state.
        txtMessage.Enabled = chkAutoRespond.Checked
        txtSubject.Enabled = chkAutoRespond.Checked
        Using lsSystemOption As New SystemOption
            With lsSystemOption
                .Host = msHost
                .SetHost()
                .Scope = 2
                .Query = msPostoffice & "/" & msMailbox
                .ValueName = "MailBox-DropEventStatus"
                .GetOption()
                ' Only the exact string "1" counts as on; an empty or any other value leaves the
                ' delivery event off.
                chkPickup.Checked = (.Value = "1")
                txtProgram.Enabled = chkPickup.Checked
                cmdBrowse.Enabled = chkPickup.Checked
                .Scope = 2
                .Query = msPostoffice & "/" & msMailbox
                .ValueName = "MailBox-DropEvent"
                .GetOption()
                txtProgram.Text = .Value
            End With


            ' Later versions support restricting the autoresponder to a time range.
            If GetMMCProductVersion("") > 8 Then
                ' On newer products the delivery event frame moves down and the autoresponder
                ' frame grows to make room for the time controls; the else branch restores the
                ' smaller layout.
                frDeliveryEvent.Top = 342
                AutoresponderFrame.Height = 307
                With lsSystemOption
                    .Host = msHost
                    .SetHost()
                    .Scope = 2
                    .Query = msPostoffice & "/" & msMailbox
                    .ValueName = "AutoResponderRestrictionState"
                    .GetOption()

                    ' Setting chkTime fires its handler, which enables the pickers from chkTime
                    ' alone; the block below then applies the stricter rule that the autoresponder
                    ' must be on as well.
                    chkTime.Checked = (.Value = "1")
                    If chkTime.Checked And chkAutoRespond.Checked Then
                        dStartDate.Enabled = True
                        dStartTime.Enabled = True
                        dEndDate.Enabled = True
                        dEndTime.Enabled = True
                    Else
                        dStartDate.Enabled = False
                        dStartTime.Enabled = False
                        dEndDate.Enabled = False
                        dEndTime.Enabled = False
                    End If

                    .Scope = 2
                    .Query = msPostoffice & "/" & msMailbox
                    .ValueName = "AutoResponderStartTime"
                    .GetOption()
                    ' An empty stored value or one that VCalDateToVBDate cannot convert both fall
                    ' back to the current time, so the pickers always hold a valid value. The same
                    ' value fills the date and the time picker.
                    Try
                        If .Value.Length > 0 Then
                            dStartDate.Value = VCalDateToVBDate(.Value)
                            dStartTime.Value = VCalDateToVBDate(.Value)
                        Else
                            dStartDate.Value = Now
                            dStartTime.Value = Now
                        End If
                    Catch ex As Exception
                        ' Set it to something that is valid, if we error
                        dStartDate.Value = Now
                        dStartTime.Value = Now
                    End Try

                    .Scope = 2
                    .Query = msPostoffice & "/" & msMailbox
                    .ValueName = "AutoResponderFinishTime"
                    .GetOption()

                    ' Same fallback as the start time: a missing or unreadable finish time becomes
                    ' now.
                    Try
                        If .Value.Length > 0 Then
                            dEndDate.Value = VCalDateToVBDate(.Value)
                            dEndTime.Value = VCalDateToVBDate(.Value)
                        Else
                            dEndDate.Value = Now
                            dEndTime.Value = Now
                        End If
                    Catch ex As Exception
                        ' Set it to something that is valid, if we error
                        dEndDate.Value = Now
                        dEndTime.Value = Now
                    End Try

                End With
            Else
                frDeliveryEvent.Top = 256
                AutoresponderFrame.Height = 234
            End If
        End Using
    End Sub

    Protected Overloads Overrides Function CanApplyChanges() As Boolean
        Dim canApply As Boolean = True

        ' Validation only applies while the delivery event is enabled, so a blank path with the
        ' box unchecked still allows apply.
        If chkPickup.Checked Then
            ' The non-short-circuit And means Validate always runs here, and canApply stays false
            ' once any check has failed.
            canApply = txtProgram.Validate(Nothing) And canApply
        End If

        Return canApply
    End Function

    Protected Overloads Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            Dim lsResult As Integer

            ' Becomes 1 or 0 and is passed to UpdateAutoresponder as the on/off state.
            lsResult = IIf(chkAutoRespond.Checked, 1, 0)

            ' Mixes Integer and Boolean: Not of a True comparison is False (0), Not of a False one
            ' is True (-1). Checked gives 1; if the connector reports 0, 1 And -1 = 1 and the
            ' warning shows. It only warns; the save still goes ahead.
            If ((lsResult And (Not (GetAutoRespondersEnabled(msHost) = 1))) <> 0) Then
                MessageBox.Show("Warning: Enabling an autoresponder for this mailbox will currently have no effect because autoresponder are disabled on the Postoffice Connector.", "Autoresponders Disabled", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            modMain.UpdateAutoresponder(msPostoffice, msMailbox, msHost, txtSubject.Text, txtMessage.Text, lsResult)
            Using lsSystemOption As New SystemOption

                With lsSystemOption
                    .Host = msHost
                    .SetHost()
                    .Scope = 2
                    .Query = msPostoffice & "/" & msMailbox
                    .ValueName = "MailBox-DropEventStatus"
                    ' The status is written in both states, but the program path below is only
                    ' written while the event is on, so turning it off keeps the last stored path.
                    .Value = IIf(chkPickup.Checked, "1", "0")
                    .SetOption()

                    If chkPickup.Checked Then
                        .Scope = 2
                        .Query = msPostoffice & "/" & msMailbox
                        .ValueName = "MailBox-DropEvent"
                        .Value = txtProgram.Text
                        .SetOption()
                    End If


                    ' Must match the version test in Initialise; on version 8 or lower the time
                    ' window options are neither read nor written.
                    If GetMMCProductVersion("") > 8 Then
                        .Scope = 2
                        .Query = msPostoffice & "/" & msMailbox
                        .ValueName = "AutoResponderRestrictionState"
                        .Value = IIf(chkTime.Checked, "1", "0")
                        .SetOption()

                        If chkTime.Checked Then
                            Dim vStartDate As Date
                            Dim vEndDate As Date
                            ' The date comes from the date picker and the time from the time
                            ' picker, joined as yyyyMMddTHHmmss, the same layout Initialise parses
                            ' back.
                            Dim startStr As String = (dStartDate.Value.ToString("yyyyMMdd") + "T" + dStartTime.Value.ToString("HHmmss"))
                            Dim endStr As String = (dEndDate.Value.ToString("yyyyMMdd") + "T" + dEndTime.Value.ToString("HHmmss"))

                            vStartDate = VCalDateToVBDate(startStr)
                            vEndDate = VCalDateToVBDate(endStr)

                            ' An end 30 minutes before the start gives -30 and is rejected, while
                            ' equal start and end gives 0 and passes. Options already written
                            ' above, such as the delivery event and restriction state, stay saved
                            ' when this returns early.
                            If (DateDiff(DateInterval.Minute, vStartDate, vEndDate) < 0) Then
                                MsgBox("The end date for the autoresponder has to be after the start date.", MsgBoxStyle.OkOnly, "Warning")
                                Success = False
                                Exit Sub
                            End If

                        End If


                        ' The start and finish times are saved even when the time restriction is
                        ' off, so the window is kept for the next time it is enabled.
                        .Scope = 2
                        .Query = msPostoffice & "/" & msMailbox
                        .ValueName = "AutoResponderStartTime"
                        .Value = dStartDate.Value.ToString("yyyyMMdd") + "T" + dStartTime.Value.ToString("HHmmss")
                        .SetOption()

                        .Scope = 2
                        .Query = msPostoffice & "/" & msMailbox
                        .ValueName = "AutoResponderFinishTime"
                        .Value = dEndDate.Value.ToString("yyyyMMdd") + "T" + dEndTime.Value.ToString("HHmmss")
                        .SetOption()
                    End If

                End With
            End Using
        Catch ex As Exception
            ' Any failure while saving marks the apply as unsuccessful and is passed to the
            ' snap-in's exception report rather than raised.
            Success = False
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Each edit handler below only marks the page dirty so the host knows there are changes to
    ''' apply.
    ''' </summary>
    Private Sub txtMessage_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMessage.TextChanged
        Dirty = True
    End Sub


    Private Sub txtProgram_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProgram.TextChanged
        Me.Dirty = True
    End Sub

    Private Sub txtSubject_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSubject.TextChanged
        Dirty = True
    End Sub

    Private Sub ppgMailboxAutoresponder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Fires alongside chkAutoRespond_CheckStateChanged. Turning the autoresponder off disables the
    ''' time check box and all four pickers; turning it on re-enables the pickers only when chkTime
    ''' is checked.
    ''' </summary>
    Private Sub chkAutoRespond_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoRespond.CheckedChanged
        Dirty = True

        If chkAutoRespond.Checked Then
            chkTime.Enabled = True
            If chkTime.Checked Then
                dStartDate.Enabled = True
                dStartTime.Enabled = True
                dEndDate.Enabled = True
                dEndTime.Enabled = True
            Else
                dStartDate.Enabled = False
                dStartTime.Enabled = False
                dEndDate.Enabled = False
                dEndTime.Enabled = False
            End If
        Else
            dStartDate.Enabled = False
            dStartTime.Enabled = False
            dEndDate.Enabled = False
            dEndTime.Enabled = False
            chkTime.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Only chkTime is tested here; while the autoresponder is off chkTime itself is disabled, so
    ''' this cannot be toggled by the user in that state.
    ''' </summary>
    Private Sub chkTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTime.CheckedChanged
        Dirty = True

        If chkTime.Checked Then
            dStartDate.Enabled = True
            dStartTime.Enabled = True
            dEndDate.Enabled = True
            dEndTime.Enabled = True
        Else
            dStartDate.Enabled = False
            dStartTime.Enabled = False
            dEndDate.Enabled = False
            dEndTime.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Dirty is set for date and time changes as well, so moving a picker alone enables apply.
    ''' </summary>
    Private Sub dStartDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dStartDate.ValueChanged
        Dirty = True
    End Sub

    Private Sub dEndDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dEndDate.ValueChanged
        Dirty = True
    End Sub

    Private Sub dStartTime_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dStartTime.ValueChanged
        Dirty = True
    End Sub

    Private Sub dEndTime_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dEndTime.ValueChanged
        Dirty = True
    End Sub
End Class
