' Manages the webmail spam-handling settings of one host as a property page. Initialise fills the
' spam-action list according to whether the enterprise edition is installed. When the product
' version is 3 or later, it also converts the stored action number to a list position and loads
' the report checkbox and the spam directory. Any edit sets Dirty. ApplyChanges converts the list
' position back to an action number, writes the three settings and warns that webmail sites need
' restarting. Initialise must run first because it sets msHost and msSpamDir.
Partial Friend Class ppgWebmailSpam
	Inherits GenericPropertyPageControl
	''' <summary>
	''' Set when ApplyChanges writes settings and causes the restart warning; only Initialise clears
	''' it.
	''' </summary>
	Private mbIISRestartNeeded As Boolean

  Private msHost As String
  ''' <summary>
  ''' Directory as last loaded or saved, compared with txtSpam in ApplyChanges to decide on the
  ''' permissions warning.
  ''' </summary>
  Private msSpamDir As String

  Private Sub cboSpam_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSpam.SelectedIndexChanged
    Dirty = True
  End Sub

  Private Sub chkReportAsSpam_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkReportAsSpam.CheckStateChanged
    Dirty = True
  End Sub

  Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
    Dim _dialog As FolderBrowserDialog

    _dialog = New FolderBrowserDialog
    ' Opens the browser at the path already typed.
    _dialog.SelectedPath = txtSpam.Text
    If _dialog.ShowDialog = DialogResult.OK Then
      txtSpam.Text = _dialog.SelectedPath
      Dirty = True
    End If
  End Sub

  Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))

    mbIISRestartNeeded = False

    msHost = CStr(Data("host"))

    ' The enterprise list has nine entries and the other list has six, and the index mappings
    ' below depend on this exact order.
    If IsEnterpriseInstalled(msHost) Then
      cboSpam.Items.Add("Use postoffice settings")
      cboSpam.Items.Add("Move spam to postoffice reported folder")
      cboSpam.Items.Add("Move spam to global spam folder")
      cboSpam.Items.Add("Delete message")
      cboSpam.Items.Add("Mark the sender IP as spam source")
      cboSpam.Items.Add("Copy spam to postoffice reported folder then junk")
    Else
      cboSpam.Items.Add("Move spam to global spam folder")
      cboSpam.Items.Add("Delete message")
      cboSpam.Items.Add("Mark the sender IP as spam source")
    End If
    cboSpam.Items.Add("Copy spam to global spam folder then junk")
    cboSpam.Items.Add("Move message to junk folder")
    cboSpam.Items.Add("Mark the sender IP as spam source then junk")

    ' Below version 3 the frame stays hidden, so ApplyChanges writes nothing.
    If GetCylaTiaProductVersion(msHost) >= 3 Then
      frMarkAsSpam.Visible = True
      chkReportAsSpam.Checked = GetReportAsSpamEnabled(msHost) = 1
      If IsEnterpriseInstalled(msHost) Then
        ' Maps stored actions to list positions; for example, action 0 selects index 4, "Mark the
        ' sender IP as spam source", and action 2 selects index 0, "Use postoffice settings".
        ' Unknown values fall back to index 4.
        Select Case GetSpamAction(msHost)
          Case 0
            cboSpam.SelectedIndex = 4
          Case 1
            cboSpam.SelectedIndex = 1
          Case 2
            cboSpam.SelectedIndex = 0
          Case 3
            cboSpam.SelectedIndex = 2
          Case 4
            cboSpam.SelectedIndex = 3
          Case 5
            cboSpam.SelectedIndex = 5
          Case 6
            cboSpam.SelectedIndex = 6
          Case 7
            cboSpam.SelectedIndex = 7
          Case 8
            cboSpam.SelectedIndex = 8
          Case Else
            cboSpam.SelectedIndex = 4

        End Select
      Else
        ' The shorter list has no postoffice entries, so action 3 selects index 0, "Move spam to
        ' global spam folder", and actions 1, 2, 5 or any unknown value also land on index 0.
        Select Case GetSpamAction(msHost)
          Case 0
            cboSpam.SelectedIndex = 2
          Case 3
            cboSpam.SelectedIndex = 0
          Case 4
            cboSpam.SelectedIndex = 1
          Case 6
            cboSpam.SelectedIndex = 3
          Case 7
            cboSpam.SelectedIndex = 4
          Case 8
            cboSpam.SelectedIndex = 5
          Case Else
            cboSpam.SelectedIndex = 0
        End Select
      End If

      txtSpam.Text = GetSpamDirectory(msHost)
      ' Keeps the loaded path so a later change of directory can be detected.
      msSpamDir = txtSpam.Text
    Else
      frMarkAsSpam.Visible = False
    End If

  End Sub


  Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

    Try
      If frMarkAsSpam.Visible = True Then

        ' IIf returns Object, so 1 or 0 is passed boxed.
        SetReportAsSpamEnabled(IIf(chkReportAsSpam.Checked, 1, 0), msHost)

        Dim _spamAction As Integer

        _spamAction = 0

        If IsEnterpriseInstalled(msHost) Then
          ' Inverse of the enterprise mapping in Initialise; for example, index 4 gives action 0,
          ' and no selection (-1) gives action 2.
          Select Case cboSpam.SelectedIndex
            Case 0
              _spamAction = 2
            Case 1
              _spamAction = 1
            Case 2
              _spamAction = 3
            Case 3
              _spamAction = 4
            Case 4
              _spamAction = 0
            Case 5
              _spamAction = 5
            Case 6
              _spamAction = 6
            Case 7
              _spamAction = 7
            Case 8
              _spamAction = 8
            Case Else
              _spamAction = 2
          End Select
        Else
          ' Inverse of the standard mapping; no selection gives action 0.
          Select Case cboSpam.SelectedIndex
            Case 0
              _spamAction = 3
            Case 1
              _spamAction = 4
            Case 2
              _spamAction = 0
            Case 3
              _spamAction = 6
            Case 4
              _spamAction = 7
            Case 5
              _spamAction = 8
            Case Else
              _spamAction = 0
          End Select
        End If

        SetSpamAction(_spamAction, msHost)
        SetSpamDirectory(txtSpam.Text, msHost)
        ' Every save of the visible frame raises the warning, even when no value changed.
        mbIISRestartNeeded = True

      End If

      If mbIISRestartNeeded Then
        ShowMessageboxForPropertyPage(Page, "The changes you have made require any website using webmail to be stopped and started before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        If msSpamDir <> txtSpam.Text Then
          ShowMessageboxForPropertyPage(Page, "When changing the global spam directory make sure that the IME_ADMIN Windows account has full permissions on the new path.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
          ' Updating the copy means the permissions warning appears once per directory change.
          msSpamDir = txtSpam.Text
        End If
      End If


    Catch e As Exception
      ' Settings written before the failure stay written.
      BrateTecSnapIn.ReportSnapInException(e, Nothing)
      Success = False

    End Try

  End Sub


  Private Sub txtSpam_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSpam.TextChanged
    Dirty = True
  End Sub
	
End Class
