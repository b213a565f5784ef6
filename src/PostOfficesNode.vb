' Shows the post offices of one server as an MMC scope node, with one child node per post office
' and actions to create, import, delete and look up addresses. Construction sets the label, icon,
' list view and action pane items. PopulateImplementation reads the server's post offices through
' one reused Postoffice cursor and copies each entry into its own object. It then hands the list
' to AddPostoffices through SnapIn.Invoke, which builds the child nodes in one batch. Creation and
' import both end in AddCreatedPostofficeToInterface, which asks the host for the new post office
' by name before adding its node. Every server call uses the HostAddress inherited from the node's
' ancestors.
Imports CylaTia.Administration

Imports System.Windows.Forms
Imports Microsoft.ManagementConsole
Imports CylaTia.Forms
Imports CylaTia.Provision
Imports CylaTia.Provision.modProvision

Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Public Class PostOfficesNode
    Inherits AsyncDynamicChildrenNode
    ''' <summary>
    ''' Shared by every instance of the node, and set to True on each call to InitActions.
    ''' </summary>
    Public Shared bActionsInitialized As Boolean = False


    ''' <summary>
    ''' All setup happens in InitNode, so a new node has its label, view and actions before it is
    ''' attached to a parent.
    ''' </summary>
    Public Sub New()
        InitNode()
    End Sub

    ''' <summary>
    ''' The Count check builds the action pane only once, so a second call cannot add duplicate
    ''' entries. Each action's tag string is the key that PerformAction matches on, so renaming a
    ''' tag here means changing it there too. Any exception is swallowed, which keeps the actions
    ''' added before the failure.
    ''' </summary>
    Public Sub InitActions()
        Try
            bActionsInitialized = True
            If Me.ActionsPaneItems.Count = 0 Then
                Me.ActionsPaneItems.Add(New Action("Create Postoffice...", "Create a new postoffice", BrateTecSnapIn.GetIconIndex("CreateNewPostoffice"), "CreatePostoffice"))

                ' The defaults action appears only when the helper reports that default post
                ' office settings are available.
                If CylaTia.Provision.CylaTiaHelper.DefaultPostofficeSettingsAvailable Then
                    Me.ActionsPaneItems.Add(New Action("Configure Postoffice Defaults...", "Configure default settings for newly created postoffices.", -1, "ConfigurePostofficeDefaults"))
                End If

                Me.ActionsPaneItems.Add(New Action("Import Postoffices...", "Create postoffices in bulk from an import file", -1, "ImportPostoffices"))

                ' User import is offered only when the management product version is above 8.
                If GetMMCProductVersion > 8 Then
                    Me.ActionsPaneItems.Add(New Action("Import Users...", "Import users", -1, "ImportUsers"))
                End If

                Me.ActionsPaneItems.Add(New Action("Find Email Address...", "Find the mailbox to which an email address belongs", -1, "FindEmailAddress"))
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The display name is set before the Try, so the node keeps its label even if the icon lookup
    ''' or view setup throws. Such failures are reported and not raised.
    ''' </summary>
    Public Sub InitNode()
        Me.DisplayName = "Post Offices"
        Try
            Me.ImageIndex = BrateTecSnapIn.GetIconIndex("PostOffices")
            Me.SelectedImageIndex = Me.ImageIndex

            Me.InitActions()

            ' Registers the single list view that shows this node's post offices.
            Dim descr As New FormViewDescription
            descr.DisplayName = "Post Offices List"
            descr.ViewType = GetType(PostOfficesListView)
            descr.ControlType = GetType(MmcDoubleClickListViewControl)
            Me.ViewDescriptions.Add(descr)
        Catch e As Exception
            ReportSnapInException(e)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a lookup Postoffice on the given host with only the name filled in, then asks the
    ''' server for it. A return of 1 is treated as found, and the object becomes the data of a new
    ''' child node. Otherwise the object is disposed. VB's And evaluates both sides, so the lookup
    ''' runs even when nodePostoffices is Nothing.
    ''' </summary>
    Private Shared Sub AddCreatedPostofficeToInterface(ByVal PostofficeName As String, ByVal nodePostoffices As PostOfficesNode, ByVal HostAddress As String)
        Dim po As New Postoffice
            po.Host = HostAddress
            ' SetHost is called right after Host is assigned, the same order used for every server
            ' object in these files.
            po.SetHost()

            ' Account is cleared and status set to -1, the same starting values
            ' PopulateImplementation uses before each search.
            po.Account = ""
            po.Name = PostofficeName
            po.Status = -1

            If Not nodePostoffices Is Nothing And po.FindFirstPostoffice = 1 Then
                ' Update the interface to include the new postoffice
                nodePostoffices.AddPostOffice(po)
            Else
                po.Dispose()
            End If
    End Sub


    ''' <summary>
    ''' Shows the new-postoffice wizard and adds a node only on an OK result, using the name the
    ''' form reports. If nodePostoffices is Nothing, the post office is still created but no node is
    ''' added.
    ''' </summary>
    Public Shared Sub CreatePostoffice(ByRef nodePostoffices As PostOfficesNode, ByVal HostAddress As String)
        Dim frm As New NewPostoffice
        Dim item As New NewItem("Create New Postoffice", frm)
        item.SplashImage = BrateTecSnapIn.LoadResourceImage("Images_NewPostofficeSplashImage.jpg")

        If item.ShowDialog() = DialogResult.OK Then
            AddCreatedPostofficeToInterface(frm.Postoffice, nodePostoffices, HostAddress)
        End If
    End Sub

    ''' <summary>
    ''' An empty name returns early. With provisioning in use, the removal goes through the
    ''' provisionable services; otherwise it goes straight to the host. In both cases the matching
    ''' child node is then removed, without checking the result of the server call.
    ''' </summary>
    Public Sub DeletePostoffice(ByVal PostofficeName As String)
        If PostofficeName.Length = 0 Then Exit Sub

        If UseProvisioning() Then
            Dim pss As New ProvisionableServices
            Call pss.Remove(PostofficeName)
        Else
            modMain.DeletePostoffice(PostofficeName, HostAddress)
        End If

        RemoveStatusChildNode(PostofficeName)
    End Sub

    ''' <summary>
    ''' Opens the mailbox defaults control, given an empty argument, inside a modal host form. The
    ''' node itself is not changed afterwards.
    ''' </summary>
    Public Shared Sub ConfigurePostofficeDefaults()
        Dim frm As New MailboxDefaultsConfiguration("")
        Dim oHost As New UserControlHostForm(frm, "Postoffice Defaults")
        oHost.ShowDialog()
    End Sub

    ''' <summary>
    ''' The form's import list is read however the dialog closed. Each entry is looked up on the
    ''' host and added as a node, and entries the server does not return are skipped.
    ''' </summary>
    Private Sub ImportPostoffices()
        Dim frm As New ImportPostoffices

        Call frm.ShowDialog()

        For Each po As ImportPostoffices.PostofficeCreationData In frm.PostofficesForImport
            AddCreatedPostofficeToInterface(po.Name, Me, HostAddress)
        Next
    End Sub

    ''' <summary>
    ''' The entered address is wrapped as [SMTP:address] and searched for as the destination of a
    ''' map entry. If that fails, it is searched for as the source instead. The other side of the
    ''' entry that is found names the owner.
    ''' </summary>
    Public Shared Sub FindEmailAddress(ByVal HostAddress As String)
        ' Create a form to gather details for the find.
        Dim frm As New InputForm("Find Email Address", "Enter an email address for which you wish to find the owning mailbox.")

        If frm.ShowDialog() = DialogResult.OK Then
            ' Setup an address map object to do the search.
            Dim searchMap As New AddressMap
            searchMap.Host = HostAddress
            searchMap.SetHost()
            searchMap.Account = ""
            searchMap.DestinationAddress = String.Format("[SMTP:{0}]", frm.Answer)
            ' Empty scope and source leave the destination as the only search key.
            searchMap.Scope = ""
            searchMap.SourceAddress = ""

            ' Perform the query.
            Dim answerAddress As String = String.Empty
            ' A return of 1 is taken as a found entry, and SourceAddress then holds the owning
            ' side.
            If searchMap.GetAddressMap = 1 Then
                answerAddress = searchMap.SourceAddress
            Else
                ' Try the other direction
                searchMap.SourceAddress = String.Format("[SMTP:{0}]", frm.Answer)
                ' The destination is cleared so the second search keys on the source alone.
                searchMap.DestinationAddress = ""
                If searchMap.GetAddressMap = 1 Then
                    answerAddress = searchMap.DestinationAddress
                End If
            End If

            ' Display the result of the query
            Dim resultMessage As String = String.Empty
            Dim resultTitle As String = String.Empty
            If String.IsNullOrEmpty(answerAddress) Then
                ' No map entry for the address, so just return a message indicating the address is not in use.
                resultTitle = "Email Address Not In Use"
                resultMessage = String.Format("The email address {0} is not in use.", frm.Answer)
            Else
                ' There is a map entry, dtermine if the answer is in the expected format.
                resultTitle = "Email Address Found"
                ' Matches [SF:postoffice/mailbox]. Group 1 takes everything up to the first slash,
                ' and group 2 takes the rest up to the closing bracket. For example,
                ' [SF:Sales/box1] gives Postoffice Sales and Mailbox box1, while a value with no
                ' slash fails the match.
                Dim addressMatch As Match = Regex.Match(answerAddress, "^\[SF:([^/]+)/([^]]+)]$")
                resultMessage = String.Format("The email address {0} belongs to the following account:" & vbCrLf, frm.Answer)
                ' When there is no match, the message is replaced by the raw answer alone and the
                ' heading line is dropped.
                If addressMatch.Success Then
                    ' The expected format.  Parse it into human-readable form.
                    resultMessage &= String.Format(
                        "Postoffice: {0}" & vbCrLf & "Mailbox: {1}",
                        addressMatch.Groups(1).Value,
                        addressMatch.Groups(2).Value
                    )
                Else
                    ' Unexpected answer.  Just dump what we got for now.
                    resultMessage = answerAddress
                End If
            End If
            ' One information box is shown for every outcome, found or not.
            MessageBox.Show(resultMessage, resultTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Dispatches on the tag strings set in InitActions, and an unknown tag does nothing. Each
    ''' handler runs within this call, and status is not used.
    ''' </summary>
    Public Overrides Sub PerformAction(ByVal action As Microsoft.ManagementConsole.Action, ByVal status As AsyncStatus)
        If action.Tag = "CreatePostoffice" Then
            CreatePostoffice(Me, HostAddress)
        ElseIf action.Tag = "ConfigurePostofficeDefaults" Then
            ConfigurePostofficeDefaults()
        ElseIf action.Tag = "ImportPostoffices" Then
            ImportPostoffices()
        ElseIf action.Tag = "ImportUsers" Then
            ' User import is given an empty first argument and this node's host.
            Call frmImportTXTUsers.ImportUsers("", HostAddress)
        ElseIf action.Tag = "FindEmailAddress" Then
            FindEmailAddress(HostAddress)
        End If
    End Sub

    ''' <summary>
    ''' Stops with a warning only when no server component is installed locally and no host is
    ''' known. Otherwise FindFirstPostoffice fills the cursor object with the first entry, and the
    ''' loop continues while FindNextPostoffice returns 1. The Using block disposes only the cursor,
    ''' not the copies, which become the data of the child nodes.
    ''' </summary>
    Protected Overrides Sub PopulateImplementation()
        Try
            If Not ServerComponentIsInstalled() And HostAddress = "" Then
                MessageBox.Show("You must connect to a CylaTia server before this action", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Exit Sub
            End If

            ' Progress is started before the server walk, and each entry found advances it by
            ' name.
            Me.Progress.Initialise("Loading Post Offices")

            ' Read in all of the post offices.
            ' In a HW system, this seems to do automount of each postoffice then remount the previous state.  This is a potentially needless waste of resources.
            ' Should add an option to the method to not automount for performance improvement.  AddStatusNode for an account does not automount.
            Dim postOffices As New List(Of Postoffice)
            Using po As New Postoffice
                po.Host = HostAddress
                po.SetHost()
                po.Account = ""
                po.Name = ""
                po.Status = -1
                If po.FindFirstPostoffice = 1 Then
                    Do
                        ' A copy is stored because po is reused, and the next search call
                        ' overwrites its fields.
                        postOffices.Add(ClonePostofficeStruct(po))
                        Me.Progress.Increment(po.Name)
                        ' The search fields are reset to their starting values before each
                        ' FindNextPostoffice call.
                        po.Account = ""
                        po.Name = ""
                        po.Status = -1
                    Loop While po.FindNextPostoffice = 1
                End If
            End Using

            ' Add the post offices to the MMC interface.  This is the potentially expensive operation.
            SnapIn.Invoke(New System.Action(Of List(Of Postoffice))(AddressOf AddPostoffices), New Object() {postOffices})
            ' Completion is reported after the batch of nodes has been handed over through
            ' SnapIn.Invoke.
            Progress.Complete()
        Catch e As Exception
            ReportSnapInException(e)
        End Try
    End Sub

    ''' <summary>
    ''' Copies host, name, status and account into a new Postoffice bound to the same host, with
    ''' SetHost applied before the other fields.
    ''' </summary>
    Private Function ClonePostofficeStruct(ByVal source As Postoffice) As Postoffice
        Dim po As New Postoffice

            po.Host = source.Host
            po.SetHost()
            po.Name = source.Name
            po.Status = source.Status
            po.Account = source.Account

            Return po
    End Function

    ''' <summary>
    ''' Adds one child node, passing the post office as the data tied to that node.
    ''' </summary>
    Public Sub AddPostOffice(ByVal PostOffice As Postoffice)
        AddStatusNode(New PostOfficeNode(PostOffice), PostOffice)
    End Sub

    ''' <summary>
    ''' Pairs each post office with a new child node and passes the whole list to
    ''' PopulateStatusNodes in one call. An empty input passes an empty batch.
    ''' </summary>
    Public Sub AddPostoffices(ByVal Postoffices As List(Of Postoffice))
        Dim statusNodes As New List(Of KeyValuePair(Of DynamicStatusNode, Object))
        For Each po As Postoffice In Postoffices
            statusNodes.Add(New KeyValuePair(Of DynamicStatusNode, Object)(New PostOfficeNode(po), po))
        Next
        PopulateStatusNodes(statusNodes)
    End Sub

    ''' <summary>
    ''' TryCast gives Nothing when the current view is not a post office list.
    ''' </summary>
    Public ReadOnly Property PostOfficesList() As PostOfficesListView
        Get
            Return TryCast(ListView, PostOfficesListView)
        End Get
    End Property

End Class
