' Shows and edits a post office's general settings for one host. Initialise reads each setting
' from modConfig into combo boxes and check boxes, and for most lists the item's position is the
' stored numeric code. ApplyChanges writes the controls back through the matching setters for the
' same host. The change handlers mark the page dirty, and some of them also set a flag that makes
' ApplyChanges warn that the connector service must be restarted. Initialise must run first,
' because it fills the lists and sets the host key that every read and write uses.
Imports CylaTia.Administration

Friend Class ppgPOGeneralv2
    Inherits GenericPropertyPageControl
    ''' <summary>
    ''' Set by change handlers whose settings take effect only after a service restart. It is
    ''' cleared at the end of Initialise and read by ApplyChanges to decide whether to show the
    ''' warning.
    ''' </summary>
    Private mbServiceRestartNeeded As Boolean

    ''' <summary>
    ''' Host key taken from the page data; every modConfig read and write on this page is scoped by
    ''' it.
    ''' </summary>
    Private msHost As String

    Private Sub cboAutoResponderReplyMode_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboAutoResponderReplyMode.SelectedIndexChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    ''' <summary>
    ''' NDR and quota choice changes only mark the page dirty and never request the restart warning.
    ''' </summary>
    Private Sub cboNDR_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboNDR.SelectedIndexChanged
        Me.Dirty = True
    End Sub

    Private Sub cboQuotaChoice_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboQuotaChoice.SelectedIndexChanged
        Me.Dirty = True
    End Sub

    Private Sub cboQuotaEnumerationMode_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboQuotaEnumerationMode.SelectedIndexChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub cboQuotaNotification_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboQuotaNotification.SelectedIndexChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub cboRedirection_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboRedirection.SelectedIndexChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub chkAutoresponders_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoresponders.CheckStateChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
        ' The reply mode list follows the checkbox, and ApplyChanges saves the reply mode only
        ' while the checkbox is checked.
        cboAutoResponderReplyMode.Enabled = chkAutoresponders.Checked
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))

        msHost = Data("host")

        ' Items are added in stored-code order. For notification, enumeration, reply mode and NDR,
        ' the selected index is the value saved, so reordering these lines changes what is stored.
        cboQuotaChoice.Items.Add("Send incoming email to the Postmaster mailbox")
        cboQuotaChoice.Items.Add("Send notifications only")
        cboQuotaNotification.Items.Add("No notifications")
        cboQuotaNotification.Items.Add("Notify mailbox and sender")
        cboQuotaNotification.Items.Add("Notify sender only")
        cboQuotaNotification.Items.Add("Notify mailbox only")
        cboQuotaEnumerationMode.Items.Add("Only Inbox counts towards quota")
        cboQuotaEnumerationMode.Items.Add("All users mail folders count towards quota")
        cboAutoResponderReplyMode.Items.Add("Always respond to the sender")
        cboAutoResponderReplyMode.Items.Add("Send one response per sender per day")
        cboNDR.Items.Add("Generate NDRs")
        cboNDR.Items.Add("Do not generate NDRs")
        cboNDR.Items.Add("Use SMTP options to determine")
        cboRedirection.Items.Add("Normal redirection")
        cboRedirection.Items.Add("Remail from mailbox address")
        cboRedirection.Items.Add("Disable all redirections")
        ' This fourth item is added only when the reported product version is at least 3. It must
        ' stay at index 3 to match the AttachmentMode mapping in both methods.
        If CylaTia.Administration.modConfig.GetProductVersion("") >= 3 Then
            cboRedirection.Items.Add("Redirect as an attachment")
        End If

        chkAutoresponders.Checked = modConfig.GetAutoRespondersEnabled(msHost) = 1
        cboAutoResponderReplyMode.Enabled = chkAutoresponders.Checked

        ' A stored 1 selects index 0 (Postmaster mailbox); any other value, such as 0, selects
        ' index 1.
        cboQuotaChoice.SelectedIndex = IIf(modConfig.GetQuotaExceededChoice(msHost) = 1, 0, 1)

        Dim liValue As Integer

        ' Out-of-range values are ignored and leave the list without a selection. For example, a
        ' stored 4 here is rejected because the list holds only four items (indices 0 to 3).
        liValue = modConfig.GetQuotaNotification(msHost)
        If liValue >= 0 And liValue < cboQuotaNotification.Items.Count Then
            cboQuotaNotification.SelectedIndex = liValue
        End If

        liValue = modConfig.GetQuotaEnumerationMode(msHost)
        If liValue >= 0 And liValue < cboQuotaEnumerationMode.Items.Count Then
            cboQuotaEnumerationMode.SelectedIndex = liValue
        End If

        liValue = modConfig.GetAutoresponderReplyMode(msHost)
        If liValue >= 0 And liValue < cboAutoResponderReplyMode.Items.Count Then
            cboAutoResponderReplyMode.SelectedIndex = liValue
        End If

        liValue = modConfig.GetNDR(msHost)
        If liValue >= 0 And liValue < cboNDR.Items.Count Then
            cboNDR.SelectedIndex = liValue
        End If

        ' A nonzero redirection-enabled flag is shown as index 2. Only when the flag is 0 does the
        ' handling value choose index 0, 1 or 3, and any other handling value leaves nothing
        ' selected.
        If modConfig.GetPostOfficeRedirectionEnabled(msHost) = 0 Then

            Select Case modConfig.GetRedirectionHandling(msHost)
                Case CylaTia.Administration.modConfig.RedirectionHandling.VERP
                    cboRedirection.SelectedIndex = 0
                Case CylaTia.Administration.modConfig.RedirectionHandling.MailboxAddressForRedirect
                    cboRedirection.SelectedIndex = 1
                Case CylaTia.Administration.modConfig.RedirectionHandling.AttachmentMode
                    cboRedirection.SelectedIndex = 3
            End Select
        Else

            cboRedirection.SelectedIndex = 2

        End If

        ' From version 9 the delivery-event checkbox is shown and the frame is made taller to fit
        ' it. Its visibility also decides whether ApplyChanges saves it.
        If CylaTia.Administration.modConfig.GetProductVersion("") >= 9 Then

            frGeneral.Height = 158
            chkDeliveryEventAlways.Visible = True

            If modConfig.GetDeliveryEventAlwaysEnabled(msHost) = 1 Then
                chkDeliveryEventAlways.Checked = True
            Else
                chkDeliveryEventAlways.Checked = False
            End If

        Else
            frGeneral.Height = 128
            chkDeliveryEventAlways.Visible = False
        End If
        ' Setting SelectedIndex and Checked above fires the change handlers, which set this flag.
        ' It is cleared here so that loading alone does not trigger the restart warning.
        mbServiceRestartNeeded = False

    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        Try

            ' Inverse of the load mapping: index 0 writes 1 and index 1 writes 0.
            modConfig.SetQuotaExceededChoice(IIf(cboQuotaChoice.SelectedIndex = 0, 1, 0), msHost)
            modConfig.SetQuotaNotification(cboQuotaNotification.SelectedIndex, msHost)
            modConfig.SetQuotaEnumerationMode(cboQuotaEnumerationMode.SelectedIndex, msHost)
            modConfig.SetNDR(cboNDR.SelectedIndex, msHost)
            ' Index 2 writes flag 1 and no handling value, so the previously stored handling is
            ' kept. Indices 0, 1 and 3 write flag 0 followed by their handling mode.
            modConfig.SetPostOfficeRedirectionEnabled(IIf(cboRedirection.SelectedIndex = 2, 1, 0), msHost)

            Select Case cboRedirection.SelectedIndex
                Case 0
                    modConfig.SetRedirectionHandling(CylaTia.Administration.modConfig.RedirectionHandling.VERP, msHost)
                Case 1
                    modConfig.SetRedirectionHandling(CylaTia.Administration.modConfig.RedirectionHandling.MailboxAddressForRedirect, msHost)
                Case 3
                    modConfig.SetRedirectionHandling(CylaTia.Administration.modConfig.RedirectionHandling.AttachmentMode, msHost)
            End Select

            modConfig.SetAutorespondersEnabled(IIf(chkAutoresponders.Checked, 1, 0), msHost)

            ' When autoresponders are off, the stored reply mode is left unchanged.
            If chkAutoresponders.Checked Then
                modConfig.SetAutoresponderReplyMode(cboAutoResponderReplyMode.SelectedIndex, msHost)
            End If

            If chkDeliveryEventAlways.Visible() Then

                If chkDeliveryEventAlways.Checked Then
                    modConfig.SetDeliveryEventAlwaysEnabled(1, msHost)
                Else
                    modConfig.SetDeliveryEventAlwaysEnabled(0, msHost)
                End If

            End If


            ' Reached only after every setter has returned, so an exception in any write skips the
            ' warning.
            If mbServiceRestartNeeded Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the postoffice connector service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            ' The setters run in sequence with no rollback, so values written before the exception
            ' stay saved even though Success is set to False.
            Call BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try

    End Sub

    Private Sub chkDeliveryEventAlways_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDeliveryEventAlways.CheckedChanged
        Me.Dirty = True
        mbServiceRestartNeeded = True
    End Sub
End Class
