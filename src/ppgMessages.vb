''' <summary>
''' A property page that chooses the notification messages a mailing list sends on subscription and
''' unsubscription. Initialise reads the list and post office from its data, loads the list's
''' settings through a List object, fills both combo boxes from the account's annotations folder and
''' selects the stored files. The check box handlers enable or disable each option's combo box and
''' buttons. The create buttons write a new template and reload the combo boxes. CanApplyChanges
''' refuses while a checked option still shows the placeholder entry, and ApplyChanges reloads the
''' list and saves it with the four message fields taken from the page. Initialise must run first,
''' because msAccount and msList, which it sets, build every folder path and list lookup used later.
''' </summary>
Friend Class ppgMessages
    Inherits CylaTia.Administration.Console.GenericPropertyPageControl

    ''' <summary>
    ''' List name taken from the "list" entry of the page data; it is the ListName used by GetList
    ''' in both Initialise and ApplyChanges.
    ''' </summary>
    Private msList As String
    ''' <summary>
    ''' Post office account from the "postoffice" entry; it names the folder under postoffices that
    ''' holds the annotations, and it is the AccountName of the list.
    ''' </summary>
    Private msAccount As String
    Private mbNew As Boolean
    Private mbDoRefresh As Boolean


    Private Sub cboSubscription_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSubscription.SelectedIndexChanged
        Dirty = True

    End Sub

    Private Sub cboUnsubscription_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboUnsubscription.SelectedIndexChanged
        Dirty = True
        ' Shows the name of the error file that goes with the chosen unsubscription annotation,
        ' the same name cmdEditError opens. For example, choosing LIST1-UNSUBSCRIBE shows
        ' ERROR-LIST1-UNSUBSCRIBE.
        lblError.Text = "ERROR-" & cboUnsubscription.Text

    End Sub

    ''' <summary>
    ''' Unchecking only disables the controls and keeps the selection; ApplyChanges then saves
    ''' status 0 and an empty file name, so the stored choice is dropped.
    ''' </summary>
    Private Sub chkCustomSub_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCustomSub.CheckStateChanged
        Dirty = True
        cboSubscription.Enabled = chkCustomSub.Checked
        cmdEditSelectedSubscribe.Enabled = chkCustomSub.Checked
        cmdCreateSub.Enabled = chkCustomSub.Checked
    End Sub

    ''' <summary>
    ''' The error message button is tied to this box too, because the error file belongs to the
    ''' unsubscription message.
    ''' </summary>
    Private Sub chkCustomUnsub_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCustomUnsub.CheckStateChanged
        Dirty = True
        cboUnsubscription.Enabled = chkCustomUnsub.Checked
        cmdEditSelectedUnsubscribe.Enabled = chkCustomUnsub.Checked
        cmdCreateUnsub.Enabled = chkCustomUnsub.Checked
        cmdEditError.Enabled = chkCustomUnsub.Checked
    End Sub


    Private Sub cmdCreateSub_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreateSub.Click
        Dim sTmp As String
        Dim sBody As String
        ' Template with [ME_...] placeholder tokens: header lines, a blank line, then the body
        ' between dashed rules.
        sBody = "From: <[ME_FROMADDRESS]>" & vbCrLf & "To: <[ME_TOADDRESS]>" & vbCrLf & "Subject: [[ME_LIST]] List Subscription Notification" & vbCrLf & "Date: [ME_DATE]" & vbCrLf & "Message-ID: <[ME_MESSAGEID]>" & vbCrLf & "Reply-To: [ME_FROMADDRESS]" & vbCrLf & "Sender: [ME_FROMADDRESS]" & vbCrLf & "Precedence: List" & vbCrLf & vbCrLf & "------------------------------------------------------------------------" & vbCrLf & " CylaTia: You have been added to the list ([ME_LISTADDRESS])." & vbCrLf & vbCrLf & " To unsubscribe to this list, please send a message back to the" & vbCrLf & " list with 'unsubscribe' as the subject." & vbCrLf & "------------------------------------------------------------------------"
        ' The subscribe template has no error text, so an empty second argument is passed. A
        ' non-empty result is taken as the new file name, and its last four characters (the
        ' extension) are cut off. For example, LIST1-SUBSCRIBE.TXT becomes LIST1-SUBSCRIBE, which
        ' matches the extension-less names that LoadAnnotations adds.
        sTmp = frmCreateAnnotation.CreateAnnotation(sBody, "", msAccount, "-SUBSCRIBE.TXT")
        If Len(sTmp) > 0 Then
            ' The folder is reloaded before selecting, so the newly written file is among the
            ' combo box items.
            LoadAnnotations()
            cboSubscription.SelectedItem = sTmp.Substring(0, sTmp.Length - 4)
        End If
    End Sub


    Private Sub cmdCreateUnsub_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreateUnsub.Click
        Dim sTmp As String
        Dim sBody As String
        Dim sUnSubError As String

        sBody = "From: <[ME_FROMADDRESS]>" & vbCrLf & "To: <[ME_TOADDRESS]>" & vbCrLf & "Subject: [[ME_LIST]] List Subscription Notification" & vbCrLf & "Date: [ME_DATE]" & vbCrLf & "Message-ID: <[ME_MESSAGEID]>" & vbCrLf & "Reply-To: [ME_FROMADDRESS]" & vbCrLf & "Sender: [ME_FROMADDRESS]" & vbCrLf & "Precedence: list" & vbCrLf & vbCrLf & "------------------------------------------------------------------------" & vbCrLf & " CylaTia: You have been removed from the list ([ME_TOADDRESS])." & vbCrLf & vbCrLf & " To unsubscribe to this list, please send a message back to the" & vbCrLf & " list with 'unsubscribe' as the subject." & vbCrLf & "------------------------------------------------------------------------" & vbCrLf

        ' Second text, used for the error file that is paired with the unsubscription message.
        sUnSubError = "From: <[ME_FROMADDRESS]>" & vbCrLf & "To: <[ME_TOADDRESS]>" & vbCrLf & "Subject: [[ME_LIST]] List Subscription Notification" & vbCrLf & "Date: [ME_DATE]" & vbCrLf & "Message-ID: <[ME_MESSAGEID]>" & vbCrLf & "Reply-To: [ME_FROMADDRESS]" & vbCrLf & "Sender: [ME_FROMADDRESS]" & vbCrLf & "Precedence: List" & vbCrLf & vbCrLf & "---------------------------------------------------------------------------------" & vbCrLf & " CylaTia: You could not be unsubscribed from the list ([ME_TOADDRESS]) because you are not a member of this list." & vbCrLf & vbCrLf & " Please check the To address of a message that was sent to you by the list and send the unsubscribe request" & vbCrLf & " from this account." & vbCrLf & "---------------------------------------------------------------------------------" & vbCrLf

        ' Unlike the subscribe button, this passes the error text as well, so one call supplies
        ' both the message and its error companion.
        sTmp = frmCreateAnnotation.CreateAnnotation(sBody, sUnSubError, msAccount, "-UNSUBSCRIBE.TXT")
        If Len(sTmp) > 0 Then
            LoadAnnotations()
            cboUnsubscription.SelectedItem = sTmp.Substring(0, sTmp.Length - 4)
        End If
    End Sub

    Private Sub cmdEditError_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditError.Click
        ' The placeholder entry stands for no real file, so nothing is opened. The text compared
        ' here must match the string LoadAnnotations adds exactly.
        If cboUnsubscription.Text <> "No annotations. Please create one" Then
            ' Path is mail config folder\postoffices\account\annotations\ERROR- followed by the
            ' selected name.
            BrateTecSnapIn.EditFile(GetMailConfigDirectory("") & "\postoffices\" & msAccount & "\annotations\" & "ERROR-" & cboUnsubscription.Text)
        End If
    End Sub

    Private Sub cmdEditSelectedSubscribe_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditSelectedSubscribe.Click
        If cboSubscription.Text <> "No annotations. Please create one" Then
            BrateTecSnapIn.EditFile(GetMailConfigDirectory("") & "\postoffices\" & msAccount & "\annotations\" & cboSubscription.Text)
        End If
    End Sub

    Private Sub cmdEditSelectedUnsubscribe_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditSelectedUnsubscribe.Click
        If cboUnsubscription.Text <> "No annotations. Please create one" Then
            BrateTecSnapIn.EditFile(GetMailConfigDirectory("") & "\postoffices\" & msAccount & "\annotations\" & cboUnsubscription.Text)
        End If
    End Sub


    ''' <summary>
    ''' Data must hold the keys "list" and "postoffice"; a missing key makes the Dictionary indexer
    ''' throw KeyNotFoundException before anything is loaded.
    ''' </summary>
    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))

        mbDoRefresh = False
        msList = CStr(Data("list"))
        msAccount = CStr(Data("postoffice"))

        ' Blank or -1 values are set on every field before GetList fills the object from the
        ' account and list name.
        Using moSmtpConfig As New List
            moSmtpConfig.AccountName = msAccount
            moSmtpConfig.Description = ""
            moSmtpConfig.FooterAnnotation = ""
            moSmtpConfig.FooterAnnotationStatus = -1
            moSmtpConfig.HeaderAnnotation = ""
            moSmtpConfig.HeaderAnnotationStatus = -1
            moSmtpConfig.HelpMessageFileStatus = -1
            moSmtpConfig.ListAddress = ""
            moSmtpConfig.ListName = msList
            moSmtpConfig.ListStatus = -1
            moSmtpConfig.ListType = -1
            moSmtpConfig.ModeratorAddress = ""
            moSmtpConfig.Password = ""
            moSmtpConfig.SubScriptionMode = -1
            moSmtpConfig.SubjectPrefix = ""
            moSmtpConfig.SubjectPrefixStatus = -1
            moSmtpConfig.SubjectSuffix = ""
            moSmtpConfig.SubjectSuffixStatus = -1
            moSmtpConfig.SubScriptionMode = -1
            moSmtpConfig.UnsubscribeMessageFile = ""
            moSmtpConfig.UnsubscribeMessageFileStatus = -1

            ' A result of 0 means the load failed. The page then leaves with its controls
            ' unchanged and both combo boxes unfilled.
            If moSmtpConfig.GetList = 0 Then
                System.Windows.Forms.MessageBox.Show("Failed to load list", "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
                Exit Sub
            End If

            ' Only status 1 counts as enabled; any other stored value unchecks the box and
            ' disables the related controls.
            chkCustomSub.Checked = (moSmtpConfig.SubscribeMessageFileStatus = 1)
            cboSubscription.Enabled = (moSmtpConfig.SubscribeMessageFileStatus = 1)
            cmdEditSelectedSubscribe.Enabled = (moSmtpConfig.SubscribeMessageFileStatus = 1)
            cmdCreateSub.Enabled = (moSmtpConfig.SubscribeMessageFileStatus = 1)


            chkCustomUnsub.Checked = (moSmtpConfig.UnsubscribeMessageFileStatus = 1)
            cboUnsubscription.Enabled = (moSmtpConfig.UnsubscribeMessageFileStatus = 1)
            cmdEditSelectedUnsubscribe.Enabled = (moSmtpConfig.UnsubscribeMessageFileStatus = 1)
            cmdCreateUnsub.Enabled = (moSmtpConfig.UnsubscribeMessageFileStatus = 1)
            cmdEditError.Enabled = (moSmtpConfig.UnsubscribeMessageFileStatus = 1)

            ' LoadAnnotations first selects index 0; the stored file names then replace that
            ' selection.
            LoadAnnotations()
            cboSubscription.SelectedItem = moSmtpConfig.SubscribeMessageFile
            cboUnsubscription.SelectedItem = moSmtpConfig.UnsubscribeMessageFile

            ' Sets the error label once for the loaded selection, matching what the combo box
            ' handler shows later.
            lblError.Text = "ERROR-" & cboUnsubscription.Text
        End Using

    End Sub

    ''' <summary>
    ''' Both combo boxes get the same list of names, because any annotation may serve either
    ''' purpose.
    ''' </summary>
    Private Sub LoadAnnotations()
        cboSubscription.Items.Clear()
        cboUnsubscription.Items.Clear()
        ' GetFiles throws if this folder does not exist.
        Dim dir As New IO.DirectoryInfo(GetMailConfigDirectory("") & "\postoffices\" & msAccount & "\annotations")
        Dim fi As IO.FileInfo
        Dim sName As String

        For Each fi In dir.GetFiles("*.txt")
            ' Removes the extension: LIST1-SUBSCRIBE.txt gives LIST1-SUBSCRIBE.
            sName = fi.Name.Substring(0, fi.Name.Length - fi.Extension.Length)
            ' Header, footer and autosig annotations are left out, and so are ERROR- files,
            ' ignoring case. Because of this, an unsubscription error file never appears as a
            ' choice.
            If Not sName.EndsWith("-footer", StringComparison.CurrentCultureIgnoreCase) And Not sName.EndsWith("-header", StringComparison.CurrentCultureIgnoreCase) And Not sName.EndsWith("-autosig", StringComparison.CurrentCultureIgnoreCase) And Not sName.StartsWith("error-", StringComparison.CurrentCultureIgnoreCase) Then

                cboSubscription.Items.Add(sName)
                cboUnsubscription.Items.Add(sName)
            End If
        Next

        ' The placeholder keeps each combo box from being empty. Other methods detect the "no
        ' file" case by matching this exact text.
        If cboSubscription.Items.Count = 0 Then
            cboSubscription.Items.Add("No annotations. Please create one")
        End If

        If cboUnsubscription.Items.Count = 0 Then
            cboUnsubscription.Items.Add("No annotations. Please create one")
        End If

        ' Index 0 always exists here, since each combo box holds either real names or the
        ' placeholder.
        cboSubscription.SelectedIndex = 0
        cboUnsubscription.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Both checks always run, so both error markers can show at once.
    ''' </summary>
    Protected Overrides Function CanApplyChanges() As Boolean

        'Return true unless a checked option has no template selected
        Dim bCanApply As Boolean = True

        If chkCustomSub.Checked = True And cboSubscription.Text = "No annotations. Please create one" Then
            ErrorProvider.SetError(cboSubscription, "If enabling a custom subscription message you must select a valid notification message.")
            bCanApply = False
        End If

        If chkCustomUnsub.Checked = True And cboUnsubscription.Text = "No annotations. Please create one" Then
            ErrorProvider.SetError(cboUnsubscription, "If enabling a custom unsubscription message you must select a valid notification message.")
            bCanApply = False

        End If

        Return bCanApply

    End Function

    ''' <summary>
    ''' The list is loaded again because EditList takes every list setting. Everything except the
    ''' four message fields is sent back as loaded. Success is only ever set to False here, also
    ''' when an exception is reported.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        Try

            Using moSmtpConfig As New List
            Dim bResult As Boolean

            moSmtpConfig.Host = ""
            moSmtpConfig.SetHost()

            moSmtpConfig.AccountName = msAccount
            moSmtpConfig.Description = ""
            moSmtpConfig.FooterAnnotation = ""
            moSmtpConfig.FooterAnnotationStatus = -1
            moSmtpConfig.HeaderAnnotation = ""
            moSmtpConfig.HeaderAnnotationStatus = -1
            moSmtpConfig.ListAddress = ""
            moSmtpConfig.ListName = msList
            moSmtpConfig.ListStatus = -1
            moSmtpConfig.ListType = -1
            moSmtpConfig.ModeratorAddress = ""

            ' GetList fills in every field that EditList needs later, including the ones not set
            ' above.
            If moSmtpConfig.GetList() = 0 Then
                System.Windows.Forms.MessageBox.Show("Could not load list: " & msList & " of account " & msAccount, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
                Success = False
                Exit Sub
            End If

            bResult = False

            If cboSubscription.Text <> moSmtpConfig.SubscribeMessageFile Then bResult = True
            If cboUnsubscription.Text <> moSmtpConfig.UnsubscribeMessageFile Then bResult = True


            With moSmtpConfig
                .Host = ""
                .SetHost()

                ' Unchecked means status 0 and an empty file name, so turning the option off
                ' clears the stored file.
                If chkCustomSub.Checked = True Then
                    moSmtpConfig.SubscribeMessageFileStatus = 1
                    moSmtpConfig.SubscribeMessageFile = cboSubscription.Text
                Else
                    moSmtpConfig.SubscribeMessageFileStatus = 0
                    moSmtpConfig.SubscribeMessageFile = ""
                End If

                ' Same rule for the unsubscription message: status 1 with the selected name, or
                ' status 0 with an empty name.
                If chkCustomUnsub.Checked = True Then
                    moSmtpConfig.UnsubscribeMessageFileStatus = 1
                    moSmtpConfig.UnsubscribeMessageFile = cboUnsubscription.Text
                Else
                    moSmtpConfig.UnsubscribeMessageFileStatus = 0
                    moSmtpConfig.UnsubscribeMessageFile = ""
                End If

                ' EditList takes every list setting, so all values other than the four message
                ' fields go back exactly as GetList loaded them. A result of 0 means the save
                ' failed.
                If moSmtpConfig.EditList(.Description, .AccountName, .ListName, CInt(.ListType), CInt(.ListStatus), .HeaderAnnotationStatus, .HeaderAnnotation, .FooterAnnotationStatus, .FooterAnnotation, .ModeratorAddress, .ListAddress, .SubscribeMessageFileStatus, .SubscribeMessageFile, .UnsubscribeMessageFileStatus, .UnsubscribeMessageFile, .SubjectSuffixStatus, .SubjectSuffix, .SubjectPrefixStatus, .SubjectPrefix, .Owner, .HelpMessageFileStatus, .HelpMessageFile, .RemovalMessageFileStatus, moSmtpConfig.RemovalMessageFile, .ReplyToMode, .MaxMessageSize, .PostingMode, .SubScriptionMode, .AuthenticationMode, .Password, .DigestMode, .DigestMailbox, .DigestAnnotationMode, .DigestAttachmentMode, .DigestMessageSeparationMode, .DigestSchedulingStatus, .DigestSchedulingMode, .DigestSchedulingInterval, .FromAddressMode) = 0 Then
                    System.Windows.Forms.MessageBox.Show("Could not edit list.", "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
                    Success = False
                End If

            End With
        End Using

        Catch ex As Exception
            ' Any exception from loading or saving is reported through the snap-in rather than
            ' shown here.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub


End Class
