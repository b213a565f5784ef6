' Loads and saves the message store settings of a postoffice, or of one mailbox in it, through
' SystemOption reads and writes against the host passed in Initialise. Initialise fills the public
' folder checkbox, the permission combo and the custom path controls from stored options and
' server-wide settings. The change handlers set Dirty, CanApplyChanges checks the path, and
' ApplyChanges writes the options back. ApplyChanges relies on msHost, msPostoffice and msMailbox,
' which only Initialise assigns. The combo's SelectedIndex is stored directly as the permission
' value: 0 is read only, 1 is read/write and 2 is per mailbox.
Imports CylaTia.Administration

Friend Class ppgMessageStore
    Inherits GenericPropertyPageControl

    Private msGroup, msPostoffice As String
    Private mbNew As Boolean
    Private mbDoRefresh As Boolean

	''' <summary>
	''' Unchecking disables the path box and browse button but keeps their text, and ApplyChanges
	''' then stores an empty MailRoot.
	''' </summary>
	Private Sub chkCustomPath_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkCustomPath.CheckStateChanged
        Dirty = True
		
		txtStorePath.Enabled = chkCustomPath.Checked
		cmdBrowse.Enabled = chkCustomPath.Checked
		
	End Sub

    Private Sub chkPublicFolders_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPublicFolders.CheckStateChanged
        Dirty = True
    End Sub

	Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
		Dim Dialog As New FolderBrowserDialog()

		' The dialog opens at the current path, and Cancel leaves both the text and Dirty
		' unchanged.
		Dialog.SelectedPath = txtStorePath.Text
		
		If (Dialog.ShowDialog() = DialogResult.OK) Then
			txtStorePath.Text = Dialog.SelectedPath
			Dirty = True
        End If

    End Sub

    ''' <summary>
    ''' An empty msMailbox means the page edits the postoffice, and a non-empty one means it edits
    ''' that single mailbox.
    ''' </summary>
    Dim msHost, msMailbox As String

	Protected Overrides Sub Initialise(ByVal Data As Generic.Dictionary(Of String, Object))
        Dim bCustomPathsEnabled, bEnableCustomPath As Boolean
		' The Dictionary indexer throws KeyNotFoundException if "postoffice" or "host" is absent,
		' while "mailbox" is optional.
		msPostoffice = CStr(Data("postoffice"))
        msHost = CStr(Data("host"))

        If (Data.ContainsKey("mailbox")) Then
            msMailbox = CStr(Data("mailbox"))
        Else
            msMailbox = ""
        End If

        ' This restricts the box to existing directories and reports errors through ErrorProvider,
        ' and txtStorePath.Validate in CanApplyChanges relies on it.
        txtStorePath.ApplyCommonRestrictionSettings(CylaTia.Administration.Console.RestrictedInputTextBox.CommonRestriction.ExistingDirectory, ErrorProvider)

        Using Option1 As New SystemOption

			With Option1

				.Host = msHost
				.SetHost()
				.Query = msPostoffice
				.ValueName = "Public Folders"
				.Scope = CylaTia.Administration.SystemOption.ScopeEnum.PostOffice
				.GetOption()

                ' Only the exact stored value "1" counts as enabled, so an empty or any other
                ' value leaves the box unchecked.
                chkPublicFolders.Checked = (Option1.Value = "1")

            End With

            cboPublicFolders.Items.Add("Public folders are read only")
            cboPublicFolders.Items.Add("Public folders are read/write")

            ' The per mailbox item exists only at postoffice level, so a mailbox page offers
            ' indexes 0 and 1 only.
            If (String.IsNullOrEmpty(msMailbox)) Then
                cboPublicFolders.Items.Add("Public folder permissions per mailbox")
            Else
                ' This config is done at the postoffice level
                chkPublicFolders.Enabled = False
                chkPublicFolders.Text = "Public folders are enabled for postoffice"
            End If

            cboPublicFolders.SelectedIndex = 0 ' Select read only

            Dim iPermitted As Integer = GetPublicFolderEditingPermitted(msHost)
            Dim sPublicFolderMethod As String

            ' Any server value other than 2 is used directly as the combo index and locks the
            ' combo, so it must lie within the item count or SelectedIndex throws
            ' ArgumentOutOfRangeException.
            If (iPermitted <> 2) Then
                cboPublicFolders.Enabled = False
                lblPublicFolders.Visible = True
                cboPublicFolders.SelectedIndex = iPermitted
            Else
                cboPublicFolders.Enabled = True
                lblPublicFolders.Visible = False

                Using SQL As New SystemOption
                    With SQL
                        .Host = msHost
                        .SetHost()
                        .Scope = CylaTia.Administration.SystemOption.ScopeEnum.PostOffice
                        .Query = msPostoffice
                        .ValueName = "WebMail-Public-Folders-Modification-Permitted"
                        .GetOption()
                        sPublicFolderMethod = Trim(.Value)
                    End With

                    ' For a mailbox, the postoffice-level value decides: "0" or empty forces read
                    ' only, "1" forces read/write, and "2" falls through to the mailbox's own
                    ' setting.
                    If (Not String.IsNullOrEmpty(msMailbox)) Then ' This is a mailbox
                        Select Case sPublicFolderMethod
                            Case "0", "" ' Disabled
                                cboPublicFolders.SelectedIndex = 0 ' Read only
                                cboPublicFolders.Enabled = False
                                lblPublicFolders.Text = "This option is disabled for all mailboxes in postoffice"
                                lblPublicFolders.Visible = True

                            Case "1" ' Enabled for all
                                cboPublicFolders.SelectedIndex = 1 ' Read/write
                                cboPublicFolders.Enabled = False
                                lblPublicFolders.Text = "This option is set for all mailboxes in postoffice"
                                lblPublicFolders.Visible = True

                            Case "2" ' Configure per mailbox
                                cboPublicFolders.Enabled = True
                                SQL.Scope = CylaTia.Administration.SystemOption.ScopeEnum.Mailbox
                                SQL.Query = msPostoffice & "/" & msMailbox
                                SQL.GetOption()
                                sPublicFolderMethod = Trim(SQL.Value)

                                Dim sScope As String = CStr(CylaTia.Administration.SystemOption.ScopeEnum.Mailbox)
                                Dim sQuery As String = msPostoffice & "/" & msMailbox
                                Dim sValueName As String = "WebMail-Public-Folders-Modification-Permitted"
                                Dim sDefaultValue As String = ""
                                Dim sIniFileName As String = ""
                                Dim oOption As SystemOption = Nothing

                                ' A result of "0" gives read only, and any other result, including
                                ' the empty default, gives read/write.
                                Dim result As String = SystemOption.GetSystemOption(sScope, sQuery, sValueName, sDefaultValue, sIniFileName, oOption)

                                If (result = "0") Then
                                    sPublicFolderMethod = "0"
                                Else
                                    sPublicFolderMethod = "1"
                                End If
                        End Select
                    End If

                    ' A value that matches no case keeps the earlier selection, which is 0 unless
                    ' changed above.
                    Select Case sPublicFolderMethod
                        Case "0", "" ' Disabled
                            cboPublicFolders.SelectedIndex = 0
                        Case "1" ' Enabled for all
                            cboPublicFolders.SelectedIndex = 1
                        Case "2" ' Configure per mailbox
                            cboPublicFolders.SelectedIndex = 2
                    End Select

                End Using
            End If

            ' The visibility of chkCustomPath set here later tells ApplyChanges whether to write
            ' MailRoot at all.
            bCustomPathsEnabled = (GetCustomPathsEnabled(msHost) <> 0)

            frCustomPaths.Text = "Custom Paths " & IIf(bCustomPathsEnabled, "Enabled", "Disabled")

			lblCustomDisable.Visible = Not bCustomPathsEnabled
            chkCustomPath.Visible = bCustomPathsEnabled
            txtStorePath.Visible = bCustomPathsEnabled
            cmdBrowse.Visible = bCustomPathsEnabled
            lblCustomEnable.Visible = bCustomPathsEnabled

            If (GetCustomPathsEnabled(msHost) <> 0) Then

                ' Option1 keeps the host set earlier, so only the query, name and scope are reset.
                With Option1

                    .Query = msPostoffice
                    .ValueName = "MailRoot"
                    .Scope = CylaTia.Administration.SystemOption.ScopeEnum.PostOffice
                    .GetOption()

                    ' An empty MailRoot means no custom path, so the checkbox starts cleared and
                    ' the path controls are disabled.
                    bEnableCustomPath = Not String.IsNullOrEmpty(.Value)

                    chkCustomPath.Checked = bEnableCustomPath
                    txtStorePath.Enabled = bEnableCustomPath
                    cmdBrowse.Enabled = bEnableCustomPath

                    ' Setting Checked and Text here can raise the change handlers, which set
                    ' Dirty.
                    txtStorePath.Text = .Value

                End With
            End If

        End Using

	End Sub
	Protected Overrides Function CanApplyChanges() As Boolean
		Dim bResult As Boolean = True

		' The path is checked only when a custom path is selected, since an unchecked path is
		' saved as empty anyway.
		If (chkCustomPath.Checked) Then
			bResult = bResult And txtStorePath.Validate(Nothing)
		End If
		
		Return bResult
		
	End Function

	''' <summary>
	''' Any exception sets Success to False and is reported. Options written before the failure stay
	''' written, because each SetOption saves at once.
	''' </summary>
	Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        Try

			Dim Folder As StoreFolders

            Using Option1 As New SystemOption

                With Option1
                    .Host = msHost
                    .SetHost()
                    .Scope = CylaTia.Administration.SystemOption.ScopeEnum.PostOffice
                    .Query = msPostoffice
                    .ValueName = "Public Folders"
                    .Value = IIf(chkPublicFolders.Checked, "1", "0")
                    .SetOption()

                    ' Each apply with the box checked calls AddFolder for an empty-named folder
                    ' under the postoffice's public folder root.
                    If (chkPublicFolders.Checked) Then
                        Folder = New StoreFolders
                        Folder.ParentFolderPath = Folder.GetFolderRoot(StoreFolders.FolderRootType.PublicFolder, msPostoffice)
                        Folder.FolderName = ""
                        Folder.AddFolder()
                    End If

                End With

                ' The combo is disabled when the server or the postoffice forces the value, and
                ' then nothing is written. For example, choosing read/write on a mailbox page
                ' stores "1" at mailbox scope under postoffice/mailbox.
                If (cboPublicFolders.Enabled = True) Then ' Enabled when permissions are configurable
                    If (Not String.IsNullOrEmpty(msMailbox)) Then
                        Option1.Scope = CylaTia.Administration.SystemOption.ScopeEnum.Mailbox
                        Option1.Query = msPostoffice & "/" & msMailbox
                    Else
                        Option1.Scope = CylaTia.Administration.SystemOption.ScopeEnum.PostOffice
                        Option1.Query = msPostoffice
                    End If

                    Option1.ValueName = "WebMail-Public-Folders-Modification-Permitted"
                    Option1.Value = cboPublicFolders.SelectedIndex
                    Option1.SetOption()
                End If

                ' MailRoot is written only when server-wide custom paths were enabled during
                ' Initialise.
                If (chkCustomPath.Visible = True) Then
                    With Option1
                        .Scope = CylaTia.Administration.SystemOption.ScopeEnum.PostOffice
                        .Query = msPostoffice
                        .ValueName = "MailRoot"
                        ' Unchecking stores an empty string, which Initialise reads back as the
                        ' custom path being turned off.
                        .Value = IIf(chkCustomPath.Checked, txtStorePath.Text, "")
                        .SetOption()
                    End With
                End If

            End Using

		Catch ex As Exception
			Success = False
			BrateTecSnapIn.ReportSnapInException(ex, Nothing)
		End Try
		
	End Sub

    Private Sub txtStorePath_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStorePath.TextChanged
        Dirty = True
    End Sub

    Private Sub ppgMessageStore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub cboPublicFolders_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPublicFolders.SelectedIndexChanged
        Dirty = True
    End Sub
End Class
