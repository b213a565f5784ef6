' Supplies three list-based nodes for spam settings: spam-weighting criteria, a blacklist and a
' whitelist. SpamProtectionNode shows either an upgrade web page or the criteria list, depending
' on the edition. Its reset action rebuilds the weightings table from a defaults file, refreshes
' the script and repopulates the list. The blacklist and whitelist nodes ask for a domain or email
' address through frmAddIP, save it as a new entry, and then repopulate their own list views.
Imports System
Imports Microsoft.ManagementConsole
Imports Microsoft.Win32
Imports System.ComponentModel

Public Class SpamProtectionNode
    Inherits ListViewScopeNode

    Public Sub New()
        MyBase.New(True)
        Try
            Me.DisplayName = "Spam Protection"
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("SpamProtection")
            Me.SelectedImageIndex = Me.ImageIndex

            ' An edition value of exactly 100 replaces all views with one HTML page, built from
            ' the product version and edition. In that case no Properties verb or reset action is
            ' offered.
            If modLicense.GetCylaTiaEdition(gHost) = 100 Then
                Me.ViewDescriptions.Clear()
                Dim oView As New HtmlViewDescription(New Uri(String.Format("http://www.vendor.example/upgrade_standard.asp?page=spamprotection&v={0}&e={1}", CylaTia.Administration.modConfig.GetProductVersion(""), GetCylaTiaEdition(gHost))))
                oView.DisplayName = "Upgrade"
                oView.ViewType = GetType(HtmlView)
                Me.ViewDescriptions.Add(oView)

            Else
                MyBase.EnabledStandardVerbs = MyBase.EnabledStandardVerbs Or StandardVerbs.Properties
                ' The action's tag "ResetToDefault" is the string PerformAction matches to
                ' dispatch the click.
                Me.ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Reset All Values To Default", "Reset all spam weightings to their default values", -1, "ResetToDefault"))

                Dim oView As New FormViewDescription
                oView.DisplayName = "Spam Protection Criteria List"
                oView.ViewType = GetType(SpamProtectionListView)
                oView.ControlType = GetType(MmcDoubleClickListViewControl)
                Me.ViewDescriptions.Add(oView)
            End If

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then turns each line of SPAMVAL.DEF into a line of SPAMVAL.TAB, both
    ''' in the mail config directory. After that it calls Filter.UpdateSpamProtectionScript and
    ''' repopulates the list using the caller's status. Any exception is shown in a message box
    ''' instead of being reported.
    ''' </summary>
    Private Sub ResetToDefault(ByVal status As AsyncStatus)
        Try
            If MessageBox.Show("Do you wish to reset all values to their default and lose your changes?", "Reset values", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim sValue As String = String.Empty
                Dim fDefault As New System.IO.FileInfo(modConfig.GetMailConfigDirectory(gHost) & "\SPAMVAL.DEF")
                ' If the defaults file is missing, sValue stays empty and SPAMVAL.TAB is still
                ' written, with empty content.
                If fDefault.Exists Then
                    Using sR As New System.IO.StreamReader(fDefault.OpenRead)
                        While Not sR.EndOfStream
                            Dim sLine As String = sR.ReadLine
                            If Not String.IsNullOrEmpty(sLine) Then
                                ' Each line keeps tab fields 0, 2 and 3 and drops field 1. For
                                ' example, "A\tB\tC\tD" becomes "A\tC\tD", and "A\tB" becomes
                                ' "A\t\t" because the two tabs are always appended.
                                Dim sBits As String() = sLine.Split(ControlChars.Tab)
                                If sBits.Length >= 1 Then
                                    sLine = sBits(0)
                                End If
                                sLine &= vbTab
                                If sBits.Length >= 3 Then
                                    sLine &= sBits(2)
                                End If
                                sLine &= vbTab
                                If sBits.Length >= 4 Then
                                    sLine &= sBits(3)
                                End If
                            End If
                            ' Lines are joined with CRLF and no trailing newline. An empty line
                            ' reaching here while sValue is still empty adds nothing, so leading
                            ' blank lines vanish, but later blank lines are kept.
                            If String.IsNullOrEmpty(sValue) Then
                                sValue = sLine
                            Else
                                sValue &= vbCrLf & sLine
                            End If
                        End While
                    End Using
                End If
                System.IO.File.WriteAllText(modConfig.GetMailConfigDirectory(gHost) & "\SPAMVAL.TAB", sValue)

                ' Now, update the script
                Filter.UpdateSpamProtectionScript("")
                MyBase.ListView.PopulateAsynchronously(status)
            End If

        Catch ex As Exception
            MessageBox.Show("Error updating default values: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As AsyncStatus)
        Dim oTag As Object = action.Tag
        ' Any action whose tag is not "ResetToDefault" is ignored.
        If oTag = "ResetToDefault" Then
            ResetToDefault(status)
        End If
    End Sub


    Protected Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As PropertyPageCollection)
        Dim oConfig As New System.Collections.Generic.Dictionary(Of String, Object)

        Try
            oConfig.Add("host", Me.HostAddress)

            propertyPageCollection.Add(New GenericPropertyPage("Spam Protected", New ppgSpamProtection, oConfig, Nothing, Nothing))

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

End Class

''' <summary>
''' Lists blacklist entries and offers two actions, add a domain or add an email address. Both
''' actions end up in AddToBlacklist.
''' </summary>
Public Class BlacklistNode
    Inherits ListViewScopeNode

    Public Sub New()
        MyBase.New(True)
        Try
            Me.DisplayName = "Blacklist"
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("Disabled")
            Me.SelectedImageIndex = Me.ImageIndex
            Me.ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Add domain...", "Add domain to blacklist", -1, "AddDomainToBlacklist"))
            Me.ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Add email address...", "Add email address to blacklist", -1, "AddEmailToBlacklist"))

            Dim oView As New FormViewDescription
            oView.DisplayName = "Spam Protection Criteria List"
            oView.ViewType = GetType(BlacklistListView)
            oView.ControlType = GetType(MmcDoubleClickListViewControl)
            Me.ViewDescriptions.Add(oView)

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Every entry is saved with a blank Account and User and with Mode set to Domain. Whatever
    ''' string it receives is stored as Value.
    ''' </summary>
    Private Sub AddToBlacklist(ByVal sDomain As String)
        Dim oBlacklist As New CylaTia.MailboxBlacklist
        oBlacklist.Account = ""
        oBlacklist.Mode = CylaTia.BlacklistMode.Domain
        oBlacklist.User = ""
        oBlacklist.Value = sDomain
        oBlacklist.Add()
    End Sub

    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As AsyncStatus)
        Dim oTag As Object = action.Tag

        If oTag = "AddDomainToBlacklist" Then
            Dim sDomain As String = ""
            Dim sAccount As String = ""
            Dim sUser As String = ""
            ' An empty or null result, for example from a cancelled dialog, skips both the add and
            ' the refresh. sAccount and sUser are passed in but not read afterwards.
            sDomain = frmAddIP.GetDomainName(sAccount, sUser)
            If Not String.IsNullOrEmpty(sDomain) Then
                AddToBlacklist(sDomain)
                MyBase.ListView.PopulateAsynchronously(status)
            End If

        ElseIf oTag = "AddEmailToBlacklist" Then
            Dim sEmail As String = ""
            Dim sAccount As String = ""
            Dim sUser As String = ""
            sEmail = frmAddIP.GetEmailAddress(sAccount, sUser)
            If Not String.IsNullOrEmpty(sEmail) Then
                AddToBlacklist(sEmail)
                MyBase.ListView.PopulateAsynchronously(status)
            End If
        End If
    End Sub

End Class

''' <summary>
''' Mirrors BlacklistNode but writes whitelist entries. Domain and email actions both go through
''' AddToWhitelist.
''' </summary>
Public Class WhitelistNode
    Inherits ListViewScopeNode

    Public Sub New()
        MyBase.New(True)
        Try
            Me.DisplayName = "Whitelist"
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("Enabled")
            Me.SelectedImageIndex = Me.ImageIndex
            Me.ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Add domain...", "Add domain to whitelist", -1, "AddDomainToWhitelist"))
            Me.ActionsPaneItems.Add(New Microsoft.ManagementConsole.Action("Add email address...", "Add email address to whitelist", -1, "AddEmailToWhitelist"))

            Dim oView As New FormViewDescription
            oView.DisplayName = "Spam Protection Criteria List"
            oView.ViewType = GetType(WhitelistListView)
            oView.ControlType = GetType(MmcDoubleClickListViewControl)
            Me.ViewDescriptions.Add(oView)

        Catch ex As Exception
            BrateTecSnapIn.ReportSnapInException(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' As with the blacklist, entries get a blank Account and User and Mode Domain, whichever
    ''' dialog supplied the value.
    ''' </summary>
    Private Sub AddToWhitelist(ByVal sDomain As String)
        Dim oWhitelist As New CylaTia.MailboxWhitelist
        oWhitelist.Account = ""
        oWhitelist.Mode = CylaTia.BlacklistMode.Domain
        oWhitelist.User = ""
        oWhitelist.Value = sDomain
        oWhitelist.Add()
    End Sub

    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As AsyncStatus)
        Dim oTag As Object = action.Tag
        If oTag = "AddDomainToWhitelist" Then
            Dim sDomain As String = ""
            Dim sAccount As String = ""
            Dim sUser As String = ""
            sDomain = frmAddIP.GetDomainName(sAccount, sUser)
            If Not String.IsNullOrEmpty(sDomain) Then
                AddToWhitelist(sDomain)
                MyBase.ListView.PopulateAsynchronously(status)
            End If

        ElseIf oTag = "AddEmailToWhitelist" Then
            Dim sEmail As String = ""
            Dim sAccount As String = ""
            Dim sUser As String = ""
            sEmail = frmAddIP.GetEmailAddress(sAccount, sUser)
            If Not String.IsNullOrEmpty(sEmail) Then
                AddToWhitelist(sEmail)
                MyBase.ListView.PopulateAsynchronously(status)
            End If
        End If
    End Sub

End Class
