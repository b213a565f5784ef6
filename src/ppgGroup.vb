' Edits one mail group in a postoffice on a given host: its name, its enabled state and the
' external addresses mapped to it. Initialise reads the postoffice, group and host from the data
' dictionary and either loads an existing group and its address maps or marks the page as new. The
' button and text handlers change only the on-screen list and the Dirty flag. Nothing is written
' until CanApplyChanges passes and ApplyChanges creates or edits the group and rebuilds its
' mappings. Groups and mappings are tied together by a destination of the form
' [SF:postoffice/group], so msGroup must keep the old name until the mappings have been rebuilt.
Imports CylaTia.Framework
Imports CylaTia.Administration

Friend Class ppgGroup
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' Group name as last loaded or saved, and empty for a new group. During a rename, ApplyChanges
    ''' relies on it still holding the old name so it can find the old mappings and members.
    ''' </summary>
    Private msGroup As String
    Private msAccount As String
    Private mbNew As Boolean
    ''' <summary>
    ''' Set when the name or disabled state changes or when a group is created, so that ApplyChanges
    ''' calls RefreshSubject only in those cases.
    ''' </summary>
    Private mbDoRefresh As Boolean
    Private msHost As String

    Private _Group As Group
    ''' <summary>
    ''' Set by ApplyChanges to the Group object it used for the write, once that write has
    ''' succeeded.
    ''' </summary>
    Public Property [Group] As Group
        Get
            Return _Group
        End Get
        Protected Set(value As Group)
            _Group = value
        End Set
    End Property

    Private Sub chkDisabled_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDisabled.CheckStateChanged
        Dirty = True
        mbDoRefresh = True
    End Sub

    Private Sub cmdAddMapping_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddMapping.Click
        Dim sAddress As String
        Dim sAccount As String
        Dim sGroup As String

        sAddress = frmMapping.AddMapping(msAccount, msHost)
        If Not String.IsNullOrEmpty(sAddress) Then
            ' The comparison ignores case, so adding User@x while user@x is already listed does
            ' nothing.
            For Each sCurrentAddress As String In lstMappings.Items
                If sCurrentAddress.ToLower() = sAddress.ToLower() Then
                    ' Already in the list - just exit
                    Return
                End If
            Next

            ' Cleared before the lookup; the message below shows whatever postoffice and target
            ' these hold after SMTPMappingExists returns.
            sAccount = String.Empty
            sGroup = String.Empty

            ' Check if the mapping already exists
            If (AddressMap.SMTPMappingExists(sAddress, sAccount, sGroup, msHost)) Then
                ' When the lookup reports the address as already mapped, the add is refused and
                ' neither the list nor Dirty changes.
                System.Windows.Forms.MessageBox.Show("The email address you wish to add is already being used in postoffice " & sAccount & " (mapped to: " & sGroup & ").", "Duplicate Mapping", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            lstMappings.Items.Add(sAddress)
            Dirty = True
        End If
    End Sub

    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
        If (lstMappings.SelectedIndex >= 0) Then
            lstMappings.Items.RemoveAt(lstMappings.SelectedIndex)
            Dirty = True
        End If

        ' Disabled even when nothing was removed; lstMappings_SelectedIndexChanged enables it
        ' again once an item is selected.
        cmdRemove.Enabled = False
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        msAccount = CType(Data("postoffice"), String)
        msGroup = CType(Data("group"), String)
        msHost = CType(Data("host"), String)

        mbDoRefresh = False

        ' Every validation of txtGroup goes through ValidateGroupName, including the one that
        ' CanApplyChanges triggers.
        txtGroup.RestrictionFunction = New RestrictedInputTextBox.ValidationTest(AddressOf ValidateGroupName)
        txtGroup.ErrorProvider = Me.ErrorProvider

        ' A missing or empty group name means create mode: the name box stays editable and the
        ' group starts enabled.
        If String.IsNullOrEmpty(msGroup) Then
            ' New Group
            mbNew = True
            MarkAsNew()
            chkDisabled.Checked = False
            txtGroup.ReadOnly = False
        Else
            Using oGroup As New Group
                With oGroup
                    .Host = msHost
                    .SetHost()
                    .GroupFile = ""
                    .GroupName = msGroup
                    .GroupStatus = -1
                    .Postoffice = msAccount
                    .RecipientAddress = ""
                End With
                ' GetGroup returns 0 when the group cannot be loaded; otherwise GroupStatus is
                ' read from the loaded record.
                If oGroup.GetGroup = 0 Then
                    MessageBox.Show("Failed to load group", "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                    Exit Sub
                Else
                    txtGroup.Text = msGroup
                    ' Status 1 means enabled, so any other value, such as 0, shows as disabled;
                    ' ApplyChanges writes 0 when the box is checked and 1 when it is not.
                    chkDisabled.Checked = (oGroup.GroupStatus <> 1)

                    Using oMailUserMap As New AddressMap
                        With oMailUserMap
                            .Host = msHost
                            .SetHost()
                            .Account = msAccount
                            .DestinationAddress = "[SF:" & msAccount & "/" & msGroup & "]"
                            .Scope = ""
                            .SourceAddress = ""
                            .Status = -1
                        End With
                        ' If no address map points at [SF:postoffice/group], the page stops here,
                        ' without listing mappings or focusing the name box.
                        If oMailUserMap.GetAddressMap = 0 Then
                            MessageBox.Show("Could not get any external address maps for the group " & msGroup, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End Using
                End If
            End Using
        End If

        ' Also runs for a new group, where msGroup is empty and the destination searched is
        ' [SF:postoffice/].
        GetMailUserMapping(msHost)

        txtGroup.SelectAll()
        txtGroup.Focus()
    End Sub

    Private Sub lstMappings_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstMappings.SelectedIndexChanged
        cmdRemove.Enabled = (lstMappings.SelectedIndex >= 0)
    End Sub

    ' Test group name for validity
    Private Function ValidateGroupName(ByVal GroupName As String) As RestrictedInputTextBox.ValidationResult
        ' The checks run in order and the message of the first failure is returned. Only a new
        ' group is checked against existing groups and mappings; renaming an existing group onto a
        ' name in use is caught in ApplyChanges instead.
        Dim oResult As New RestrictedInputTextBox.ValidationResult

        ' Check if a group name has been entered
        oResult.Valid = Not String.IsNullOrEmpty(GroupName)
        If Not oResult.Valid Then
            oResult.Message = "You must enter a group name."
            Return oResult
        End If

        ' Check if a valid group name has been entered
        oResult.Valid = ValidName(GroupName)
        If Not oResult.Valid Then
            oResult.Message = "Must be a valid group name."
            Return oResult
        End If

        If mbNew Then
            ' Check if a group with this name already exists
            oResult.Valid = Not GroupExists(msAccount, GroupName, msHost)
            If Not oResult.Valid Then
                oResult.Message = "This group name already exists - please choose another."
                Return oResult
            End If

            ' Check if a mailbox has already been created with this name
            oResult.Valid = Not DestinationMappingExists(msAccount, GroupName, msHost)
            If Not oResult.Valid Then
                oResult.Message = "This group name is already in use for either a mailbox or another group - please choose another."
                Return oResult
            End If
        End If

        Return oResult
    End Function

    Protected Overrides Function CanApplyChanges() As Boolean
        Dim bResult As Boolean = True
        ' The validation result is kept and the list check still runs, so with an empty name and
        ' an empty list both errors are marked and False is returned.
        bResult = txtGroup.Validate(Nothing) And bResult

        If lstMappings.Items.Count = 0 Then
            bResult = False
            ErrorProvider.SetError(lstMappings, "You need to add at least one external address for this group.")
            cmdAddMapping.Focus()
        End If

        Return bResult
    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try
            If mbNew Then
                ' Status is 0 when the disabled box is checked and 1 otherwise; the recipient is
                ' the same [SF:postoffice/name] destination that the mappings point at.
                Dim oGroup As New Group
                    With oGroup
                        .Host = msHost
                        .SetHost()
                        .GroupFile = ""
                        .GroupName = txtGroup.Text
                        .GroupStatus = CInt(IIf(chkDisabled.Checked, 0, 1))
                        .Postoffice = msAccount
                        .RecipientAddress = "[SF:" & msAccount & "/" & txtGroup.Text & "]"
                    End With

                    With oGroup
                        .Host = msHost
                        .SetHost()
                        .AddGroup()
                    End With

                    ' We will remap the default mappings for the group here
                    ' delete the default new mapping for this group
                    Dim sDestination As String

                    Dim sSMTPType As String

                    ' msGroup is still empty for a new group, so the name just saved is used; msGroup
                    ' is replaced only after the mappings are rebuilt.
                    sDestination = "[SF:" & msAccount & "/" & oGroup.GroupName & "]"
                    ' Mappings to the new destination are deleted first, and then one SF mapping
                    ' is created for each listed address.
                    DeleteMapping(sDestination, msAccount, msHost)

                    For Each sNAddress As String In lstMappings.Items
                        sSMTPType = "SF"
                        CreateMapping(sSMTPType, sNAddress, msAccount, oGroup.GroupName, msHost)
                    Next

                    msGroup = oGroup.GroupName
                    ' Clearing mbNew makes later validations skip the existence checks and sends
                    ' later applies down the edit path; mbDoRefresh forces a refresh so the new
                    ' entry appears.
                    mbNew = False
                    mbDoRefresh = True
                    [Group] = oGroup
            Else
                Dim oGroup As New Group
                    Dim sGroup As String
                    Dim iStatus As Integer
                    Dim sSMTPType As String

                    With oGroup
                        .Host = msHost
                        .SetHost()
                        .GroupFile = ""
                        .GroupName = txtGroup.Text
                        .GroupStatus = CInt(IIf(chkDisabled.Checked, 0, 1))
                        .Postoffice = msAccount
                        .RecipientAddress = "[SF:" & msAccount & "/" & txtGroup.Text & "]"
                    End With

                    ' Check if the New Group name already exists
                    If msGroup.ToUpper() <> txtGroup.Text.ToUpper() Then
                        With oGroup
                            .Host = msHost
                            .SetHost()
                            .GroupFile = ""
                            .GroupName = txtGroup.Text
                            .GroupStatus = -1
                            .Postoffice = msAccount
                            .RecipientAddress = ""
                            ' GetGroup returns 1 when a group with the new name is found, and the
                            ' apply is abandoned before anything is written. A change of letter
                            ' case alone, such as Team to TEAM, skips this check.
                            If .GetGroup() = 1 Then
                                MessageBox.Show("The new group name already exists. Please choose another.", "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                                Success = False
                                Exit Sub
                            End If
                        End With
                    End If

                    ' Before successful update
                    With oGroup
                        .Host = msHost
                        .SetHost()
                        .GroupFile = ""
                        .GroupName = msGroup
                        .GroupStatus = -1
                        .Postoffice = msAccount
                        .RecipientAddress = ""
                        ' Reloads the group under its old name so that GroupFile, which is passed
                        ' to EditGroup below, holds the stored value; this overwrites the fields
                        ' set above.
                        .GetGroup()
                    End With

                    ' Updating the group here.
                    sGroup = txtGroup.Text
                    iStatus = CInt(IIf(chkDisabled.Checked, 0, 1))

                    With oGroup
                        ' Writes the new destination, the new name, the reloaded GroupFile and the
                        ' status taken from the checkbox.
                        .EditGroup("[SF:" & msAccount & "/" & sGroup & "]", msAccount, sGroup, oGroup.GroupFile, iStatus)
                    End With

                    ' We will remap the default mappings for the group here

                    ' delete the default new mapping for this group
                    Dim sDestination As String

                    Dim sNAddress As String

                    ' msGroup still holds the old name at this point. For example, renaming team
                    ' to staff in postoffice sales deletes the maps to [SF:sales/team] and
                    ' recreates the listed addresses against staff.
                    sDestination = "[SF:" & msAccount & "/" & msGroup & "]"
                    DeleteMapping(sDestination, msAccount, msHost)

                    For Each sNAddress In lstMappings.Items
                        sSMTPType = "SF"
                        ' remap the group properly here
                        CreateMapping(sSMTPType, sNAddress, msAccount, sGroup, msHost)
                    Next

                    ' check if the group name has changed 
                    If msGroup.ToUpper() <> sGroup.ToUpper() Then
                        ' If the name of the group is changed, the members of the
                        ' group are moved to the new name.
                        Administration.Group.MoveGroupMembers(msAccount, msHost, msGroup, sGroup)
                    End If

                    ' Updated only after the mappings and members have moved, because those steps
                    ' need the old name.
                    msGroup = txtGroup.Text
                    [Group] = oGroup
            End If

            ' The refresh happens only when the name or status changed or a group was created, and
            ' the flag is cleared before it runs.
            If mbDoRefresh Then
                mbDoRefresh = False
                RefreshSubject()
            End If

        Catch ex As Exception
            ' Catch exception here
            Success = False
            ' Any exception sets Success to False and is reported; steps already completed, such
            ' as AddGroup or DeleteMapping, are not undone.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    Private Sub txtGroup_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGroup.TextChanged
        Dirty = True
        mbDoRefresh = True
    End Sub

    ' Load the external addresses that are mapped to this group.
    Private Sub GetMailUserMapping(Optional ByVal sHost As String = "")
        Using oMailUserMap As New AddressMap
            With oMailUserMap
                ' The host is set only when one is passed in.
                If (Not String.IsNullOrEmpty(sHost)) Then
                    .Host = sHost
                    .SetHost()
                End If
                .Account = msAccount
                .DestinationAddress = "[SF:" & msAccount & "/" & msGroup & "]"
                .Scope = ""
                .SourceAddress = ""
                .Status = -1
            End With
            ' FindFirstAddressMap and FindNextAddressMap return 1 while a map is found; each found
            ' SourceAddress is converted to its SMTP form and added to the list.
            If oMailUserMap.FindFirstAddressMap = 1 Then
                Do
                    lstMappings.Items.Add(CylaTia.Provision.ProvisionCylaTia.GetAddressMapAddress(oMailUserMap.SourceAddress, "SMTP"))
                    ' The search fields are set back to the same criteria before each
                    ' FindNextAddressMap, because the found record is read back through these same
                    ' properties.
                    With oMailUserMap
                        .Account = msAccount
                        .DestinationAddress = "[SF:" & msAccount & "/" & msGroup & "]"
                        .Scope = ""
                        .SourceAddress = ""
                        .Status = -1
                    End With
                Loop While oMailUserMap.FindNextAddressMap = 1
            End If
        End Using
    End Sub

End Class
