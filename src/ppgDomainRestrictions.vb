' Shows and edits the mail domains that one domain and postoffice may send to, stored as ALLOWED
' DomainBlacklist records. A separate LIMITDOMAINS record named "*" switches the restriction on.
' Initialise loads the keys, fills the list and reads the checkbox from the store. Add and Remove
' write records at once, while the checkbox is written only in ApplyChanges. Every record is keyed
' on msDomain and msAccount, so Initialise must run before any other call.
Option Strict Off
Option Explicit On

Imports LorbeVo.VBLIB
Imports CylaTia.Administration
Partial Public Class ppgDomainRestrictions
    Inherits GenericPropertyPageControl

    Private msDomain As String
    Private msAccount As String
    Private msHost As String

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim sResult As String
        sResult = String.Empty

        ' GetInput returns True only when confirmed, and then sResult holds the text that was
        ' entered.
        If InputBox.GetInput("Domain Restriction", "Please specify the mail domain that is allowed to recieve mail from this domain:", sResult) Then
            If Domain.ValidDomain(sResult, True) = False Then
                MessageBox.Show("This domain specified was not valid.", "Invalid Domain", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                ' The record is written before the list item appears, so the list reflects what is
                ' stored.
                AddDomainRestriction(msDomain, msAccount, sResult)
                lstRestrictedDomains.Items.Add(sResult)
            End If
        End If
    End Sub

    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
        If lstRestrictedDomains.SelectedIndex >= 0 Then

            Dim lSel As Integer
            ' The index is taken before the record is removed, so the same row is deleted from the
            ' list afterwards.
            lSel = lstRestrictedDomains.SelectedIndex()
            Dim sDomain As String
            sDomain = lstRestrictedDomains.SelectedItem
            RemoveDomainRestriction(msDomain, msAccount, sDomain)
            lstRestrictedDomains.Items.RemoveAt(lSel)
        End If
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As Dictionary(Of String, Object))

        ' The account name comes from the "postoffice" entry.
        msAccount = CStr(Data("postoffice"))
        msDomain = CStr(Data("domain"))
        msHost = CStr(Data("host"))

        ' The list is cleared and refilled with no selection, so SetFormState then disables
        ' Remove.
        ListDomainRestrictions(msDomain, msAccount)
        chkRestrictDomains.Checked = GetDomainRestrictionState(msDomain, msAccount)

        SetFormState()

    End Sub

    Private Sub ListDomainRestrictions(ByVal TargetDomain As String, ByVal AccountName As String)
        lstRestrictedDomains.Items.Clear()
        Dim oDomains As DomainBlacklist = New DomainBlacklist

        ' Acts as a search template: ALLOWED records for this account and target domain, with the
        ' banned name left blank.
        oDomains.Host = ""
        oDomains.Account = AccountName
        oDomains.BannedDomainName = ""
        oDomains.TargetDomainName = TargetDomain
        oDomains.Status = BlacklistStatus.ALLOWED

        Dim nCounter As Integer
        nCounter = 0
        ' A return of 1 means a record was found, and BannedDomainName then holds its name.
        If oDomains.FindFirstBlacklist() = 1 Then
            Do
                lstRestrictedDomains.Items.Add(oDomains.BannedDomainName)

                ' The filter fields are set again before each FindNextBlacklist. After k names are
                ' added nCounter is k, and the loop goes on while k <= 1000, so at most 1001 names
                ' are listed.
                oDomains.Account = AccountName
                oDomains.BannedDomainName = ""
                oDomains.TargetDomainName = TargetDomain
                oDomains.Status = BlacklistStatus.ALLOWED
                nCounter += 1

            Loop While nCounter <= 1000 AndAlso oDomains.FindNextBlacklist() = 1

        End If
    End Sub

    Private Sub AddDomainRestriction(ByVal TargetDomain As String, ByVal AccountName As String, ByVal RestrictionDomainName As String)
        Dim oDomains As DomainBlacklist = New DomainBlacklist

        oDomains.Host = ""
        ' The record is keyed on the fields, not the parameters; every caller here passes those
        ' same fields.
        oDomains.Account = msAccount
        oDomains.TargetDomainName = msDomain
        oDomains.BannedDomainName = RestrictionDomainName
        oDomains.Status = BlacklistStatus.ALLOWED
        oDomains.AddBlacklist()

    End Sub


    Private Sub SetFormState()

        ' Remove is enabled only while a list row is selected.
        cmdRemove.Enabled = (lstRestrictedDomains.SelectedIndex >= 0)

    End Sub

    Private Sub RemoveDomainRestriction(ByVal TargetDomain As String, ByVal AccountName As String, ByVal RestrictionDomainName As String)
        Dim oDomains As DomainBlacklist = New DomainBlacklist

        oDomains.Host = ""
        oDomains.Account = msAccount
        oDomains.TargetDomainName = msDomain
        oDomains.BannedDomainName = RestrictionDomainName
        oDomains.Status = BlacklistStatus.ALLOWED
        oDomains.RemoveBlacklist()

    End Sub

    Private Sub SetDomainRestrictionState(ByVal TargetDomain As String, ByVal AccountName As String, ByVal bEnabled As Boolean)
        Dim oDomains As DomainBlacklist = New DomainBlacklist

        oDomains.Host = ""
        oDomains.Account = msAccount
        oDomains.TargetDomainName = msDomain
        ' The "*" name with LIMITDOMAINS status is the on/off marker for the whole restriction.
        oDomains.BannedDomainName = "*"
        oDomains.Status = BlacklistStatus.LIMITDOMAINS

        If bEnabled Then
            oDomains.AddBlacklist()
        Else
            oDomains.RemoveBlacklist()
        End If

    End Sub

    Private Function GetDomainRestrictionState(ByVal TargetDomain As String, ByVal AccountName As String) As Boolean
        Dim oDomains As DomainBlacklist = New DomainBlacklist

        oDomains.Host = ""
        oDomains.Account = msAccount
        oDomains.TargetDomainName = msDomain
        oDomains.BannedDomainName = "*"
        oDomains.Status = BlacklistStatus.LIMITDOMAINS

        ' True when the marker record exists.
        Return (oDomains.GetBlacklist() = 1)

    End Function

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)

        Try

            ' With no allowed domains the restriction is forced off before saving.
            If lstRestrictedDomains.Items.Count <= 0 Then
                chkRestrictDomains.Checked = False
            End If

            ' An unchecked box removes the marker record; any other state adds it.
            SetDomainRestrictionState(msDomain, msAccount, chkRestrictDomains.CheckState() <> CheckState.Unchecked)
            SetFormState()

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            ' Success is changed only on failure; otherwise it keeps the caller's value.
            Success = False
        End Try
    End Sub

    Private Sub chkRestrictDomains_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRestrictDomains.CheckedChanged
        ' Only the checkbox marks the page dirty, because adds and removes are already saved.
        Dirty = True
    End Sub

    Private Sub lstRestrictedDomains_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstRestrictedDomains.SelectedIndexChanged
        SetFormState()
    End Sub

End Class
