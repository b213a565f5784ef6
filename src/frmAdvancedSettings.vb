''' <summary>
''' A modal dialog that edits three advanced settings: the maximum receive threads, the maximum
''' message size and a size-enforcement flag. GetSettings fills the controls from the caller's
''' values and blocks on ShowDialog. Key filters and a size label help while the user types. OK
''' validates the size, stores the parsed values in the private fields and sets bReturn, while
''' Cancel clears it. GetSettings then copies the fields back to its ByRef arguments only when
''' bReturn is True.
''' </summary>
Friend Class frmAdvancedSettings
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' These hold the values accepted by OK until GetSettings reads them after the dialog closes;
    ''' the message size is kept in bytes.
    ''' </summary>
    Dim f_txtMaxReceiveThreads As Integer
    Dim f_txtMaxMessageSize As Integer
    Dim f_chkEnforceSize As Boolean

    ''' <summary>
    ''' Set only by OK after validation succeeds; closing the window any other way leaves the False
    ''' that GetSettings set.
    ''' </summary>
    Public bReturn As Boolean

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        bReturn = False
        Me.Close()
    End Sub


    Private Sub txtMaxMessageSize_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxMessageSize.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Keys.D0 to D9 are the character codes 48 to 57, so digits, Enter and Backspace pass; for
        ' example, "a" (97) becomes Chr(0) and is marked handled so the box ignores it.
        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Enter And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Uses the same digit, Enter and Backspace filter as the message-size box.
    ''' </summary>
    Private Sub txtMaxReceiveThreads_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxReceiveThreads.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) And KeyAscii <> System.Windows.Forms.Keys.Enter And KeyAscii <> System.Windows.Forms.Keys.Back Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtMaxMessageSize_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxMessageSize.TextChanged
        ' Errors from the conversion or from GetSizeDisplay are ignored, so the label simply keeps
        ' its last text.
        On Error Resume Next
        If IsNumeric(txtMaxMessageSize.Text) Then
            ' The box is in kilobytes, so for example "2" shows GetSizeDisplay(2048).
            lblSize.Text = "kilobytes (" & GetSizeDisplay(CDbl(txtMaxMessageSize.Text) * 1024) & ")"
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        If Not IsNumeric(txtMaxMessageSize.Text) Then
            MsgBox("You need to enter the maximum message size in kilobytes.", MsgBoxStyle.Exclamation, "Warning!")
            txtMaxMessageSize.Focus()
            Exit Sub
        Else
            If CDbl(txtMaxMessageSize.Text) < 0 Then
                MsgBox("The maximum message size is invalid.", MsgBoxStyle.Exclamation, "Error")
                txtMaxMessageSize.Focus()
                Exit Sub
            End If
        End If

        bReturn = True

        ' TryParse writes 0 when parsing fails, so an empty box returns 0 threads.
        Integer.TryParse(txtMaxReceiveThreads.Text, f_txtMaxReceiveThreads)
        ' Text such as "1.5" passes the IsNumeric check but fails here and yields 0; "2" becomes
        ' 2048 bytes.
        If Integer.TryParse(txtMaxMessageSize.Text, f_txtMaxMessageSize) Then
            f_txtMaxMessageSize *= 1024
        End If
        f_chkEnforceSize = chkEnforceSize.Checked

        Me.Close()
    End Sub

    Public Shared Function GetSettings(ByRef MaxReceiveThreads As Integer, ByRef MaxMessageSize As Integer, ByRef EnforceSize As Boolean) As Boolean
        Dim ReleaseNotesForm As frmAdvancedSettings = New frmAdvancedSettings
        ReleaseNotesForm.bReturn = False

        ReleaseNotesForm.txtMaxReceiveThreads.Text = MaxReceiveThreads
        ReleaseNotesForm.txtMaxMessageSize.Text = MaxMessageSize
        ReleaseNotesForm.chkEnforceSize.Checked = EnforceSize
        ' Blocks until one of the buttons or the window's close calls Close.
        ReleaseNotesForm.ShowDialog()

        ' After a cancel the caller's values are left as they were.
        If ReleaseNotesForm.bReturn Then
            MaxReceiveThreads = ReleaseNotesForm.f_txtMaxReceiveThreads
            MaxMessageSize = ReleaseNotesForm.f_txtMaxMessageSize
            EnforceSize = ReleaseNotesForm.f_chkEnforceSize
        End If

        GetSettings = ReleaseNotesForm.bReturn
    End Function

End Class
