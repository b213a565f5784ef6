' Property page that loads one list's posting, reply-to, subject-prefix, subscription and password
' settings into radio buttons, a combo box and text boxes, and writes edits back. Initialise fills
' three radio-button lists, reads the identifiers from the page data, fetches the list and maps
' the stored numeric modes onto the controls. The change handlers set Dirty and enable or grey the
' dependent text boxes. ApplyChanges fetches the list again and passes its untouched values,
' together with the page's values, to EditList. Stored mode values double as positions in the
' radio-button lists, so the button order must match them.
Option Strict Off
Option Explicit On
Partial Public Class ppgListOptions
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Account, list and host names are taken from the page data in Initialise and reused to
    ''' address the same list in cmdConfigure_Click and ApplyChanges.
    ''' </summary>
    Private msAccount As String
    Private msList As String
    Private msHost As String
    ''' <summary>
    ''' A button's position in each list equals the stored numeric value for that setting.
    ''' Initialise checks the button at the loaded value, and GetOptionValue turns the checked
    ''' button back into that value.
    ''' </summary>
    Private optPostAccess As New System.Collections.Generic.List(Of RadioButton)
    Private optReplyMode As New System.Collections.Generic.List(Of RadioButton)
    Private optSubjectPrefix As New System.Collections.Generic.List(Of RadioButton)

    Private Sub cboSubscriptionMode_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSubscriptionMode.SelectedIndexChanged
        Dirty = True

        ' Index 3 exists only when Initialise added the fourth combo item. The subscription frame
        ' grows from 65 to 85 to fit the Configure button. The posting frame starts lower but
        ' shrinks, so its bottom stays at 185 in both branches (99+86 = 82+103). The third button
        ' and password row move up into the space left by the hidden first option.
        If cboSubscriptionMode.SelectedIndex = 3 Then
            cmdConfigure.Visible = True
            frmListMode.Height = 85
            frPostingPermissions.Top = 99
            frPostingPermissions.Height = 86
            optPostAccess(0).Visible = False
            optPostAccess.Item(2).Top = 38
            lblPassword.Top = 59
            txtPassword.Top = 59
        Else
            frmListMode.Height = 65
            optPostAccess(0).Visible = True
            cmdConfigure.Visible = False
            frPostingPermissions.Top = 82
            frPostingPermissions.Height = 103
            optPostAccess.Item(2).Top = 56
            lblPassword.Top = 80
            txtPassword.Top = 80
        End If
    End Sub

    Private Sub cmdConfigure_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConfigure.Click
        ' The button is hidden in the other branch of the handler above, so this runs only while
        ' index 3 is selected.
        frmDataSource.ConfigureDatasource(Me.msAccount, Me.msList)
    End Sub

    ''' <summary>
    ''' The order matters here: the button lists are filled first, then the combo items, then the
    ''' stored values are loaded. Setting values on the controls raises their change handlers along
    ''' the way.
    ''' </summary>
    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))
        MyBase.Initialise(Data)

        ' The buttons must be in the lists before the SelectedIndex and Checked assignments below.
        ' Those assignments raise the change handlers, which index optPostAccess and call IndexOf
        ' on these lists.
        optPostAccess.Add(_optPostAccess_0)
        optPostAccess.Add(_optPostAccess_1)
        optPostAccess.Add(_optPostAccess_2)

        optReplyMode.Add(_optReplyMode_0)
        optReplyMode.Add(_optReplyMode_1)
        optReplyMode.Add(_optReplyMode_2)

        optSubjectPrefix.Add(_optSubjectPrefix_0)
        optSubjectPrefix.Add(_optSubjectPrefix_1)
        optSubjectPrefix.Add(_optSubjectPrefix_2)

        Using obj As New List
            Dim EnterpriseInstalled As Boolean

            ' Data must carry the keys list, postoffice and host; Dictionary.Item throws
            ' KeyNotFoundException when a key is absent.
            Me.msList = Data.Item("list")
            Me.msAccount = Data.Item("postoffice")
            Me.msHost = Data.Item("host")

            ' The position of each item is the combo index that ApplyChanges maps to a stored
            ' subscription mode.
            cboSubscriptionMode.Items.Add("Anyone can subscribe to this list via e-mail")
            cboSubscriptionMode.Items.Add("E-mail subscriptions are not permitted for this list")
            cboSubscriptionMode.Items.Add("E-mail subscriptions need to be confirmed")

            ' The fourth item is added only when the host reports the enterprise install and the
            ' installed version is above 2, so index 3 cannot be chosen otherwise.
            EnterpriseInstalled = IsEnterpriseInstalled(Me.msHost)
            If EnterpriseInstalled Then
                If GetInstalledProductVersion() > 2 Then
                    cboSubscriptionMode.Items.Add("List members come from datasource")
                End If
            End If

            ' Selecting a default raises SelectedIndexChanged, which sets Dirty and applies the
            ' non-datasource layout before the stored value is known.
            Me.cboSubscriptionMode.SelectedIndex = 0

            ' The same sequence is used in ApplyChanges: host first, then SetHost, then the
            ' account and list names that identify the list GetList reads.
            With obj
                .Host = Me.msHost
                .SetHost()
                .AccountName = Me.msAccount
                .ListName = Me.msList

                '
                ' These settings aren't of intereste to us, and should not show
                ' any values.
                '
                .ListStatus = -1
                .ListType = -1
                .Description = ""
                .Owner = ""
                .Description = ""
                .FooterAnnotation = ""
                .FooterAnnotationStatus = -1
                .HeaderAnnotation = ""
                .HeaderAnnotationStatus = -1
                .ListAddress = ""
                .ModeratorAddress = ""
                .ReplyToMode = -1
                .PostingMode = -1
                .Password = ""
                .HelpMessageFileStatus = -1
                .SubScriptionMode = -1
                .SubjectPrefix = ""
                .SubjectPrefixStatus = -1
                .SubjectSuffix = ""
                .SubjectSuffixStatus = -1
                .SubScriptionMode = -1
                .UnsubscribeMessageFile = ""
                .UnsubscribeMessageFileStatus = -1
            End With
            ' A GetList result of 1 is the only outcome treated as success; any other result
            ' leaves the controls at their defaults and shows an error.
            If obj.GetList = 1 Then

                ' PostingMode is used directly as a list index, so it must be 0, 1 or 2. Checking
                ' the button also raises optPostAccess_CheckedChanged, which enables the password
                ' box only for index 2.
                Me.optPostAccess(obj.PostingMode).Checked = True


                If (obj.PostingMode = 2) Then
                    Me.txtPassword.BackColor = SystemColors.Window
                End If

                ' ReplyToMode follows the same index rule and must be 0, 1 or 2.
                Me.optReplyMode(obj.ReplyToMode).Checked = True

                ' Stored modes map to combo indexes 0→0, 1→1, 3→2 and 4→3; mode 2 and any other
                ' value fall to index 0. Mode 4 needs the fourth item, so on a host without it the
                ' page shows index 0, and saving then writes mode 0.
                Select Case obj.SubScriptionMode

                    Case 0
                        Me.cboSubscriptionMode.SelectedIndex = 0
                    Case 1
                        Me.cboSubscriptionMode.SelectedIndex = 1
                    Case 3
                        Me.cboSubscriptionMode.SelectedIndex = 2
                    Case 4
                        If Me.cboSubscriptionMode.Items.Count > 3 Then
                            Me.cboSubscriptionMode.SelectedIndex = 3
                        Else
                            Me.cboSubscriptionMode.SelectedIndex = 0
                        End If

                    Case Else
                        Me.cboSubscriptionMode.SelectedIndex = 0
                End Select

                ' This follows the same index rule as posting mode; status 2 is the only value
                ' that makes the prefix text editable.
                Me.optSubjectPrefix(obj.SubjectPrefixStatus).Checked = True

                If obj.SubjectPrefixStatus = 2 Then
                    Me.txtSubjectPrefix.Enabled = True
                    Me.txtSubjectPrefix.BackColor = SystemColors.Window
                Else
                    Me.txtSubjectPrefix.Enabled = False
                    Me.txtSubjectPrefix.BackColor = SystemColors.Control
                End If

                ' Setting Text here raises the TextChanged handlers, which set Dirty as well.
                Me.txtSubjectPrefix.Text = obj.SubjectPrefix

                Me.txtPassword.Text = obj.Password
            Else
                MessageBox.Show("Unable to retreive list data", "Error", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Using
    End Sub
    ''' <summary>
    ''' All three posting buttons share this handler. CheckedChanged fires on the button losing its
    ''' check as well as on the one gaining it, so only the newly checked button acts. Position 2
    ''' enables the password box; positions 0 and 1 disable and grey it.
    ''' </summary>
    Private Sub optPostAccess_CheckedChanged(ByVal Sender As System.Windows.Forms.RadioButton)
        Dim m As Short = optPostAccess.IndexOf(Sender)
        If Sender.Checked Then
            Me.Dirty = True
            If m = 2 Then
                Me.txtPassword.Enabled = True
                Me.txtPassword.BackColor = SystemColors.Window

            Else

                Me.txtPassword.Enabled = False
                Me.txtPassword.BackColor = SystemColors.Control

            End If
        End If
    End Sub
    Private Sub _optPostAccess_0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optPostAccess_0.CheckedChanged
        optPostAccess_CheckedChanged(eventSender)
    End Sub


    Private Sub _optPostAccess_1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optPostAccess_1.CheckedChanged
        optPostAccess_CheckedChanged(eventSender)
    End Sub


    Private Sub _optPostAccess_2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optPostAccess_2.CheckedChanged
        optPostAccess_CheckedChanged(eventSender)
    End Sub

    ''' <summary>
    ''' Reply mode has no dependent control, so a newly checked button only marks the page dirty.
    ''' </summary>
    Private Sub optReplyMode_CheckedChanged(ByVal Sender As System.Windows.Forms.RadioButton)
        If Sender.Checked Then
            Me.Dirty = True
        End If
    End Sub
    Private Sub _optReplyMode_0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optReplyMode_0.CheckedChanged
        optReplyMode_CheckedChanged(eventSender)
    End Sub


    Private Sub _optReplyMode_1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optReplyMode_1.CheckedChanged
        optReplyMode_CheckedChanged(eventSender)
    End Sub


    Private Sub _optReplyMode_2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optReplyMode_2.CheckedChanged
        optReplyMode_CheckedChanged(eventSender)
    End Sub
    ''' <summary>
    ''' This follows the same pattern as posting access, with the subject prefix box in place of the
    ''' password box and position 2 as the only editable choice.
    ''' </summary>
    Private Sub optSubjectPrefix_CheckedChanged(ByVal Sender As System.Windows.Forms.RadioButton)
        Dim mIndex As Short = optSubjectPrefix.IndexOf(Sender)
        If Sender.Checked Then
            Me.Dirty = True
            ' this controls access to the <edit>
            If mIndex = 2 Then
                Me.txtSubjectPrefix.Enabled = True
                Me.txtSubjectPrefix.BackColor = SystemColors.Window
            Else
                Me.txtSubjectPrefix.Enabled = False
                Me.txtSubjectPrefix.BackColor = SystemColors.Control
            End If
        End If
    End Sub
    Private Sub _optSubjectPrefix_0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optSubjectPrefix_0.CheckedChanged
        optSubjectPrefix_CheckedChanged(eventSender)
    End Sub


    Private Sub _optSubjectPrefix_1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optSubjectPrefix_1.CheckedChanged
        optSubjectPrefix_CheckedChanged(eventSender)
    End Sub


    Private Sub _optSubjectPrefix_2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optSubjectPrefix_2.CheckedChanged
        optSubjectPrefix_CheckedChanged(eventSender)
    End Sub

    ''' <summary>
    ''' The method builds a list object for the same host, account and list and reads the current
    ''' settings with GetList. It then passes everything back through EditList, replacing only reply
    ''' mode, posting mode, subscription mode, subject prefix status and text, and password with the
    ''' page's values. Success is true only when EditList returns 1; a failed read or any exception
    ''' sets it false.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Dim SubscriptionMode As Integer
        Dim nResult As Integer
        Dim sPassword As String
        Dim PostingMode As Integer
        Dim ListReplyMode As Integer

        Dim SubjectPrefix As String
        Dim SubjectPrefixStatus As Integer

        Try

            Using obj As New CylaTia.Administration.List
                With obj
                    .Host = Me.msHost
                    .SetHost()
                    .AccountName = Me.msAccount
                    .ListName = Me.msList
                    '
                    ' These settings aren't of intereste to us, and should not show
                    ' any values.
                    '
                    .ListStatus = -1
                    .ListType = -1
                    .Description = ""

                    .FooterAnnotation = ""
                    .FooterAnnotationStatus = -1
                    .HeaderAnnotation = ""
                    .HeaderAnnotationStatus = -1
                    .ListAddress = ""
                    .ModeratorAddress = ""
                    .ReplyToMode = -1
                    .PostingMode = -1
                    .Password = ""
                    .HelpMessageFileStatus = -1
                    .SubScriptionMode = -1
                    .SubjectPrefix = ""
                    .SubjectPrefixStatus = -1
                    .SubjectSuffix = ""
                    .SubjectSuffixStatus = -1
                    .SubScriptionMode = -1

                    .UnsubscribeMessageFile = ""
                    .UnsubscribeMessageFileStatus = -1
                End With

                ' Each value is the position of the checked button, matching the positions
                ' Initialise checked from the stored modes.
                PostingMode = GetOptionValue(optPostAccess)
                ListReplyMode = GetOptionValue(optReplyMode)

                ' This is the inverse of the mapping in Initialise: index 2 becomes mode 3 and
                ' index 3 becomes mode 4, so this page never writes mode 2.
                Select Case cboSubscriptionMode.SelectedIndex
                    Case 0
                        SubscriptionMode = 0
                    Case 1
                        SubscriptionMode = 1
                    Case 2
                        SubscriptionMode = 3
                    Case 3
                        SubscriptionMode = 4
                    Case Else
                        SubscriptionMode = 0
                End Select

                SubjectPrefixStatus = GetOptionValue(Me.optSubjectPrefix)
                SubjectPrefix = Me.txtSubjectPrefix.Text
                sPassword = Me.txtPassword.Text

                ' The freshly read values supply every argument this page does not edit, so those
                ' settings are passed back as they were read.
                If obj.GetList = 1 Then
                    nResult = obj.EditList(obj.Description, obj.AccountName, obj.ListName, obj.ListType, obj.ListStatus, obj.HeaderAnnotationStatus, obj.HeaderAnnotation, obj.FooterAnnotationStatus, obj.FooterAnnotation, obj.ModeratorAddress, obj.ListAddress, _
                        obj.SubscribeMessageFileStatus, obj.SubscribeMessageFile, obj.UnsubscribeMessageFileStatus, obj.UnsubscribeMessageFile, obj.SubjectSuffixStatus, obj.SubjectSuffix, _
                        SubjectPrefixStatus, SubjectPrefix, obj.Owner, _
                        obj.HelpMessageFileStatus, obj.HelpMessageFile, _
                        obj.RemovalMessageFileStatus, obj.RemovalMessageFile, _
                        ListReplyMode, obj.MaxMessageSize, _
                        PostingMode, _
                        SubscriptionMode, _
                        obj.AuthenticationMode, _
                        sPassword, _
                        obj.DigestMode, _
                        obj.DigestMailbox, _
                        obj.DigestAnnotationMode, _
                        obj.DigestAttachmentMode, _
                        obj.DigestMessageSeparationMode, _
                        obj.DigestSchedulingStatus, _
                        obj.DigestSchedulingMode, _
                        obj.DigestSchedulingInterval, _
                        obj.FromAddressMode)
                    Success = (nResult = 1)
                Else
                    MessageBox.Show("Unable to retreive list data", "Error", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Success = False
                    Exit Sub
                End If

            End Using
        Catch e As System.Exception
            ' Any exception while reading or saving is reported and treated as a failed apply.
            BrateTecSnapIn.ReportSnapInException(e, Nothing)
            Success = False
        End Try
    End Sub

    ''' <summary>
    ''' The function returns the zero-based position of the first checked button. For example, a
    ''' checked third button stops the loop with sign at 2. With none checked, the loop runs to the
    ''' end and returns the count, which is 3 for these lists.
    ''' </summary>
    Function GetOptionValue(ByRef OptionArray As System.Collections.Generic.List(Of RadioButton)) As Integer
        Dim sign As Integer
        For Each obj As RadioButton In OptionArray
            If obj.Checked Then Exit For
            sign = sign + 1
        Next

        Return sign
    End Function


    ''' <summary>
    ''' Both text boxes mark the page dirty on any text change, including the Text assignments made
    ''' in Initialise.
    ''' </summary>
    Private Sub txtPassword_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPassword.TextChanged
        Dirty = True
    End Sub

    Private Sub txtSubjectPrefix_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSubjectPrefix.TextChanged
        Dirty = True
    End Sub

    Private Sub ppgListOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
