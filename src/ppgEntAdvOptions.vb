' Loads and saves a host's webmail settings: its default base folder and, depending on product
' version and edition, its sharing, public folder, file store and required spellcheck options.
' Initialise fills each combo from the host's stored values and hides the groups the installation
' does not support. Each combo change marks the page dirty. ApplyChanges turns the selected
' indexes back into option values and writes them for the same host. msHost is set in Initialise
' and used by ApplyChanges, and the group visibility that Initialise sets decides which options
' ApplyChanges writes.
Imports CylaTia.Administration


Friend Class ppgEntAdvOptions
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Each selection handler only flags the page as changed; nothing is stored until ApplyChanges
    ''' runs.
    ''' </summary>
    Private Sub cboBase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBase.SelectedIndexChanged
        Me.Dirty = True
    End Sub

    Private Sub cboFilestore_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboFilestore.SelectedIndexChanged
        Me.Dirty = True
    End Sub

    Private Sub cboPublicFolders_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPublicFolders.SelectedIndexChanged
        Me.Dirty = True
    End Sub

    Private Sub cboShares_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboShares.SelectedIndexChanged
        Me.Dirty = True
    End Sub

    ''' <summary>
    ''' The dialog is modal and disposed when it closes; its result is not read here and it does not
    ''' mark this page dirty.
    ''' </summary>
    Private Sub cmdConfigureSites_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConfigureSites.Click
        Using frm As New frmAdvSiteConfig
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Cleared on every Initialise; when True, ApplyChanges shows the restart warning after the
    ''' settings are written.
    ''' </summary>
    Private mbIISRestartNeeded As Boolean

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        mbIISRestartNeeded = False
        ' Data must hold a "host" key with a String value; Dictionary.Item throws if the key is
        ' absent.
        msHost = CType(Data.Item("host"), String)

        ' Site configuration is offered only when the host is not remote.
        frSiteConfig.Visible = Not CylaTia.Administration.Console.IsRemote(msHost)

        ' An ApplicationType of ASPX, in any letter case, turns on base folder validation; with
        ' any other value every subfolder is listed.
        Dim sAppType As String = RegistryAccess.GetRegistryString("SOFTWARE\cylatia\cylatia\services\WEBMAIL", "ApplicationType", "", "")
        Dim bIsDotNet As Boolean = String.Compare(sAppType, "ASPX", True) = 0

        Dim oInfo As New System.IO.DirectoryInfo(GetWebAppBaseRoot("WebMail"))

        ' Only immediate subfolders of the webmail root are candidates; nested folders are never
        ' listed.
        For Each oSubDir As System.IO.DirectoryInfo In oInfo.GetDirectories
            Dim bAdd As Boolean = True
            If bIsDotNet Then
                bAdd = CylaTia.Administration.Web.WebApplication.Settings.IsValidBaseFolder(oSubDir, True)
            End If

            If bAdd = True Then
                cboBase.Items.Add(oSubDir.Name)
            End If
        Next

        ' Assumes at least one folder was added. Index 0 is a fallback selection, and the stored
        ' default then replaces the shown text. ApplyChanges saves SelectedItem, so the value
        ' written is the selected list entry.
        cboBase.SelectedIndex = 0
        cboBase.Text = GetDefaultBase(msHost)


        Dim iVersion As Integer = GetCylaTiaProductVersion(msHost)

        If iVersion >= 3 Then
            Dim bIsEnterprise As Boolean = IsEnterpriseInstalled(msHost)
            Dim bIsProfessional As Boolean = IsProfessionalInstalled(msHost)

            ' `And` and `Or` here act on Booleans. Example: version 5 with Enterprise gives a file
            ' store but no spellcheck. Version 6 with only Professional gives spellcheck but no
            ' file store.
            Dim bIsFilestoreAvailable As Boolean = (iVersion >= 4) And bIsEnterprise
            Dim bIsSpellcheckAvailable As Boolean = (iVersion >= 6) And (bIsEnterprise Or bIsProfessional)

            frShares.Visible = bIsEnterprise
            frPublicFolders.Visible = bIsEnterprise


            ' Sharing and public folder combos are filled only for Enterprise, which matches the
            ' visibility of their frames just above.
            If IsEnterpriseInstalled(msHost) Then
                cboShares.Items.Add("Sharing is disabled")
                cboShares.Items.Add("Sharing is available for all mailboxes")
                cboShares.Items.Add("Sharing is configured per postoffice")

                ' Item order in each combo matches the order of the enum cases, and ApplyChanges
                ' relies on it. Any unrecognised stored value selects the first, most restrictive
                ' entry.
                Select Case GetSharingOption(msHost)
                    Case SharingOption.Disabled : cboShares.SelectedIndex = 0
                    Case SharingOption.Enabled : cboShares.SelectedIndex = 1
                    Case SharingOption.EnabledPerUser : cboShares.SelectedIndex = 2
                    Case Else : cboShares.SelectedIndex = 0
                End Select

                cboPublicFolders.Items.Add("Public folders are read only")
                cboPublicFolders.Items.Add("Public folders are read/write")
                cboPublicFolders.Items.Add("Public folder permissions per postoffice")

                Select Case GetPublicFolderEditingPermitted(msHost)
                    Case PublicFolderPermitted.No : cboPublicFolders.SelectedIndex = 0
                    Case PublicFolderPermitted.Yes : cboPublicFolders.SelectedIndex = 1
                    Case PublicFolderPermitted.YesPerUser : cboPublicFolders.SelectedIndex = 2
                    Case Else : cboPublicFolders.SelectedIndex = 0
                End Select
            End If

            frFilestore.Visible = bIsFilestoreAvailable
            If bIsFilestoreAvailable Then
                cboFilestore.Items.Add("File store is disabled")
                cboFilestore.Items.Add("File store is available for all mailboxes")
                cboFilestore.Items.Add("File store is configured per postoffice")

                Select Case GetFilestoreOption(msHost)
                    Case FilestoreOption.Disabled : cboFilestore.SelectedIndex = 0
                    Case FilestoreOption.Enabled : cboFilestore.SelectedIndex = 1
                    Case FilestoreOption.EnabledPerUser : cboFilestore.SelectedIndex = 2
                    Case Else : cboFilestore.SelectedIndex = 0
                End Select
            End If

            frSpellcheck.Visible = bIsSpellcheckAvailable
            If bIsSpellcheckAvailable Then
                cboSpellcheck.Items.Add("Require spellcheck is disabled")
                cboSpellcheck.Items.Add("Require spellcheck for all mailboxes")
                cboSpellcheck.Items.Add("Require spellcheck configured per postoffice")

                Select Case GetSpellcheckOption(msHost)
                    Case SpellcheckOption.Disabled : cboSpellcheck.SelectedIndex = 0
                    Case SpellcheckOption.Enabled : cboSpellcheck.SelectedIndex = 1
                    Case SpellcheckOption.EnabledPerUser : cboSpellcheck.SelectedIndex = 2
                    Case Else : cboSpellcheck.SelectedIndex = 0
                End Select
            End If

        Else
            ' Below version 3 all four option groups are hidden, so ApplyChanges writes only the
            ' base folder.
            frPublicFolders.Visible = False
            frShares.Visible = False
            frFilestore.Visible = False
            frSpellcheck.Visible = False
        End If
    End Sub

    Private msHost As String

    ''' <summary>
    ''' Hidden groups are skipped, so their stored values are left untouched. An exception is
    ''' reported and sets Success to False.
    ''' </summary>
    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            ' Written first. If no item is selected, the exception skips every later write and
            ' Success is set to False.
            SetDefaultBase(cboBase.SelectedItem.ToString, msHost)
            If frPublicFolders.Visible = True Then
                Dim iOption As Integer = PublicFolderPermitted.No

                ' A SelectedIndex of -1 or above 2 matches no case and keeps the initial No value.
                ' The other three groups follow the same rule with their own first value.
                Select Case cboPublicFolders.SelectedIndex
                    Case 0 : iOption = PublicFolderPermitted.No
                    Case 1 : iOption = PublicFolderPermitted.Yes
                    Case 2 : iOption = PublicFolderPermitted.YesPerUser
                End Select
                SetPublicFolderEditingPermitted(iOption, msHost)
            End If

            If frShares.Visible = True Then
                Dim iOption As Integer = SharingOption.Disabled

                Select Case cboShares.SelectedIndex
                    Case 0 : iOption = SharingOption.Disabled
                    Case 1 : iOption = SharingOption.Enabled
                    Case 2 : iOption = SharingOption.EnabledPerUser
                End Select
                SetSharingOption(iOption, msHost)
            End If

            If frFilestore.Visible = True Then
                Dim iOption As Integer = FilestoreOption.Disabled

                Select Case cboFilestore.SelectedIndex
                    Case 0 : iOption = FilestoreOption.Disabled
                    Case 1 : iOption = FilestoreOption.Enabled
                    Case 2 : iOption = FilestoreOption.EnabledPerUser
                End Select
                SetFilestoreOption(iOption, msHost)
            End If

            If frSpellcheck.Visible = True Then
                Dim iOption As Integer = SpellcheckOption.Disabled

                Select Case cboSpellcheck.SelectedIndex
                    Case 0 : iOption = SpellcheckOption.Disabled
                    Case 1 : iOption = SpellcheckOption.Enabled
                    Case 2 : iOption = SpellcheckOption.EnabledPerUser
                End Select
                SetSpellcheckOption(iOption, msHost)
            End If

            ' Shown only after every visible group has been written without error.
            If mbIISRestartNeeded = True Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require any website using webmail to be stopped and started before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            ' Settings written before the failure stay stored; only the steps after it are
            ' skipped.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub cboSpellcheck_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSpellcheck.SelectedIndexChanged
        Me.Dirty = True
    End Sub

    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click

    End Sub
End Class
