' Shows and edits, as a property page, the domains blacklisted for one domain on a host.
' Initialise loads every status 1 blacklist entry through DomainBlacklist into the list box. It
' also keeps the domain, account and host in fields that ApplyChanges reuses. The add and remove
' buttons change only the list box and mark the page dirty; nothing reaches the server until
' ApplyChanges writes the list back.
Option Strict Off
Option Explicit On

Imports Wizard.UI

Imports CylaTia.Administration

Friend Class ppgDomainBlacklist
    Inherits GenericPropertyPageControl

    ''' <summary>
    ''' These three are filled from the page data keys "domain", "postoffice" and "host" in
    ''' Initialise, and ApplyChanges needs them set.
    ''' </summary>
    Private msDomain As String
    Private msAccount As String
    Private msHost As String

	Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim msDomainName As String

        ' A null or empty result leaves the list unchanged, while a name already listed is added a
        ' second time.
        msDomainName = frmDomainAdd.GetDomain(True)
        If Not String.IsNullOrEmpty(msDomainName) Then
            lstDomains.Items.Add(msDomainName)
            Dirty = True
        End If
	End Sub

    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click
        If (lstDomains.SelectedIndex > -1) Then
            lstDomains.Items.RemoveAt(lstDomains.SelectedIndex)
            ' Nothing is selected after the removal, so Remove stays off until the selection
            ' handler turns it back on.
            cmdRemove.Enabled = False
            Dirty = True
        End If
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        msAccount = Data("postoffice")
        msDomain = Data("domain")
        msHost = Data("host")

        Dim oDomainBlacklist As New DomainBlacklist
        With oDomainBlacklist
            .Host = msHost
            .SetHost()

            .Account = msAccount
            .BannedDomainName = ""
            .Status = 1
            .TargetDomainName = msDomain

            ' A result of 1 means a match was found, and the loop then reads that match's name
            ' back from BannedDomainName.
            If (oDomainBlacklist.FindFirstBlacklist() = 1) Then

                Do
                    lstDomains.Items.Add(.BannedDomainName)

                    ' The filter fields are set again before each FindNextBlacklist call, because
                    ' the matches are read out of the same object the filter lives in.
                    .Account = msAccount
                    .BannedDomainName = ""
                    .Status = 1
                    .TargetDomainName = msDomain

                Loop While (.FindNextBlacklist() = 1)
            End If
        End With

    End Sub

    Private Sub lstDomains_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstDomains.SelectedIndexChanged
        If (lstDomains.SelectedIndex >= 0) Then
            cmdRemove.Enabled() = True
        End If
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Try

            Dim oDomainBlacklist As New DomainBlacklist
            Dim smsDomain As String
            With oDomainBlacklist
                .Host = msHost
                .SetHost()

                .Account = msAccount
                .BannedDomainName = ""
                ' Apply rewrites the whole list. Every blacklist entry (status 1) for this domain is
                ' removed first, then each listed domain is added back; restriction entries stay.
                .Status = 1
                .TargetDomainName = msDomain
                .RemoveBlacklist()

                For Each smsDomain In lstDomains.Items
                    .Account = msAccount
                    .BannedDomainName = smsDomain
                    .Status = 1
                    .TargetDomainName = msDomain
                    ' A failed add only warns and moves on, so Success is left as it was and the
                    ' remaining domains are still written.
                    If (.AddBlacklist() = 0) Then
                        MessageBox.Show("Could not add domain: " & smsDomain, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                Next
            End With

        Catch e As Exception
            BrateTecSnapIn.ReportSnapInException(e, Nothing)
            Success = False
        End Try

    End Sub

End Class
