''' <summary>
''' A property page that shows the LDAP service settings stored in the registry of one host and
''' writes them back. Initialise takes the host name from the data dictionary, fills the source-mode
''' list and sets each control from its registry value, falling back to a default when the value is
''' absent. Every control change marks the page dirty and raises a restart flag, which ApplyChanges
''' checks after saving to warn that the LDAP service must be restarted. The two return options
''' appear only for the third source mode, and they are saved only while visible.
''' </summary>
Public Class ppgLDAPGeneral

    ''' <summary>
    ''' Set only in Initialise, so ApplyChanges depends on Initialise having run first.
    ''' </summary>
    Private msHost As String = String.Empty
    ''' <summary>
    ''' Set by every change handler and never cleared here, so once set the restart warning appears
    ''' on each later apply.
    ''' </summary>
    Private mbServiceRestartNeeded As Boolean

    Private Sub chkAllowContacts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllowContacts.CheckedChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Protected Overrides Sub Initialise(ByVal Data As System.Collections.Generic.Dictionary(Of String, Object))
        Dim lVal As Integer

        ' The dictionary must hold a "host" entry, or this lookup throws.
        msHost = CType(Data("host"), String)

        ' The item order matters because the selected index itself is stored as "Source Mode": 0
        ' is directory, 1 is all addresses and 2 is the default mailbox.
        lstSource.Items.Clear()
        lstSource.Items.Add("Directory Contents (Default)")
        lstSource.Items.Add("All E-Mail Addresses (includes Directory)")
        lstSource.Items.Add("Default mailbox address (aliases as proxyaddresses)")

        ' Get the selected source then ...
        lstSource.SelectedIndex = RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\LDAP", "Source Mode", 0, msHost)

        ' Get the setting for allow personal contacts
        lVal = RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\LDAP", "Allow Personal Contacts", 1, msHost)
        ' Only a stored value of exactly 1 checks the box, so a stored 2 reads as unchecked.
        chkAllowContacts.Checked = (lVal = 1)

        ' Get the setting for returning mail attribute
        lVal = RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\LDAP", "Mail as proxyaddress", 0, msHost)
        chkReturn.Checked = (lVal = 1)

        ' Get the setting for returning directory attribute
        lVal = RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\LDAP", "Return directory", 1, msHost)
        chkReturnDirectory.Checked = (lVal = 1)

        ' The box is checked only for a DebugLevel of exactly 10; a stored 5 shows unchecked and
        ' is saved back as 0.
        lVal = RegistryAccess.GetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\LDAP\Parameters", "DebugLevel", 0, msHost)
        If lVal = 10 Then
            chkDebugLogging.Checked = True
        Else
            chkDebugLogging.Checked = False
        End If

        ' Makes the label and checkbox visibility match the mode just loaded.
        UpdateInfoText()
    End Sub

    Private Sub UpdateInfoText()
        ' An index outside 0 to 2, such as -1 with nothing selected, matches no case and leaves
        ' the label and visibility unchanged.
        Select Case lstSource.SelectedIndex
            Case 0
                lblInfo.Text = "All the email addresses in the directory can be queried."
                chkReturn.Visible = False
                chkReturnDirectory.Visible = False
            Case 1
                lblInfo.Text = "All email addresses on the server can be queried. They are returned " & _
                                "as the ""mail"" attribute. All the directory entries are also available."
                chkReturn.Visible = False
                chkReturnDirectory.Visible = False
            Case 2
                lblInfo.Text = "All email addresses on the server can be queried. Default mailbox " & _
                                        "addresses (which is either the reply to address or the best " & _
                                        "address mapping) will return as the ""mail"" attribute and " & _
                                        "the aliases for the mailbox are returned as ""proxyaddress"" attribute."
                ' ApplyChanges reads this visibility to decide whether the two return settings get
                ' saved.
                chkReturn.Visible = True
                chkReturnDirectory.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Refreshes the description first so the visibility is current before the page is marked
    ''' dirty.
    ''' </summary>
    Private Sub lstSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSource.SelectedIndexChanged
        UpdateInfoText()
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Protected Overrides Sub ApplyChanges(ByRef Success As Boolean)
        Dim lVal As Integer
        Try

            SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\LDAP", "Source Mode", lstSource.SelectedIndex, msHost)

            ' Save the setting for allow personal contacts
            lVal = IIf(chkAllowContacts.Checked, 1, 0)
            SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\LDAP", "Allow Personal Contacts", lVal, msHost)

            ' In modes 0 and 1 these boxes are hidden, so their registry values are left as they
            ' were.
            If chkReturn.Visible Then
                If chkReturn.Checked Then
                    SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\LDAP", "Mail as proxyaddress", 1, msHost)
                Else
                    SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\LDAP", "Mail as proxyaddress", 0, msHost)
                End If

                If chkReturnDirectory.Checked Then
                    SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\LDAP", "Return directory", 1, msHost)
                Else
                    SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\LDAP", "Return directory", 0, msHost)
                End If
            End If

            If chkDebugLogging.Checked Then
                SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\LDAP\Parameters", "DebugLevel", 10, msHost)
            Else
                SetRegistryLong("SOFTWARE\CylaTia\CylaTia\Services\LDAP\Parameters", "DebugLevel", 0, msHost)
            End If

            ' Shown only after all writes succeed, because any exception skips to the Catch.
            If mbServiceRestartNeeded Then
                ShowMessageboxForPropertyPage(Page, "The changes you have made require a restart of the LDAP service before they become active.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            ' A failed write stops the remaining ones, but values already written stay; Success is
            ' changed only on this path.
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
            Success = False
        End Try
    End Sub

    Private Sub chkReturn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReturn.CheckedChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub chkReturnDirectory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReturnDirectory.CheckedChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub

    Private Sub ppgLDAPGeneral_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Like the other handlers, this marks the page dirty and flags a service restart.
    ''' </summary>
    Private Sub chkDebugLogging_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDebugLogging.CheckedChanged
        Dirty = True
        mbServiceRestartNeeded = True
    End Sub
End Class
