' Represents one postoffice in the console tree and turns its actions and properties into dialogs.
' The constructor stores the Postoffice, which also sets Enabled from its Status. It then adds the
' shared postoffice actions plus Delete, and adds children chosen by license and edition. When an
' action is clicked, PerformAction passes its tag, the postoffice name, the parent PostOfficesNode
' and the host to HandlePostOfficeAction, which picks the matching routine. The Shared members
' take names and hosts as arguments, so callers without a PostOfficeNode instance can use them,
' including AddPropertyPages, which gates each page on version, license and edition.
Imports Microsoft.ManagementConsole
Imports System.ComponentModel

Public Class PostOfficeNode
	Inherits DynamicStatusNode

	Public Sub New(ByVal PostOffice As Postoffice)
           MyBase.New(PostOffice)
           Try
               ' A Nothing postoffice fails here on .Name, and the Catch reports it, leaving a
               ' node with no actions or children.
               MyBase.DisplayName = PostOffice.Name
               EnabledIconIndex = GetIconIndex("PostOffice")
               DisabledIconIndex = GetIconIndex("PostOfficeDisabled")
               ' Assigning through the property rather than the field also sets Enabled from the
               ' postoffice's Status.
               Me.PostOffice = PostOffice
               MyBase.HelpTopic = "mehelp.chm::/postofficegeneral.htm"
               EnabledStandardVerbs = EnabledStandardVerbs Or Microsoft.ManagementConsole.StandardVerbs.Properties

               ' Each action's tag must match a Case label in HandlePostOfficeAction; a tag that
               ' matches none does nothing when clicked.
               CreatePostOfficeActions(ActionsPaneItems)
               ' Delete is added only here, not in the shared list, and its tag leads to the
               ' confirmation in DeletePostoffice.
               ActionsPaneItems.Add(New Action("Delete...", "Delete Postoffice", -1, "DeletePostoffice"))

               MyBase.Children.Add(New DomainsNode)
               MyBase.Children.Add(New MailboxesNode)
               MyBase.Children.Add(New GroupsNode)
               ' The directory child depends on what is installed on this node's host, while the
               ' SMS child below depends on the edition reported for gHost.
               If modLicense.IsEnterpriseInstalled(HostAddress) Then
                   MyBase.Children.Add(New DirectoryNode)
               End If
               MyBase.Children.Add(New ListsNode)
               If modLicense.GetCylaTiaEdition(gHost) >= CylaTiaEdition.Enterprise Then
                   MyBase.Children.Add(New SMSAddressesNode)
               End If
           Catch ex As Exception
               ReportSnapInException(ex, Nothing)
           End Try
       End Sub

       ''' <summary>
       ''' Shared so that any actions pane can be filled with the same postoffice action set. The
       ''' last argument of each Action is the tag that HandlePostOfficeAction dispatches on, and
       ''' every action except Create Mailbox passes -1 as its image index.
       ''' </summary>
       Public Shared Sub CreatePostOfficeActions(ByVal ActionsPaneItems As ActionsPaneItemCollection)
           Try
               ActionsPaneItems.Add(New Action("Create Mailbox...", "Create a new mailbox", GetIconIndex("CreateNewMailbox"), "CreateMailbox"))
               ActionsPaneItems.Add(New Action("Import Windows Users...", "Import Windows users", -1, "ImportWindowsUsers"))
               ActionsPaneItems.Add(New Action("Export Users...", "Export users", -1, "ExportUsers"))
               ActionsPaneItems.Add(New Action("Delete Inbox Messages...", "Delete messages from the inboxes of all mailboxes in the postoffice", -1, "DeleteMessages"))
               ActionsPaneItems.Add(New Action("Email Users...", "Email users", -1, "EmailUsers"))
               ActionsPaneItems.Add(New Action("Set Quotas...", "Set quotas", -1, "SetQuotas"))
               ActionsPaneItems.Add(New Action("Import Users...", "Import users", -1, "ImportUsers"))
               ActionsPaneItems.Add(New Action("Edit Default Message...", "Edit the default message.", -1, "EditDefaultMessage"))

           Catch ex As Exception
               ReportSnapInException(ex, Nothing)
           End Try
       End Sub

       Public Shared Sub ImportWindowsUsers(ByVal PostOfficeName As String, ByVal Host As String)
           frmImportUsers.ImportUsers(PostOfficeName, Host)
       End Sub

       Public Shared Sub ExportUsers(ByVal PostOfficeName As String)
           frmExportUsers.ExportUsers(PostOfficeName)
       End Sub

       Public Shared Sub DeleteMessages(ByVal PostOfficeName As String)
           frmDeleteMessages.DeleteMessages(PostOfficeName, "*")
       End Sub

       Public Shared Sub EmailUsers(ByVal PostOfficeName As String)
           frmEmailUsers.SendMail(PostOfficeName, "")
       End Sub

       Public Shared Sub SetQuotas(ByVal PostOfficeName As String, ByVal Host As String)
           frmSetQuota.SetQuotas(PostOfficeName, Host)
       End Sub

       Public Shared Sub ImportUsers(ByVal PostOfficeName As String, ByVal Host As String)
           frmImportTXTUsers.ImportUsers(PostOfficeName, Host)
       End Sub

       Public Shared Sub DeletePostoffice(ByVal PostOfficeName As String, ByVal PostofficesNode As PostOfficesNode, ByVal Host As String)
           ' Only a Yes answer proceeds; No leaves the postoffice untouched. A failure during
           ' deletion is reported rather than thrown.
           If MessageBox.Show("This will remove the Post Office [" & PostOfficeName & "], all users, domains and e-mail.", "Confirm Post Office Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Stop) = DialogResult.Yes Then
               Try
                   PostofficesNode.DeletePostoffice(PostOfficeName)
               Catch ex As Exception
                   ReportSnapInException(ex, Nothing)
               End Try
           End If

       End Sub

       ''' <summary>
       ''' Runs the New Mailbox wizard and creates the mailbox from what the user entered only if
       ''' the wizard closes with OK; any other result creates nothing.
       ''' </summary>
       Private Shared Sub CreateNewMailbox(ByVal PostOfficeName As String, Optional ByVal Host As String = "")
           Try
               Dim new_mailbox As New NewMailbox(PostOfficeName, "")
               Dim Wizard As New NewItem("Create New Mailbox", new_mailbox)
               Wizard.SplashImage = LoadResourceImage("Images_NewMailboxSplashImage.jpg")
               If Wizard.ShowDialog() = DialogResult.OK Then
                   ' add the user
                   Dim Mailbox As Mailbox = ppgMailbox.CreateNewMailbox(Host, PostOfficeName, new_mailbox.MailboxName, True, modConfig.GetDefaultMailboxQuota(Host), new_mailbox.MailboxName & "@" & PostOfficeName, True, new_mailbox.Password, new_mailbox.LogonType, False)

               End If

           Catch ex As Exception
               ReportSnapInException(ex, Nothing)
           End Try

       End Sub

       ''' <summary>
       ''' Maps an action tag to its routine. Tags not listed fall through the Select and do
       ''' nothing, and an exception from any dialog is reported instead of reaching the console.
       ''' </summary>
       Public Shared Sub HandlePostOfficeAction(ByVal ActionTag As String, ByVal PostOfficeName As String, ByVal PostofficesNode As PostOfficesNode, ByVal Host As String)
           Try
               Select Case ActionTag

                   Case "CreateMailbox"
                       CreateNewMailbox(PostOfficeName, Host)

                   Case "ImportWindowsUsers"
                       ImportWindowsUsers(PostOfficeName, Host)

                   Case "ExportUsers"
                       ExportUsers(PostOfficeName)

                   Case "DeleteMessages"
                       DeleteMessages(PostOfficeName)

                   Case "EmailUsers"
                       EmailUsers(PostOfficeName)

                   Case "SetQuotas"
                       SetQuotas(PostOfficeName, Host)

                   Case "ImportUsers"
                       ImportUsers(PostOfficeName, Host)

                   Case "EditDefaultMessage"
                       frmDefaultMessage.EditMessage(PostOfficeName)

                   Case "DeletePostoffice"
                       DeletePostoffice(PostOfficeName, PostofficesNode, "")

               End Select
           Catch ex As Exception
               ReportSnapInException(ex, Nothing)

           End Try
       End Sub

       Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As Microsoft.ManagementConsole.AsyncStatus)
           MyBase.PerformAction(action, status)
           ' The base PerformAction runs before the dispatch. DirectCast requires this node's
           ' parent to be a PostOfficesNode; otherwise the cast throws here, before
           ' HandlePostOfficeAction's Try is entered.
           HandlePostOfficeAction(CStr(action.Tag), PostOffice.Name, DirectCast(Me.Parent, PostOfficesNode), HostAddress)
       End Sub

       Protected Overrides Sub SetItemStatus(ByVal Enabled As Boolean)
           ' True maps to ItemStatus.Enabled and False to ItemStatus.Disabled, and the chosen
           ' value is passed on as an Integer.
           PostOfficesListView.SetPostOfficeStatus(PostOffice, CInt(IIf(Enabled, ItemStatus.Enabled, ItemStatus.Disabled)))
       End Sub

	''' <summary>
	''' Shared so the pages can be built from just a postoffice name and host. Every page receives
	''' the same dictionary holding "postoffice" and "host". Pages are added in the order of these
	''' checks, and an exception partway leaves the earlier pages in the collection while skipping
	''' the rest.
	''' </summary>
	Public Shared Sub AddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection, ByVal PostOfficeName As String, ByVal HostAddress As String)
           Try
               ' add property pages here
               Dim pparams As New Dictionary(Of String, Object)
               pparams.Add("postoffice", PostOfficeName)
               pparams.Add("host", HostAddress)

               propertyPageCollection.Add(New GenericPropertyPage("General", New ppgPOGeneralV3, pparams, Nothing, Nothing))
               ' GetMMCProductVersion is called again for each condition rather than once.
               If GetMMCProductVersion("") > 8 Then
                   propertyPageCollection.Add(New GenericPropertyPage("Outbound", New ppgPOSmarthost, pparams, Nothing, Nothing))
               End If

               ' VB's And and Or do not short-circuit, so every version, license and edition call
               ' in a condition runs even when an earlier operand already decides the result.
               If GetMMCProductVersion("") >= 5 And modLicense.GrantedLicense(11300) Then
                   propertyPageCollection.Add(New GenericPropertyPage("Usage Notifications", New ppgPOQuota, pparams, Nothing, Nothing))
               End If

               ' An enterprise install adds five pages, plus Filters when the version is at least
               ' 3.
               If modLicense.IsEnterpriseInstalled(HostAddress) Then
                   propertyPageCollection.Add(New GenericPropertyPage("Agents", New ppgPOAgents, pparams, Nothing, Nothing))
                   propertyPageCollection.Add(New GenericPropertyPage("Restrictions", New ppgPORestrictions(), pparams, Nothing, Nothing))
                   propertyPageCollection.Add(New GenericPropertyPage("Services", New ppgServiceSelection, pparams, Nothing, Nothing))
                   propertyPageCollection.Add(New GenericPropertyPage("Features", New ppgEntPOOptions, pparams, Nothing, Nothing))
                   propertyPageCollection.Add(New GenericPropertyPage("Public Folders", New ppgMessageStore, pparams, Nothing, Nothing))

                   If GetMMCProductVersion("") >= 3 Then
                       propertyPageCollection.Add(New GenericPropertyPage("Filters", New ppgMailboxFilters, pparams, Nothing, Nothing))
                   End If

               End If
               If CylaTia.Administration.modConfig.WebMailIsInstalled() And modLicense.GetCylaTiaEdition(gHost) >= CylaTiaEdition.Pro Then
                   propertyPageCollection.Add(New GenericPropertyPage("Web Mail", New ppgWebmailPOOptions, pparams, Nothing, Nothing))
               End If
               ' Either operand qualifies. With version 9 and an edition below Pro, Web Admin
               ' still appears when installed; with version 8 it needs Pro or higher.
               If CylaTia.Administration.modConfig.WebAdminIsInstalled() And (GetMMCProductVersion("") >= 9 Or modLicense.GetCylaTiaEdition("") >= CylaTiaEdition.Pro) Then
                   propertyPageCollection.Add(New GenericPropertyPage("Web Admin", New ppgWebAdminOptions, pparams, Nothing, Nothing))
               End If
               ' This page and the second page gated the same way below need a version above 8 and
               ' at least Pro, while Chat needs a version above 9.
               If GetMMCProductVersion("") > 8 And modLicense.GetCylaTiaEdition(gHost) >= CylaTiaEdition.Pro Then
                   propertyPageCollection.Add(New GenericPropertyPage("Auth Policies", New ppgAuthPolicy, pparams, Nothing, Nothing))
               End If
               If modLicense.GrantedLicense(13107) = 1 Then
                   propertyPageCollection.Add(New GenericPropertyPage("Footers", New ppgGlobalFooter, pparams, Nothing, Nothing))
               End If
               If GetMMCProductVersion("") > 8 And modLicense.GetCylaTiaEdition(gHost) >= CylaTiaEdition.Pro Then
                   propertyPageCollection.Add(New GenericPropertyPage("Facebook", New ppgFaceBook, pparams, Nothing, Nothing))
               End If

               If GetMMCProductVersion("") > 9 And modLicense.GetCylaTiaEdition(gHost) >= CylaTiaEdition.Pro Then
                   propertyPageCollection.Add(New GenericPropertyPage("Chat", New ppgPOXMPP, pparams, Nothing, Nothing))
               End If

           Catch ex As Exception
               ReportSnapInException(ex, Nothing)

           End Try

	End Sub
       ''' <summary>
       ''' Delegates to the shared builder with this node's postoffice name and host.
       ''' </summary>
       Protected Overloads Overrides Sub OnAddPropertyPages(ByVal propertyPageCollection As Microsoft.ManagementConsole.PropertyPageCollection)
           AddPropertyPages(propertyPageCollection, PostOffice.Name, HostAddress)
       End Sub

       ''' <summary>
       ''' Written only by the private setter, so Enabled always follows the last stored postoffice.
       ''' </summary>
       Private _PostOffice As Postoffice

       Public Property PostOffice() As Postoffice
           Get
               Return _PostOffice
           End Get
           Private Set(ByVal value As Postoffice)
               _PostOffice = value
               ' A Status of zero marks the node disabled; any other value enables it.
               Enabled = _PostOffice.Status <> 0
           End Set
       End Property

   End Class
